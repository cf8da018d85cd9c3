Namespace Globals

    ''' <summary>
    ''' Spaltentypen der Suchergebnisse, wie sie in SPALTENTYPEN als Name=Nummer gespeichert werden
    ''' </summary>
    Public Enum ColumnTyp
        Text = 0
        Zahl = 1
        Datum = 2
        Nachkommazahl = 3
    End Enum

End Namespace
