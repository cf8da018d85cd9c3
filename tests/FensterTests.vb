Imports SelriRix

''' <summary>
''' Every window of the add-in opens with its resources under Xvfb
''' </summary>
Public Class FensterTests

    <Fact>
    Public Sub Alle_Fenster_oeffnen()
        ' The archive replacement and the test folder live for the whole block, so every window
        ' below gets a running server port and a fresh data path, and both are disposed at the
        ' end.
        Using archiv As New Archiv, ordner As New TestOrdner
            Dim host As New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "geheim")
            Dim info As New ZalbefenSysinfo With {.UserShortname = Beispiel.Host.Benutzerkuerzel, .CobraDatabaseName = "Beispiel"}
            ' ReNewInfos fills the paths that IniSettings reads on the next line, so it must run
            ' first; Bedienen handles any window it raises so the test does not block.
            Dialoge.Bedienen(Sub() info.ReNewInfos())
            Dim ini As New IniSettings(info.IniInxSettings, info.SystemLogfad)
            Dim fenster As Form() = {New MainConfig(info, ini), New frmWizDokKlass("Adressen.Dokument#newdokclass", ini, info),
                New FrmWizBerichtFreieWahl(info, ini), New FrmWizBerichtCobraSuche(info, ini), New FrmWizStatistikOpener(),
                New Useranmeldung(info, ini), New Scan(info), New frmLizenzFehler(), New frmFortschritt(), New frmInoxScanOrFile(),
                New Mailing.MailSender()}
            For Each f As Form In fenster
                ' Each form is shown modally inside Bedienen, which returns the captions of the
                ' windows seen, so the form's own caption must be among them and an icon must be
                ' set.
                Dim gesehen = Dialoge.Bedienen(Sub() f.ShowDialog())
                Assert.Contains(f.Text, gesehen)
                Assert.NotNull(f.Icon)
            Next
        End Using
    End Sub

End Class
