<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLizenzFehler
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
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.brBeenden = New System.Windows.Forms.Button()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.llblWebseite = New System.Windows.Forms.LinkLabel()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(ProjectResources.AppResources.Logo32_Zugriffsrechte(), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(293, 128)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(172, 53)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 10
        Me.PictureBox3.TabStop = False
        '
        'brBeenden
        '
        Me.brBeenden.Location = New System.Drawing.Point(12, 145)
        Me.brBeenden.Name = "brBeenden"
        Me.brBeenden.Size = New System.Drawing.Size(130, 23)
        Me.brBeenden.TabIndex = 11
        Me.brBeenden.Text = "Beenden"
        Me.brBeenden.UseVisualStyleBackColor = True
        '
        'lblTitel
        '
        Me.lblTitel.AutoSize = True
        Me.lblTitel.Location = New System.Drawing.Point(71, 21)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(39, 13)
        Me.lblTitel.TabIndex = 12
        Me.lblTitel.Text = ""
        '
        'lblHinweis
        '
        Me.lblHinweis.Location = New System.Drawing.Point(71, 47)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(306, 60)
        Me.lblHinweis.TabIndex = 13
        Me.lblHinweis.Text = ""
        '
        'llblWebseite
        '
        Me.llblWebseite.AutoSize = True
        Me.llblWebseite.Location = New System.Drawing.Point(71, 112)
        Me.llblWebseite.Name = "llblWebseite"
        Me.llblWebseite.Size = New System.Drawing.Size(59, 13)
        Me.llblWebseite.TabIndex = 14
        Me.llblWebseite.TabStop = True
        Me.llblWebseite.Text = "vendor.example"
        '
        'frmLizenzFehler
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(463, 180)
        Me.Controls.Add(Me.llblWebseite)
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.lblTitel)
        Me.Controls.Add(Me.brBeenden)
        Me.Controls.Add(Me.PictureBox3)
        Me.Name = "frmLizenzFehler"
        Me.Text = "Lizenzfehler"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents brBeenden As System.Windows.Forms.Button
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents llblWebseite As System.Windows.Forms.LinkLabel
End Class
