<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizDokKlass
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizDokKlass))
        Me.WizardDokKlasse = New GNWizardFrameWork.WizardTemplate()
        Me.WizPageDokKlasseWaehlen = New GNWizardFrameWork.WizardPage()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PicDokKlasse = New System.Windows.Forms.PictureBox()
        Me.cmbDokumentenklasse = New System.Windows.Forms.ComboBox()
        Me.lblDokuKlassseWaehlen = New System.Windows.Forms.Label()
        Me.WizPageWillkommen = New GNWizardFrameWork.WizardPage()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PicBoxWillkommen = New System.Windows.Forms.PictureBox()
        Me.WizPageDBWaehlen = New GNWizardFrameWork.WizardPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PicArchivDb = New System.Windows.Forms.PictureBox()
        Me.cmbArchiveDb = New System.Windows.Forms.ComboBox()
        Me.lblArchibDbWaehlen = New System.Windows.Forms.Label()
        Me.WizPageSchlagwoerterZuordnen = New GNWizardFrameWork.WizardPage()
        Me.lblDokumentSchlagwort = New System.Windows.Forms.Label()
        Me.GridViewSchlagwoerter = New System.Windows.Forms.DataGridView()
        Me.WizPageIdentifierWaehlen = New GNWizardFrameWork.WizardPage()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PicIdentifier = New System.Windows.Forms.PictureBox()
        Me.cmbIdentifierWaehlen = New System.Windows.Forms.ComboBox()
        Me.lblIdentifierHinweis = New System.Windows.Forms.Label()
        Me.WizardDokKlasse.SuspendLayout()
        Me.WizPageDokKlasseWaehlen.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicDokKlasse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizPageWillkommen.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxWillkommen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizPageDBWaehlen.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicArchivDb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizPageSchlagwoerterZuordnen.SuspendLayout()
        CType(Me.GridViewSchlagwoerter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizPageIdentifierWaehlen.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIdentifier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WizardDokKlasse
        '
        Me.WizardDokKlasse.BannerImage = Nothing
        Me.WizardDokKlasse.Controls.Add(Me.WizPageDokKlasseWaehlen)
        Me.WizardDokKlasse.Controls.Add(Me.WizPageWillkommen)
        Me.WizardDokKlasse.Controls.Add(Me.WizPageDBWaehlen)
        Me.WizardDokKlasse.Controls.Add(Me.WizPageSchlagwoerterZuordnen)
        Me.WizardDokKlasse.Controls.Add(Me.WizPageIdentifierWaehlen)
        Me.WizardDokKlasse.Dock = System.Windows.Forms.DockStyle.Top
        Me.WizardDokKlasse.Location = New System.Drawing.Point(0, 0)
        Me.WizardDokKlasse.Name = "WizardDokKlasse"
        Me.WizardDokKlasse.Pages.Add(Me.WizPageWillkommen)
        Me.WizardDokKlasse.Pages.Add(Me.WizPageDBWaehlen)
        Me.WizardDokKlasse.Pages.Add(Me.WizPageDokKlasseWaehlen)
        Me.WizardDokKlasse.Pages.Add(Me.WizPageIdentifierWaehlen)
        Me.WizardDokKlasse.Pages.Add(Me.WizPageSchlagwoerterZuordnen)
        Me.WizardDokKlasse.Size = New System.Drawing.Size(528, 435)
        Me.WizardDokKlasse.StartItemIndex = 0
        Me.WizardDokKlasse.TabIndex = 0
        '
        'WizPageDokKlasseWaehlen
        '
        Me.WizPageDokKlasseWaehlen.BackColor = System.Drawing.SystemColors.Window
        Me.WizPageDokKlasseWaehlen.Controls.Add(Me.PictureBox2)
        Me.WizPageDokKlasseWaehlen.Controls.Add(Me.PicDokKlasse)
        Me.WizPageDokKlasseWaehlen.Controls.Add(Me.cmbDokumentenklasse)
        Me.WizPageDokKlasseWaehlen.Controls.Add(Me.lblDokuKlassseWaehlen)
        Me.WizPageDokKlasseWaehlen.HasCancelButton = True
        Me.WizPageDokKlasseWaehlen.HasFinishButton = False
        Me.WizPageDokKlasseWaehlen.HasNextButton = False
        Me.WizPageDokKlasseWaehlen.HasPreviousButton = False
        Me.WizPageDokKlasseWaehlen.HeaderCaption = "Dokumentenklasse"
        Me.WizPageDokKlasseWaehlen.Location = New System.Drawing.Point(0, 56)
        Me.WizPageDokKlasseWaehlen.Name = "WizPageDokKlasseWaehlen"
        Me.WizPageDokKlasseWaehlen.PageStyle = GNWizardFrameWork.PageStyle.Standard
        Me.WizPageDokKlasseWaehlen.Size = New System.Drawing.Size(528, 339)
        Me.WizPageDokKlasseWaehlen.SubHeaderCaption = "Bitte treffen Sie Ihre Auswahl."
        Me.WizPageDokKlasseWaehlen.TabIndex = 6
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = ProjectResources.AppResources.Logo_Back()
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(165, 336)
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'PicDokKlasse
        '
        Me.PicDokKlasse.Location = New System.Drawing.Point(458, 166)
        Me.PicDokKlasse.Name = "PicDokKlasse"
        Me.PicDokKlasse.Size = New System.Drawing.Size(39, 21)
        Me.PicDokKlasse.TabIndex = 3
        Me.PicDokKlasse.TabStop = False
        '
        'cmbDokumentenklasse
        '
        Me.cmbDokumentenklasse.FormattingEnabled = True
        Me.cmbDokumentenklasse.Location = New System.Drawing.Point(203, 166)
        Me.cmbDokumentenklasse.Name = "cmbDokumentenklasse"
        Me.cmbDokumentenklasse.Size = New System.Drawing.Size(238, 21)
        Me.cmbDokumentenklasse.TabIndex = 1
        '
        'lblDokuKlassseWaehlen
        '
        Me.lblDokuKlassseWaehlen.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDokuKlassseWaehlen.Location = New System.Drawing.Point(201, 60)
        Me.lblDokuKlassseWaehlen.Name = "lblDokuKlassseWaehlen"
        Me.lblDokuKlassseWaehlen.Size = New System.Drawing.Size(294, 84)
        Me.lblDokuKlassseWaehlen.TabIndex = 0
        Me.lblDokuKlassseWaehlen.Text = "Dokumentenklasse auswählen"
        '
        'WizPageWillkommen
        '
        Me.WizPageWillkommen.BackColor = System.Drawing.SystemColors.Window
        Me.WizPageWillkommen.Controls.Add(Me.PictureBox4)
        Me.WizPageWillkommen.Controls.Add(Me.PicBoxWillkommen)
        Me.WizPageWillkommen.HasCancelButton = True
        Me.WizPageWillkommen.HasFinishButton = False
        Me.WizPageWillkommen.HasNextButton = True
        Me.WizPageWillkommen.HasPreviousButton = False
        Me.WizPageWillkommen.HeaderCaption = "Willkommen"
        Me.WizPageWillkommen.Location = New System.Drawing.Point(0, 56)
        Me.WizPageWillkommen.Name = "WizPageWillkommen"
        Me.WizPageWillkommen.PageStyle = GNWizardFrameWork.PageStyle.Standard
        Me.WizPageWillkommen.Size = New System.Drawing.Size(528, 339)
        Me.WizPageWillkommen.SubHeaderCaption = "Der nachfolgende Dialog führt Sie durch die Konfiguration."
        Me.WizPageWillkommen.TabIndex = 4
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = ProjectResources.AppResources.Logo_Back()
        Me.PictureBox4.Location = New System.Drawing.Point(1, 0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(165, 336)
        Me.PictureBox4.TabIndex = 5
        Me.PictureBox4.TabStop = False
        '
        'PicBoxWillkommen
        '
        Me.PicBoxWillkommen.Image = ProjectResources.AppResources.Logo32_Zugriffsrechte()
        Me.PicBoxWillkommen.Location = New System.Drawing.Point(283, 266)
        Me.PicBoxWillkommen.Name = "PicBoxWillkommen"
        Me.PicBoxWillkommen.Size = New System.Drawing.Size(233, 60)
        Me.PicBoxWillkommen.TabIndex = 1
        Me.PicBoxWillkommen.TabStop = False
        '
        'WizPageDBWaehlen
        '
        Me.WizPageDBWaehlen.BackColor = System.Drawing.SystemColors.Window
        Me.WizPageDBWaehlen.Controls.Add(Me.PictureBox1)
        Me.WizPageDBWaehlen.Controls.Add(Me.PicArchivDb)
        Me.WizPageDBWaehlen.Controls.Add(Me.cmbArchiveDb)
        Me.WizPageDBWaehlen.Controls.Add(Me.lblArchibDbWaehlen)
        Me.WizPageDBWaehlen.HasCancelButton = True
        Me.WizPageDBWaehlen.HasFinishButton = False
        Me.WizPageDBWaehlen.HasNextButton = False
        Me.WizPageDBWaehlen.HasPreviousButton = False
        Me.WizPageDBWaehlen.HeaderCaption = "Archiv-Datenbank"
        Me.WizPageDBWaehlen.Location = New System.Drawing.Point(0, 56)
        Me.WizPageDBWaehlen.Name = "WizPageDBWaehlen"
        Me.WizPageDBWaehlen.PageStyle = GNWizardFrameWork.PageStyle.Standard
        Me.WizPageDBWaehlen.Size = New System.Drawing.Size(528, 339)
        Me.WizPageDBWaehlen.SubHeaderCaption = "Wählen Sie eine Archiv-Datenbank aus."
        Me.WizPageDBWaehlen.TabIndex = 5
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = ProjectResources.AppResources.Logo_Back()
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(165, 336)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'PicArchivDb
        '
        Me.PicArchivDb.Location = New System.Drawing.Point(464, 206)
        Me.PicArchivDb.Name = "PicArchivDb"
        Me.PicArchivDb.Size = New System.Drawing.Size(39, 21)
        Me.PicArchivDb.TabIndex = 2
        Me.PicArchivDb.TabStop = False
        '
        'cmbArchiveDb
        '
        Me.cmbArchiveDb.FormattingEnabled = True
        Me.cmbArchiveDb.Location = New System.Drawing.Point(205, 205)
        Me.cmbArchiveDb.Name = "cmbArchiveDb"
        Me.cmbArchiveDb.Size = New System.Drawing.Size(240, 21)
        Me.cmbArchiveDb.TabIndex = 1
        '
        'lblArchibDbWaehlen
        '
        Me.lblArchibDbWaehlen.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArchibDbWaehlen.Location = New System.Drawing.Point(205, 50)
        Me.lblArchibDbWaehlen.Name = "lblArchibDbWaehlen"
        Me.lblArchibDbWaehlen.Size = New System.Drawing.Size(298, 141)
        Me.lblArchibDbWaehlen.TabIndex = 0
        Me.lblArchibDbWaehlen.Text = "Archiv-Datenbank auswählen"
        '
        'WizPageSchlagwoerterZuordnen
        '
        Me.WizPageSchlagwoerterZuordnen.BackColor = System.Drawing.SystemColors.Window
        Me.WizPageSchlagwoerterZuordnen.Controls.Add(Me.lblDokumentSchlagwort)
        Me.WizPageSchlagwoerterZuordnen.Controls.Add(Me.GridViewSchlagwoerter)
        Me.WizPageSchlagwoerterZuordnen.HasCancelButton = True
        Me.WizPageSchlagwoerterZuordnen.HasFinishButton = False
        Me.WizPageSchlagwoerterZuordnen.HasNextButton = False
        Me.WizPageSchlagwoerterZuordnen.HasPreviousButton = False
        Me.WizPageSchlagwoerterZuordnen.HeaderCaption = "Dokumentenklasse"
        Me.WizPageSchlagwoerterZuordnen.Location = New System.Drawing.Point(0, 56)
        Me.WizPageSchlagwoerterZuordnen.Name = "WizPageSchlagwoerterZuordnen"
        Me.WizPageSchlagwoerterZuordnen.PageStyle = GNWizardFrameWork.PageStyle.Standard
        Me.WizPageSchlagwoerterZuordnen.Size = New System.Drawing.Size(528, 339)
        Me.WizPageSchlagwoerterZuordnen.SubHeaderCaption = "Bitte treffen Sie Ihre Auswahl."
        Me.WizPageSchlagwoerterZuordnen.TabIndex = 7
        '
        'lblDokumentSchlagwort
        '
        Me.lblDokumentSchlagwort.Location = New System.Drawing.Point(14, 14)
        Me.lblDokumentSchlagwort.Name = "lblDokumentSchlagwort"
        Me.lblDokumentSchlagwort.Size = New System.Drawing.Size(449, 13)
        Me.lblDokumentSchlagwort.TabIndex = 4
        Me.lblDokumentSchlagwort.Text = "Schlagwörter zuordnen"
        '
        'GridViewSchlagwoerter
        '
        Me.GridViewSchlagwoerter.AllowUserToAddRows = False
        Me.GridViewSchlagwoerter.AllowUserToDeleteRows = False
        Me.GridViewSchlagwoerter.BackgroundColor = System.Drawing.SystemColors.Window
        Me.GridViewSchlagwoerter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridViewSchlagwoerter.Location = New System.Drawing.Point(14, 34)
        Me.GridViewSchlagwoerter.Name = "GridViewSchlagwoerter"
        Me.GridViewSchlagwoerter.Size = New System.Drawing.Size(502, 278)
        Me.GridViewSchlagwoerter.TabIndex = 3
        '
        'WizPageIdentifierWaehlen
        '
        Me.WizPageIdentifierWaehlen.BackColor = System.Drawing.SystemColors.Window
        Me.WizPageIdentifierWaehlen.Controls.Add(Me.PictureBox3)
        Me.WizPageIdentifierWaehlen.Controls.Add(Me.PicIdentifier)
        Me.WizPageIdentifierWaehlen.Controls.Add(Me.cmbIdentifierWaehlen)
        Me.WizPageIdentifierWaehlen.Controls.Add(Me.lblIdentifierHinweis)
        Me.WizPageIdentifierWaehlen.HasCancelButton = True
        Me.WizPageIdentifierWaehlen.HasFinishButton = False
        Me.WizPageIdentifierWaehlen.HasNextButton = False
        Me.WizPageIdentifierWaehlen.HasPreviousButton = False
        Me.WizPageIdentifierWaehlen.HeaderCaption = "Dokumentenklasse"
        Me.WizPageIdentifierWaehlen.Location = New System.Drawing.Point(0, 56)
        Me.WizPageIdentifierWaehlen.Name = "WizPageIdentifierWaehlen"
        Me.WizPageIdentifierWaehlen.PageStyle = GNWizardFrameWork.PageStyle.Standard
        Me.WizPageIdentifierWaehlen.Size = New System.Drawing.Size(528, 339)
        Me.WizPageIdentifierWaehlen.SubHeaderCaption = "Bitte treffen Sie Ihre Auswahl."
        Me.WizPageIdentifierWaehlen.TabIndex = 9
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = ProjectResources.AppResources.Logo_Back()
        Me.PictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(165, 336)
        Me.PictureBox3.TabIndex = 4
        Me.PictureBox3.TabStop = False
        '
        'PicIdentifier
        '
        Me.PicIdentifier.Location = New System.Drawing.Point(451, 161)
        Me.PicIdentifier.Name = "PicIdentifier"
        Me.PicIdentifier.Size = New System.Drawing.Size(39, 21)
        Me.PicIdentifier.TabIndex = 3
        Me.PicIdentifier.TabStop = False
        '
        'cmbIdentifierWaehlen
        '
        Me.cmbIdentifierWaehlen.FormattingEnabled = True
        Me.cmbIdentifierWaehlen.Location = New System.Drawing.Point(212, 161)
        Me.cmbIdentifierWaehlen.Name = "cmbIdentifierWaehlen"
        Me.cmbIdentifierWaehlen.Size = New System.Drawing.Size(227, 21)
        Me.cmbIdentifierWaehlen.TabIndex = 2
        '
        'lblIdentifierHinweis
        '
        Me.lblIdentifierHinweis.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdentifierHinweis.Location = New System.Drawing.Point(209, 34)
        Me.lblIdentifierHinweis.Name = "lblIdentifierHinweis"
        Me.lblIdentifierHinweis.Size = New System.Drawing.Size(281, 107)
        Me.lblIdentifierHinweis.TabIndex = 1
        Me.lblIdentifierHinweis.Text = resources.GetString("lblIdentifierHinweis.Text")
        '
        'frmWizDokKlass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 433)
        Me.Controls.Add(Me.WizardDokKlasse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWizDokKlass"
        Me.Text = "Dokumentenklasse konfigurieren"
        Me.WizardDokKlasse.ResumeLayout(False)
        Me.WizPageDokKlasseWaehlen.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicDokKlasse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizPageWillkommen.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxWillkommen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizPageDBWaehlen.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicArchivDb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizPageSchlagwoerterZuordnen.ResumeLayout(False)
        CType(Me.GridViewSchlagwoerter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizPageIdentifierWaehlen.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIdentifier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardDokKlasse As GNWizardFrameWork.WizardTemplate
    Friend WithEvents WizPageDokKlasseWaehlen As GNWizardFrameWork.WizardPage
    Friend WithEvents WizPageWillkommen As GNWizardFrameWork.WizardPage
    Friend WithEvents WizPageDBWaehlen As GNWizardFrameWork.WizardPage
    Friend WithEvents WizPageSchlagwoerterZuordnen As GNWizardFrameWork.WizardPage
    Friend WithEvents lblDokuKlassseWaehlen As System.Windows.Forms.Label
    Friend WithEvents cmbArchiveDb As System.Windows.Forms.ComboBox
    Friend WithEvents lblArchibDbWaehlen As System.Windows.Forms.Label
    Friend WithEvents cmbDokumentenklasse As System.Windows.Forms.ComboBox
    Friend WithEvents GridViewSchlagwoerter As System.Windows.Forms.DataGridView
    Friend WithEvents lblDokumentSchlagwort As System.Windows.Forms.Label
    Friend WithEvents WizPageIdentifierWaehlen As GNWizardFrameWork.WizardPage
    Friend WithEvents cmbIdentifierWaehlen As System.Windows.Forms.ComboBox
    Friend WithEvents lblIdentifierHinweis As System.Windows.Forms.Label
    Friend WithEvents PicArchivDb As System.Windows.Forms.PictureBox
    Friend WithEvents PicDokKlasse As System.Windows.Forms.PictureBox
    Friend WithEvents PicIdentifier As System.Windows.Forms.PictureBox
    Friend WithEvents PicBoxWillkommen As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
End Class
