<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInoxScanOrFile
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.btDatei = New System.Windows.Forms.Button()
        Me.btScan = New System.Windows.Forms.Button()
        Me.btBild = New System.Windows.Forms.Button()
        Me.btArchivLink = New System.Windows.Forms.Button()
        Me.btAbbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblHinweis
        '
        Me.lblHinweis.AutoSize = True
        Me.lblHinweis.Location = New System.Drawing.Point(12, 12)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Text = "Woher kommt das Dokument?"
        '
        'btDatei
        '
        Me.btDatei.Location = New System.Drawing.Point(12, 40)
        Me.btDatei.Name = "btDatei"
        Me.btDatei.Size = New System.Drawing.Size(260, 28)
        Me.btDatei.Tag = IniEnum.DokumentenQuellen.Dokument
        Me.btDatei.Text = "Datei"
        '
        'btScan
        '
        Me.btScan.Location = New System.Drawing.Point(12, 74)
        Me.btScan.Name = "btScan"
        Me.btScan.Size = New System.Drawing.Size(260, 28)
        Me.btScan.Tag = IniEnum.DokumentenQuellen.gescanntesDokument
        Me.btScan.Text = "Scannen"
        '
        'btBild
        '
        Me.btBild.Location = New System.Drawing.Point(12, 108)
        Me.btBild.Name = "btBild"
        Me.btBild.Size = New System.Drawing.Size(260, 28)
        Me.btBild.Tag = IniEnum.DokumentenQuellen.BildDatei
        Me.btBild.Text = "Bilddatei"
        '
        'btArchivLink
        '
        Me.btArchivLink.Location = New System.Drawing.Point(12, 142)
        Me.btArchivLink.Name = "btArchivLink"
        Me.btArchivLink.Size = New System.Drawing.Size(260, 28)
        Me.btArchivLink.Tag = IniEnum.DokumentenQuellen.VorhandeneDateiausArchivLink
        Me.btArchivLink.Text = "Archivlink aus der Zwischenablage"
        '
        'btAbbrechen
        '
        Me.btAbbrechen.Location = New System.Drawing.Point(12, 186)
        Me.btAbbrechen.Name = "btAbbrechen"
        Me.btAbbrechen.Size = New System.Drawing.Size(260, 28)
        Me.btAbbrechen.Tag = IniEnum.DokumentenQuellen.DokumentZuordnungAbgebrochen
        Me.btAbbrechen.Text = "Abbrechen"
        '
        'frmInoxScanOrFile
        '
        Me.CancelButton = Me.btAbbrechen
        Me.ClientSize = New System.Drawing.Size(284, 226)
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.btDatei)
        Me.Controls.Add(Me.btScan)
        Me.Controls.Add(Me.btBild)
        Me.Controls.Add(Me.btArchivLink)
        Me.Controls.Add(Me.btAbbrechen)
        Me.Name = "frmInoxScanOrFile"
        Me.Text = "Dokument hinzufügen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents btDatei As System.Windows.Forms.Button
    Friend WithEvents btScan As System.Windows.Forms.Button
    Friend WithEvents btBild As System.Windows.Forms.Button
    Friend WithEvents btArchivLink As System.Windows.Forms.Button
    Friend WithEvents btAbbrechen As System.Windows.Forms.Button
End Class
