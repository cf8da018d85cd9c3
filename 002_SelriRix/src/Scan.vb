' A dialog that scans pages through a TWAIN source, previews the first one and writes all pages
' into a zero-margin A4 PDF when the user saves. Choosing a source and acquiring are separate
' toolbar actions, and the acquire-completed handler fills the shared page list that saving then
' reads. Saving stays disabled until an acquire succeeds. Saving closes the dialog, and the caller
' reads PdfDatei, which holds the PDF path or an empty string.
Imports System.IO
Imports Saraff.Twain
Imports PDFTech

Public Class Scan

    ''' <summary>
    ''' Scanned pages from the last successful acquire; the form disposes them when a new acquire
    ''' replaces them.
    ''' </summary>
    Dim Bilder As List(Of Image)
    Dim _zalbefenSysinfo As ZalbefenSysinfo
    Public Property PdfDatei As String

    Sub New(zalbefenSysInfo As ZalbefenSysinfo)
        InitializeComponent()
        Me._zalbefenSysinfo = zalbefenSysInfo
        Me.ToolStripSpeichern.Enabled = False
    End Sub

    Private Sub Twain32_AcquireCompleted(sender As Object, e As EventArgs) _
    Handles Twain32.AcquireCompleted
        Try
            ' Releases the previous preview and pages before a new acquire replaces the list.
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
            If Bilder IsNot Nothing Then Bilder.ForEach(Sub(b) b.Dispose())
            Bilder = New List(Of Image)
            For i As Integer = 0 To Twain32.ImageCount - 1
                Bilder.Add(Twain32.GetImage(i))
            Next
            Me.ToolStripAnzahlSeiten.Text = "Seiten: " & Bilder.Count
            ' With zero pages this indexing throws, so the catch below leaves saving disabled.
            Me.PictureBox1.Image = Bilder(0)
            Me.ToolStripSpeichern.Enabled = True
        Catch ex As Exception
            Me.ToolStripSpeichern.Enabled = False
            MessageBox.Show(ex.Message, ex.GetType.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ToolStripSpeichern_Click(sender As Object, e As EventArgs) Handles ToolStripSpeichern.Click
        If Bilder IsNot Nothing AndAlso Bilder.Count > 0 Then
            PdfDatei = createPdfFile()
        End If
        ' The dialog closes even when nothing was saved, so callers must check PdfDatei for an
        ' empty value.
        Me.Close()
    End Sub
    
    ''' <summary>
    ''' Returns the new PDF path, or an empty string when there are no pages or any step throws.
    ''' </summary>
    Private Function createPdfFile() As String
        Try
            If Bilder IsNot Nothing AndAlso Bilder.Count > 0 Then
                PDFDocument.License = "PDFWriter.NET.XXXXXXXX-XXXXXXXX-XXXXXXXX-XXXXXXXX"
                Dim pdfCreationOptions As New PDFCreationOptions
                pdfCreationOptions.PageSize = PDFPageSize.A4
                pdfCreationOptions.RightMargin = 0
                pdfCreationOptions.LeftMargin = 0
                pdfCreationOptions.BottomMargin = 0
                pdfCreationOptions.TopMargin = 0

                ' The file name comes from the current time to the second, inside the configured
                ' preview temp folder.
                PdfDatei = Path.Combine(_zalbefenSysinfo.InxTempVerzeichnisDokumentenvorschau, DateTime.Now.ToString("yyyyMMddHHmmss") & ".pdf")
                Dim pdfDoc = New PDFDocument(Me.PdfDatei, pdfCreationOptions)
                For i As Integer = 0 To Me.Bilder.Count - 1
                    Dim image As Image = Me.Bilder(i)
                    ' Dropping three characters removes "pdf" but keeps the dot, so page 0 of
                    ' X.pdf is also written as X._0.jpg.
                    image.Save(Me.PdfDatei.Substring(0, PdfDatei.Length - 3) & "_" & i & ".jpg", Drawing.Imaging.ImageFormat.Jpeg)

                    pdfDoc.InsertPage(i + 1)
                    pdfDoc.SetCurrentPage(i)

                    ' Each page gets the same fixed image box, whatever the scanned page's
                    ' proportions.
                    Dim bitmap As New Bitmap(image)
                    Dim box As New PDFImage(bitmap)
                    box.Height = 1160
                    box.Width = 1110
                    pdfDoc.CurrentPage.Body.AddImage(box)
                    bitmap.Dispose()
                    bitmap = Nothing
                    box = Nothing
                Next
                pdfDoc.Save()
                Return Me.PdfDatei
            End If
            Return String.Empty
        Catch ex As Exception
            ' The error is shown, and the empty return makes the caller's PdfDatei empty.
            MessageBox.Show(ex.Message)
            Return String.Empty
        End Try
    End Function

    Private Sub ToolStripScannerwaehlen_Click(sender As Object, e As EventArgs) Handles ToolStripScannerwaehlen.Click
        Try
            ' Lets the user pick which TWAIN device a later Acquire uses.
            Twain32.SelectSource()
        Catch ex As Exception
            MessageBox.Show(ex.Message, ex.GetType.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ToolStripScan_Click(sender As Object, e As EventArgs) Handles ToolStripScan.Click
        Try
            ' The pages arrive in Twain32_AcquireCompleted, not here.
            Twain32.Acquire()
        Catch ex As Exception
            MessageBox.Show(ex.Message, ex.GetType.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Scan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Zentabex - Scann"
        Me.CenterToParent()
        Me.Icon = ProjectResources.AppResources.Logo()
    End Sub

End Class
