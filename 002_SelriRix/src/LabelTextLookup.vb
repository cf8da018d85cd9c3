''' <summary>
''' Texte der Such-Assistenten, nachgeschlagen mit LabelTextRoot.LabelTextLookup.Caption
''' </summary>
Public Enum Cap
    ''' <summary>
    ''' Caption matches on the member name alone, so renaming a member makes Caption return the bare
    ''' new name instead of its text.
    ''' </summary>
    willKommen
    Info
    Optionen
    Bezeichnung_Statistik
    Datumstyp
    Info_Suchstatistiken_Sp_Typ
    Filter_keineDatumsSP_Start
    Filter_keineDatumsSP_End
    FilterWert_Speichern_Nuller
    FilterWert_Speichern_Nuller_Titel
End Enum

Namespace LabelTextRoot

    Public Class LabelTextLookup

        ''' <summary>
        ''' This member has the same name as Cap.Bezeichnung_Statistik, so Caption gives both the
        ''' same text.
        ''' </summary>
        Public Enum SearchItemCaptions
            Bezeichnung_Statistik
        End Enum

        Public Enum InoxSearchCaptions
            Suchstatistiken_Schlagwort_Hinweis
        End Enum

        ''' <summary>
        ''' Der Text zu einem Eintrag; Datumstyp ist der Name des Spaltentyps, den die Spaltentyp-Auswahl zeigt
        ''' </summary>
        Public Shared Function Caption(Eintrag As [Enum]) As String
            ' Only the member's name is compared, not its enum type, so one Case serves every enum
            ' that has a member with that name.
            Select Case Eintrag.ToString()
                Case "willKommen"
                    Return "Willkommen! Mit diesem Assistenten legen Sie eine Suche über Schlagworte des Archivs an."
                Case "Optionen"
                    Return "Optionen"
                Case "Info"
                    Return "Suche aktivieren und speichern"
                Case "Bezeichnung_Statistik"
                    Return "Bezeichnung der Suche:"
                Case "Datumstyp"
                    ' The text is the name of the column type's Datum member, so it stays the same
                    ' as what the column type choice shows.
                    Return IniEnum.Spaltentyp.Datum.ToString()
                Case "Info_Suchstatistiken_Sp_Typ"
                    Return "Legen Sie für jede Spalte des Suchergebnisses den Spaltentyp fest."
                Case "Filter_keineDatumsSP_Start"
                    ' The trailing space separates this text from Filter_keineDatumsSP_End when
                    ' the two are joined.
                    Return "Es ist keine Spalte vom Typ Datum gewählt. "
                Case "Filter_keineDatumsSP_End"
                    Return "Legen Sie zuerst für eine Spalte den Spaltentyp Datum fest."
                Case "FilterWert_Speichern_Nuller"
                    Return "Der Filterwert ist leer und wurde entfernt."
                Case "FilterWert_Speichern_Nuller_Titel"
                    Return "Filterwert"
                Case "Suchstatistiken_Schlagwort_Hinweis"
                    Return "Wählen Sie die Schlagworte, die das Suchergebnis zeigt."
                Case Else
                    ' Any member without its own case, from any enum, comes back as its plain
                    ' name.
                    Return Eintrag.ToString()
            End Select
        End Function

    End Class

End Namespace
