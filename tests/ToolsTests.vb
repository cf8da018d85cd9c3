Imports SelriRix

''' <summary>
''' Die tools-Bibliothek, wie IniSettings, IniSearch, IniUser und das Logging sie benutzen
''' </summary>
Public Class ToolsTests

    <Fact>
    Public Sub IniSettings_Dokumentfeld_und_Schlagwoerter()
        Using ordner As New TestOrdner
            ' Only the temp folder itself exists, so the test expects IniSettings to cope with the
            ' "System" subfolder in its file path not existing yet.
            Dim ini As New IniSettings(ordner.Datei("System\db.ini"), ordner.Datei("Logging"))
            ini.GetSetDokfeld("Feld1", IniEnum.DocKey.FIELDFULLCAPTION, IniEnum.eGetSetMode.SetMode, "Adresse.Feld1")
            ini.GetSetDokfeld("Feld2", IniEnum.DocKey.FIELDFULLCAPTION, IniEnum.eGetSetMode.SetMode, "Adresse.Feld2")
            ' Writing under "Feld1" and reading under "feld1" checks that field names are matched
            ' regardless of case.
            Assert.Equal("Adresse.Feld1", ini.GetSetDokfeld("feld1", IniEnum.DocKey.FIELDFULLCAPTION, IniEnum.eGetSetMode.GetMode))

            ' Replacing three keywords by two leaves no third one behind
            Assert.True(ini.SetSchlagwoerter(New List(Of String) From {"a", "b", "c"}, "Feld2"))
            Assert.True(ini.SetSchlagwoerter(New List(Of String) From {"x", "y"}, "Feld2"))
            Assert.Equal({"x", "y"}, ini.GetSchlagwoerter("Feld2"))
            Assert.Equal("Adresse.Feld2", ini.GetSetDokfeld("Feld2", IniEnum.DocKey.FIELDFULLCAPTION, IniEnum.eGetSetMode.GetMode))

            ' The first listed section is dropped
            Assert.Equal({"Feld2"}, ini.GetAllDokumentFields())
            ' With True, the stored FIELDFULLCAPTION values come back instead of the section
            ' names.
            Assert.Equal({"Adresse.Feld2"}, ini.GetAllDokumentFields(True))
        End Using
    End Sub

    <Fact>
    Public Sub IniSearch_Filter_setzen_lesen_loeschen()
        Using ordner As New TestOrdner
            Dim ini As New IniSearch(ordner.Datei("Suchen\suche.ini"), ordner.Datei("Logging"))
            ini.CAPTION = "Rechnungen"
            ' Two filters are set in a known order, and GetFilterSchlagworte is expected to list
            ' them in that same order.
            ini.GetSetSuchfeld("Kunde", IniEnum.eGetSetMode.SetMode, "4711")
            ini.GetSetSuchfeld("Jahr", IniEnum.eGetSetMode.SetMode, "2020")
            Assert.Equal({"Kunde", "Jahr"}, ini.GetFilterSchlagworte())
            Assert.Equal("4711", ini.GetFilterWert("Kunde"))

            ' An empty filter value removes its section
            ini.GetSetSuchfeld("Kunde", IniEnum.eGetSetMode.SetMode, "")
            Assert.Equal({"Jahr"}, ini.GetFilterSchlagworte())
            ' CAPTION was set before any filter and must survive the removal of a filter section.
            Assert.Equal("Rechnungen", ini.CAPTION)
        End Using
    End Sub

    <Fact>
    Public Sub IniUser_Passwort_verschluesselt_gespeichert()
        Using ordner As New TestOrdner
            Dim datei As String = ordner.Datei("cinox_users.csv")
            Dim ini As New IniUser(datei, ordner.Datei("Logging"))
            ' Storing "geheim" for user ABC must leave no plain text of it in the CSV file, while
            ' reading it back through IniUser must return it unchanged.
            ini.GetinxPasswort("ABC", IniEnum.eGetSetMode.SetMode, "geheim")
            Assert.DoesNotContain("geheim", File.ReadAllText(datei))
            Assert.Equal("geheim", ini.GetinxPasswort("ABC", IniEnum.eGetSetMode.GetMode))
            ' ABC is the only user written, so it is the single entry expected.
            Assert.Equal({"ABC"}, ini.GetCobraKurzel())
        End Using
    End Sub

    <Fact>
    Public Sub Log_schreibt_in_den_festgelegten_Ordner()
        Using ordner As New TestOrdner
            ' tools.log is reached through the type rather than an instance, so the log path is
            ' pointed at this test's folder before anything is written.
            tools.log.LogPfadFestlegen(ordner.Datei("Logging"))
            tools.log.Logschreiben("Zeile eins")
            tools.log.Logschreiben("Zeile zwei")
            Dim dateien As String() = Directory.GetFiles(ordner.Datei("Logging"))
            ' Both messages must go to one file as two lines, with the second message on the last
            ' line.
            Assert.Single(dateien)
            Dim zeilen As String() = File.ReadAllLines(dateien(0))
            Assert.Equal(2, zeilen.Length)
            Assert.EndsWith("Zeile zwei", zeilen(1))
        End Using
    End Sub

End Class
