''' <summary>
''' Shows a license error dialog whose message is built on load from a caller-supplied detail, with
''' a link that opens the vendor website and a button that closes it.
''' </summary>
Public Class frmLizenzFehler
	Private _lizenzMeldung As String

	''' <summary>
	''' Set this before showing the form, because Load reads it only once.
	''' </summary>
	Public WriteOnly Property LizenzMeldung As String
		Set(ByVal value As String)
			_lizenzMeldung = value
		End Set
	End Property

	Private Sub frmLizenzFehler_Load(ByVal o As Object, ByVal s As EventArgs) Handles Me.Load
		Me.Icon = ProjectResources.AppResources.Logo()
		lblTitel.Text = "Lizenzfehler"
		lblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14, FontStyle.Bold)
		' If the message was never set, & treats Nothing as empty text.
		lblHinweis.Text = "Ihr Lizenzschlüssel ist ungültig. Bitte kontaktieren Sie ihren Support: " & _lizenzMeldung
		llblWebseite.Text = "vendor.example"
	End Sub

	Private Sub llblWebseite_LinkClicked(ByVal o As Object, ByVal s As LinkLabelLinkClickedEventArgs) Handles llblWebseite.LinkClicked
		tools.tool.CallUrl("https://www.vendor.example")
	End Sub

	Private Sub brBeenden_Click(ByVal o As Object, ByVal s As EventArgs) Handles brBeenden.Click
		Me.Close()
	End Sub
End Class
