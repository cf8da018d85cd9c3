Namespace Global.tools

    ''' <summary>
    ''' Initialisierung der Bibliothek
    ''' </summary>
    Public Module Lizenztool

        Private sSchluessel As String

        ''' <summary>
        ''' Merkt sich den übergebenen Schlüssel; es wird nichts geprüft
        ''' </summary>
        Public Sub InitializeDLL(Schluessel As String)
            sSchluessel = Schluessel
        End Sub

    End Module

End Namespace
