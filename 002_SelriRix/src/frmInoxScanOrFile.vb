''' <summary>
''' Auswahl der Quelle eines neuen Dokuments: Datei, Scan, Bilddatei oder Archivlink aus der Zwischenablage.
''' Schließen ohne Auswahl gilt als Abbruch.
''' </summary>
Public Class frmInoxScanOrFile

    Public Property AddDokumentQuelle As IniEnum.DokumentenQuellen = IniEnum.DokumentenQuellen.DokumentZuordnungAbgebrochen

    Private Sub Quelle_Click(sender As Object, e As EventArgs) Handles btDatei.Click, btScan.Click, btBild.Click, btArchivLink.Click, btAbbrechen.Click
        AddDokumentQuelle = CType(CType(sender, Button).Tag, IniEnum.DokumentenQuellen)
        Me.Close()
    End Sub

End Class
