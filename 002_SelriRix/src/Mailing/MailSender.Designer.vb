Namespace Mailing

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class MailSender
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
            Me.lblTitel = New System.Windows.Forms.Label()
            Me.lblVon = New System.Windows.Forms.Label()
            Me.txtVon = New System.Windows.Forms.TextBox()
            Me.lblAn = New System.Windows.Forms.Label()
            Me.txtAn = New System.Windows.Forms.TextBox()
            Me.lblBetreff = New System.Windows.Forms.Label()
            Me.txtBetreff = New System.Windows.Forms.TextBox()
            Me.lblAnhang = New System.Windows.Forms.Label()
            Me.lblAnhangDatei = New System.Windows.Forms.Label()
            Me.txtNachricht = New System.Windows.Forms.TextBox()
            Me.btSenden = New System.Windows.Forms.Button()
            Me.btAbbrechen = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'lblTitel
            '
            Me.lblTitel.AutoSize = True
            Me.lblTitel.Location = New System.Drawing.Point(12, 9)
            Me.lblTitel.Name = "lblTitel"
            '
            'lblVon
            '
            Me.lblVon.AutoSize = True
            Me.lblVon.Location = New System.Drawing.Point(12, 40)
            Me.lblVon.Name = "lblVon"
            Me.lblVon.Text = "Von:"
            '
            'txtVon
            '
            Me.txtVon.Location = New System.Drawing.Point(80, 37)
            Me.txtVon.Name = "txtVon"
            Me.txtVon.Size = New System.Drawing.Size(390, 20)
            '
            'lblAn
            '
            Me.lblAn.AutoSize = True
            Me.lblAn.Location = New System.Drawing.Point(12, 66)
            Me.lblAn.Name = "lblAn"
            Me.lblAn.Text = "An:"
            '
            'txtAn
            '
            Me.txtAn.Location = New System.Drawing.Point(80, 63)
            Me.txtAn.Name = "txtAn"
            Me.txtAn.Size = New System.Drawing.Size(390, 20)
            '
            'lblBetreff
            '
            Me.lblBetreff.AutoSize = True
            Me.lblBetreff.Location = New System.Drawing.Point(12, 92)
            Me.lblBetreff.Name = "lblBetreff"
            Me.lblBetreff.Text = "Betreff:"
            '
            'txtBetreff
            '
            Me.txtBetreff.Location = New System.Drawing.Point(80, 89)
            Me.txtBetreff.Name = "txtBetreff"
            Me.txtBetreff.Size = New System.Drawing.Size(390, 20)
            '
            'lblAnhang
            '
            Me.lblAnhang.AutoSize = True
            Me.lblAnhang.Location = New System.Drawing.Point(12, 118)
            Me.lblAnhang.Name = "lblAnhang"
            Me.lblAnhang.Text = "Anhang:"
            '
            'lblAnhangDatei
            '
            Me.lblAnhangDatei.AutoSize = True
            Me.lblAnhangDatei.Location = New System.Drawing.Point(80, 118)
            Me.lblAnhangDatei.Name = "lblAnhangDatei"
            '
            'txtNachricht
            '
            Me.txtNachricht.Location = New System.Drawing.Point(15, 142)
            Me.txtNachricht.Multiline = True
            Me.txtNachricht.Name = "txtNachricht"
            Me.txtNachricht.Size = New System.Drawing.Size(455, 160)
            '
            'btSenden
            '
            Me.btSenden.Location = New System.Drawing.Point(314, 312)
            Me.btSenden.Name = "btSenden"
            Me.btSenden.Size = New System.Drawing.Size(75, 26)
            Me.btSenden.Text = "Senden"
            '
            'btAbbrechen
            '
            Me.btAbbrechen.Location = New System.Drawing.Point(395, 312)
            Me.btAbbrechen.Name = "btAbbrechen"
            Me.btAbbrechen.Size = New System.Drawing.Size(75, 26)
            Me.btAbbrechen.Text = "Abbrechen"
            '
            'MailSender
            '
            Me.AcceptButton = Me.btSenden
            Me.CancelButton = Me.btAbbrechen
            Me.ClientSize = New System.Drawing.Size(484, 350)
            Me.Controls.Add(Me.lblTitel)
            Me.Controls.Add(Me.lblVon)
            Me.Controls.Add(Me.txtVon)
            Me.Controls.Add(Me.lblAn)
            Me.Controls.Add(Me.txtAn)
            Me.Controls.Add(Me.lblBetreff)
            Me.Controls.Add(Me.txtBetreff)
            Me.Controls.Add(Me.lblAnhang)
            Me.Controls.Add(Me.lblAnhangDatei)
            Me.Controls.Add(Me.txtNachricht)
            Me.Controls.Add(Me.btSenden)
            Me.Controls.Add(Me.btAbbrechen)
            Me.Name = "MailSender"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Friend WithEvents lblTitel As System.Windows.Forms.Label
        Friend WithEvents lblVon As System.Windows.Forms.Label
        Friend WithEvents txtVon As System.Windows.Forms.TextBox
        Friend WithEvents lblAn As System.Windows.Forms.Label
        Friend WithEvents txtAn As System.Windows.Forms.TextBox
        Friend WithEvents lblBetreff As System.Windows.Forms.Label
        Friend WithEvents txtBetreff As System.Windows.Forms.TextBox
        Friend WithEvents lblAnhang As System.Windows.Forms.Label
        Friend WithEvents lblAnhangDatei As System.Windows.Forms.Label
        Friend WithEvents txtNachricht As System.Windows.Forms.TextBox
        Friend WithEvents btSenden As System.Windows.Forms.Button
        Friend WithEvents btAbbrechen As System.Windows.Forms.Button
    End Class

End Namespace
