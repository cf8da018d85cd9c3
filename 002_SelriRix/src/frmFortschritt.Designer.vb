<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFortschritt
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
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

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
    Me.lblHinweis = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'ProgressBar1
    '
    Me.ProgressBar1.Location = New System.Drawing.Point(12, 57)
    Me.ProgressBar1.Name = "ProgressBar1"
    Me.ProgressBar1.Size = New System.Drawing.Size(415, 23)
    Me.ProgressBar1.TabIndex = 1
    '
    'lblHinweis
    '
    Me.lblHinweis.AutoSize = True
    Me.lblHinweis.Location = New System.Drawing.Point(9, 6)
    Me.lblHinweis.Name = "lblHinweis"
    Me.lblHinweis.Size = New System.Drawing.Size(116, 13)
    Me.lblHinweis.TabIndex = 2
    Me.lblHinweis.Text = "Provider übernimmt..."
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(9, 31)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(140, 13)
    Me.Label1.TabIndex = 3
    Me.Label1.Text = "bitte bedienen sie das Programm nicht"
    '
    'frmFortschritt
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Window
    Me.ClientSize = New System.Drawing.Size(434, 113)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.lblHinweis)
    Me.Controls.Add(Me.ProgressBar1)
    Me.Name = "frmFortschritt"
    Me.Text = "frmFortschritt"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
  Friend WithEvents lblHinweis As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
