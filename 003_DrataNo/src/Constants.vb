Public Class Constants

	''' <summary>
	''' Möglich EigenschaftenWerte für ein Dokument
	''' </summary>
	Public Enum DokProperties
		InxDokID
		ComputernameUsername
		Computername
		DateiablageDatum
		InternervelbenorWert
		InxDokGuid
		Dateiname
		Dateiextension
		NichtDefiniert
	End Enum

	''' <summary>
	''' Mögliche Parameter, die beim Öffnen einer DB Verbindung gelesen werden.
	''' </summary>
	Public Enum Parameter
		SelectMaxRows
		SQLServerVersion
	End Enum

	''' <summary>
	''' Möglich OCR Varianten
	''' </summary>
	Public Enum OCRvariant
		Text
		Barcode
		QRCode
		Number
	End Enum

	Public Shared OCRTempPath As String = "Velbenor"
	Public Shared Separator As String = "|"
End Class
