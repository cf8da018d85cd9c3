<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Useranmeldung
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btSpeichern = New System.Windows.Forms.Button()
        Me.txtPasswort = New System.Windows.Forms.TextBox()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblKonfig = New System.Windows.Forms.Label()
        Me.txtServerPort = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btSpeichernConfig = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtServername = New System.Windows.Forms.TextBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(386, 261)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btSpeichern)
        Me.TabPage1.Controls.Add(Me.txtPasswort)
        Me.TabPage1.Controls.Add(Me.txtUsername)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.lblHinweis)
        Me.TabPage1.Controls.Add(Me.PictureBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(378, 233)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Anmeldung"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btSpeichern
        '
        Me.btSpeichern.Location = New System.Drawing.Point(186, 196)
        Me.btSpeichern.Name = "btSpeichern"
        Me.btSpeichern.Size = New System.Drawing.Size(151, 23)
        Me.btSpeichern.TabIndex = 17
        Me.btSpeichern.Text = "Anmelden"
        Me.btSpeichern.UseVisualStyleBackColor = True
        '
        'txtPasswort
        '
        Me.txtPasswort.Location = New System.Drawing.Point(118, 102)
        Me.txtPasswort.Name = "txtPasswort"
        Me.txtPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswort.Size = New System.Drawing.Size(220, 22)
        Me.txtPasswort.TabIndex = 15
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(118, 76)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(220, 22)
        Me.txtUsername.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 15)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Passwort"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 15)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Username"
        '
        'lblHinweis
        '
        Me.lblHinweis.Location = New System.Drawing.Point(27, 11)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(311, 62)
        Me.lblHinweis.TabIndex = 10
        Me.lblHinweis.Text = "Bitte melden Sie sich an."
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.ProjectResources.AppResources.Logo32_Zugriffsrechte()
        Me.PictureBox3.Location = New System.Drawing.Point(0, 186)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(156, 47)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblKonfig)
        Me.TabPage2.Controls.Add(Me.txtServerPort)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.btSpeichernConfig)
        Me.TabPage2.Controls.Add(Me.PictureBox1)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.txtServername)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(378, 233)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Konfiguration"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblKonfig
        '
        Me.lblKonfig.Location = New System.Drawing.Point(27, 11)
        Me.lblKonfig.Name = "lblKonfig"
        Me.lblKonfig.Size = New System.Drawing.Size(311, 62)
        Me.lblKonfig.TabIndex = 23
        Me.lblKonfig.Text = "Sie werden gleich automatisch angemeldet und somit können Sie gleich sofort start" &
    "en."
        '
        'txtServerPort
        '
        Me.txtServerPort.Location = New System.Drawing.Point(129, 102)
        Me.txtServerPort.Name = "txtServerPort"
        Me.txtServerPort.Size = New System.Drawing.Size(209, 22)
        Me.txtServerPort.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 15)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "ServerPort"
        '
        'btSpeichernConfig
        '
        Me.btSpeichernConfig.Location = New System.Drawing.Point(186, 196)
        Me.btSpeichernConfig.Name = "btSpeichernConfig"
        Me.btSpeichernConfig.Size = New System.Drawing.Size(151, 23)
        Me.btSpeichernConfig.TabIndex = 20
        Me.btSpeichernConfig.Text = "Anmelden"
        Me.btSpeichernConfig.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.ProjectResources.AppResources.Logo32_Zugriffsrechte()
        Me.PictureBox1.Location = New System.Drawing.Point(0, 186)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(156, 47)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 15)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Server Adresse"
        '
        'txtServername
        '
        Me.txtServername.Location = New System.Drawing.Point(129, 76)
        Me.txtServername.Name = "txtServername"
        Me.txtServername.Size = New System.Drawing.Size(209, 22)
        Me.txtServername.TabIndex = 17
        '
        'Useranmeldung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 261)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Useranmeldung"
        Me.Text = "Useranmeldung"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents lblHinweis As Label
    Friend WithEvents btSpeichern As Button
    Friend WithEvents txtPasswort As TextBox
    Friend WithEvents txtUsername As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents btSpeichernConfig As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtServername As TextBox
    Friend WithEvents txtServerPort As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lblKonfig As Label
End Class
