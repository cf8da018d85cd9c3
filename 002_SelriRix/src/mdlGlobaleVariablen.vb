''' <summary>
''' Gemeinsame Texte und Werte der Such-Assistenten
''' </summary>
Public Module mdlGlobaleVariablen

    ''' <summary>
    ''' Wie der Datumsfilter einer Suche angewendet wird
    ''' </summary>
    Public Enum Indexingmode
        Dok = 0
        Datum = 1
    End Enum

    ''' <summary>
    ''' Suchmuster der gespeicherten Suchen im Benutzerverzeichnis
    ''' </summary>
    Public Const IniDateiListe As String = "*.ini"

    Public Const MessageHeader As String = "Bezeichnung"
    Public Const MessageName1 As String = "Eine Suche mit der Bezeichnung "
    Public Const MessageName2 As String = " ist bereits vorhanden. Bitte wählen Sie eine andere Bezeichnung."

End Module
