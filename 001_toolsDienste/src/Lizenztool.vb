Namespace Global.tools

    ''' <summary>
    ''' Initialisierung der Bibliothek
    ''' </summary>
    Public Class Lizenztool

        Private Shared sSchluessel As String

        ''' <summary>
        ''' Merkt sich den übergebenen Schlüssel; es wird nichts geprüft
        ''' </summary>
        Public Shared Sub InitializeDLL(Schluessel As String)
            sSchluessel = Schluessel
        End Sub

    End Class

End Namespace
