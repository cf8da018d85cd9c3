<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWizStatistikOpener
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btSpeichern = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RbFreieDokumentSuche = New System.Windows.Forms.RadioButton()
        Me.rbcobraDokumentSuche = New System.Windows.Forms.RadioButton()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btSpeichern
        '
        Me.btSpeichern.Location = New System.Drawing.Point(198, 152)
        Me.btSpeichern.Name = "btSpeichern"
        Me.btSpeichern.Size = New System.Drawing.Size(243, 23)
        Me.btSpeichern.TabIndex = 19
        Me.btSpeichern.Text = "Bericht öffnen"
        Me.btSpeichern.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(Global.ProjectResources.AppResources.Logo32_Zugriffsrechte(), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(2, 140)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(156, 47)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 18
        Me.PictureBox3.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RbFreieDokumentSuche)
        Me.GroupBox1.Controls.Add(Me.rbcobraDokumentSuche)
        Me.GroupBox1.Location = New System.Drawing.Point(29, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(412, 100)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Berichtstyp"
        '
        'RbFreieDokumentSuche
        '
        Me.RbFreieDokumentSuche.AutoSize = True
        Me.RbFreieDokumentSuche.Location = New System.Drawing.Point(72, 53)
        Me.RbFreieDokumentSuche.Name = "RbFreieDokumentSuche"
        Me.RbFreieDokumentSuche.Size = New System.Drawing.Size(204, 17)
        Me.RbFreieDokumentSuche.TabIndex = 23
        Me.RbFreieDokumentSuche.Text = "Freie Eingabe Urteil/Aktenzeichen/Gericht"
        Me.RbFreieDokumentSuche.UseVisualStyleBackColor = True
        '
        'rbcobraDokumentSuche
        '
        Me.rbcobraDokumentSuche.AutoSize = True
        Me.rbcobraDokumentSuche.Checked = True
        Me.rbcobraDokumentSuche.Location = New System.Drawing.Point(72, 30)
        Me.rbcobraDokumentSuche.Name = "rbcobraDokumentSuche"
        Me.rbcobraDokumentSuche.Size = New System.Drawing.Size(165, 17)
        Me.rbcobraDokumentSuche.TabIndex = 22
        Me.rbcobraDokumentSuche.TabStop = True
        Me.rbcobraDokumentSuche.Text = "Aus Velbenor Cobra DB Daten"
        Me.rbcobraDokumentSuche.UseVisualStyleBackColor = True
        '
        'FrmWizStatistikOpener
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 187)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btSpeichern)
        Me.Controls.Add(Me.PictureBox3)
        Me.Name = "FrmWizStatistikOpener"
        Me.Text = "Fehlende Formular Eingabe"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btSpeichern As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RbFreieDokumentSuche As RadioButton
    Friend WithEvents rbcobraDokumentSuche As RadioButton
End Class
