' Shows an endlessly animated marquee progress bar once the form loads.
Imports System.Windows.Forms
Public Class frmFortschritt
  Private Sub frmFortschritt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Marquee animates without tracking Value, so no progress value is set.
    ProgressBar1.Style = ProgressBarStyle.Marquee
    ProgressBar1.Visible = True
    ProgressBar1.Enabled = True

  End Sub
End Class
