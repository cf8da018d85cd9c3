Imports Cobra.Common.Database.Interfaces
Imports Cobra.Common.Database.Schema

Namespace Global.Formatting

    ''' <summary>
    ''' Wandelt die Anzeigenamen von Cobra-Tabellen und -Feldern in ihre logischen Namen, wie sie in den
    ''' Sektionen der Einstellungen und in den Schlagworten stehen
    ''' </summary>
    Public Module TextFormatter

        ''' <summary>
        ''' Logischer Name der Tabelle; unbekannte Tabellen bleiben unverändert
        ''' </summary>
        Public Function FormatKeywordClass(Tabelle As String) As String
            Dim info As TableInfo = TabelleSuchen(Tabelle)
            Return If(info Is Nothing, Tabelle, info.LogicalName)
        End Function

        ''' <summary>
        ''' Logischer Name des Feldes der Tabelle; unbekannte Felder bleiben unverändert
        ''' </summary>
        Public Function FormatKeywordField(Tabelle As String, Feld As String) As String
            Dim info As TableInfo = TabelleSuchen(Tabelle)
            If info Is Nothing Then Return Feld
            Dim feldInfo As FieldInfo = info.FieldCollection.FirstOrDefault(Function(f) f.DisplayName = Feld)
            Return If(feldInfo Is Nothing, Feld, feldInfo.LogicalName)
        End Function

        Private Function TabelleSuchen(Tabelle As String) As TableInfo
            Return Cobra.Common.CobraMain.Container.ResolveType(Of IDatabaseSchema)().GetTableByName(Tabelle)
        End Function

    End Module

End Namespace
