' Stand-in for PDFTech (not served by a registry): the members the Scan form uses, handing on to
' PDFsharp, which writes the PDF.
Imports System.IO
Imports PdfSharp.Drawing

Namespace PDFTech

    Public Enum PDFPageSize
        A4
    End Enum

    Public Class PDFCreationOptions
        Public Property PageSize As PDFPageSize
        Public Property LeftMargin As Double
        Public Property RightMargin As Double
        Public Property TopMargin As Double
        Public Property BottomMargin As Double
    End Class

    Public Class PDFImage
        Public ReadOnly Property Bild As Bitmap
        Public Property Width As Double
        Public Property Height As Double

        Public Sub New(Bild As Bitmap)
            Me.Bild = Bild
            Width = Bild.Width
            Height = Bild.Height
        End Sub
    End Class

    Public Class PDFBody
        Private ReadOnly _Seite As PdfSharp.Pdf.PdfPage
        Private ReadOnly _Optionen As PDFCreationOptions

        Friend Sub New(Seite As PdfSharp.Pdf.PdfPage, Optionen As PDFCreationOptions)
            _Seite = Seite
            _Optionen = Optionen
        End Sub

        ''' <summary>
        ''' Draws the image at the top left margin, at its size or scaled down to fit the page
        ''' </summary>
        Public Sub AddImage(Bild As PDFImage)
            Dim breite As Double = _Seite.Width.Point - _Optionen.LeftMargin - _Optionen.RightMargin
            Dim hoehe As Double = _Seite.Height.Point - _Optionen.TopMargin - _Optionen.BottomMargin
            Dim faktor As Double = Math.Min(1, Math.Min(breite / Bild.Width, hoehe / Bild.Height))
            Dim jpeg As New MemoryStream()
            Bild.Bild.Save(jpeg, Imaging.ImageFormat.Jpeg)
            jpeg.Position = 0
            Using grafik As XGraphics = XGraphics.FromPdfPage(_Seite)
                grafik.DrawImage(XImage.FromStream(jpeg), _Optionen.LeftMargin, _Optionen.TopMargin, Bild.Width * faktor, Bild.Height * faktor)
            End Using
        End Sub
    End Class

    Public Class PDFPage
        Public ReadOnly Property Body As PDFBody

        Friend Sub New(Body As PDFBody)
            Me.Body = Body
        End Sub
    End Class

    Public Class PDFDocument

        Public Shared Property License As String

        Private ReadOnly _Datei As String
        Private ReadOnly _Optionen As PDFCreationOptions
        Private ReadOnly _Dokument As New PdfSharp.Pdf.PdfDocument()

        Public Property CurrentPage As PDFPage

        Public Sub New(Datei As String, Optionen As PDFCreationOptions)
            _Datei = Datei
            _Optionen = Optionen
        End Sub

        ''' <summary>
        ''' Inserts an A4 page at the 1-based position
        ''' </summary>
        Public Sub InsertPage(Position As Integer)
            Dim seite As New PdfSharp.Pdf.PdfPage()
            seite.Size = PdfSharp.PageSize.A4
            _Dokument.Pages.Insert(Position - 1, seite)
        End Sub

        ''' <summary>
        ''' Makes the page with the 0-based index current
        ''' </summary>
        Public Sub SetCurrentPage(Index As Integer)
            CurrentPage = New PDFPage(New PDFBody(_Dokument.Pages(Index), _Optionen))
        End Sub

        Public Sub Save()
            _Dokument.Save(_Datei)
        End Sub

    End Class

End Namespace
