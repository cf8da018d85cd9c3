' Stand-in for Saraff.Twain (not served by a registry; a scanner is a device): Twain32 "acquires"
' the image files (jpg, png, bmp, tif) of the folder named by the environment variable
' TWAIN32_ORDNER, in the order of their names.
Imports System.ComponentModel
Imports System.IO

Namespace Saraff.Twain

    Public Class Twain32
        Inherits Component

        Private ReadOnly _Bilder As New List(Of Image)

        Public Event AcquireCompleted As EventHandler

        Public Property AppProductName As String
        Public Property Parent As IWin32Window

        ''' <summary>
        ''' The folder that stands for the scanner
        ''' </summary>
        Public Property Ordner As String = Environment.GetEnvironmentVariable("TWAIN32_ORDNER")

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property ImageCount As Integer
            Get
                Return _Bilder.Count
            End Get
        End Property

        Public Function GetImage(index As Integer) As Image
            Return _Bilder(index)
        End Function

        ''' <summary>
        ''' The only source is the folder; it must exist
        ''' </summary>
        Public Function SelectSource() As Boolean
            If Not Directory.Exists(Ordner) Then Throw New InvalidOperationException("No scanner: TWAIN32_ORDNER names no folder")
            Return True
        End Function

        Public Function Acquire() As Boolean
            SelectSource()
            _Bilder.Clear()
            For Each datei As String In Directory.GetFiles(Ordner).OrderBy(Function(d) d)
                If {".jpg", ".jpeg", ".png", ".bmp", ".tif", ".tiff"}.Contains(Path.GetExtension(datei).ToLowerInvariant()) Then
                    _Bilder.Add(New Bitmap(Image.FromStream(New MemoryStream(File.ReadAllBytes(datei)))))
                End If
            Next
            RaiseEvent AcquireCompleted(Me, EventArgs.Empty)
            Return True
        End Function

    End Class

End Namespace
