Imports Saraff.Twain

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Scan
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
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripAnzahlSeiten = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripScan = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripScannerwaehlen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSpeichern = New System.Windows.Forms.ToolStripMenuItem()
        Me.Twain32 = New Saraff.Twain.Twain32(Me.components)
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripAnzahlSeiten})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 373)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(437, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripAnzahlSeiten
        '
        Me.ToolStripAnzahlSeiten.Name = "ToolStripAnzahlSeiten"
        Me.ToolStripAnzahlSeiten.Size = New System.Drawing.Size(81, 17)
        Me.ToolStripAnzahlSeiten.Text = "ToolStripAnzahl"
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(437, 371)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripScan, Me.ToolStripScannerwaehlen, Me.ToolStripSpeichern})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(437, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripScan
        '
        Me.ToolStripScan.Name = "ToolStripScan"
        Me.ToolStripScan.Size = New System.Drawing.Size(64, 20)
        Me.ToolStripScan.Text = "Scannen"
        '
        'ToolStripScannerwaehlen
        '
        Me.ToolStripScannerwaehlen.Name = "ToolStripScannerwaehlen"
        Me.ToolStripScannerwaehlen.Size = New System.Drawing.Size(102, 20)
        Me.ToolStripScannerwaehlen.Text = "Scanner wählen"
        '
        'ToolStripSpeichern
        '
        Me.ToolStripSpeichern.Name = "ToolStripSpeichern"
        Me.ToolStripSpeichern.Size = New System.Drawing.Size(88, 20)
        Me.ToolStripSpeichern.Text = "Speichern und PDF"
        '
        'Twain32
        '
        Me.Twain32.AppProductName = "Zentabex"
        Me.Twain32.Parent = Nothing
        '
        'Scan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 395)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "Scan"
        Me.Text = "Scan"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripAnzahlSeiten As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripScannerwaehlen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSpeichern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Twain32 As Twain32
End Class
