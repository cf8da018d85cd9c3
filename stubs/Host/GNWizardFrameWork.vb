' Stand-in for GNWizardFrameWork (not served by a registry): a wizard control that really pages.
' The template shows one page at a time below a header with the page's captions and above the
' buttons Back, Next, Finish and Cancel, which follow the current page's Has*Button properties.
Imports System.ComponentModel

Namespace GNWizardFrameWork

    Public Enum PageStyle
        Standard
        Other
    End Enum

    Public Class WizardPage
        Inherits Panel

        Private _HasPreviousButton As Boolean = True
        Private _HasNextButton As Boolean = True
        Private _HasFinishButton As Boolean
        Private _HasCancelButton As Boolean = True

        Public Property PageStyle As PageStyle
        Public Property HeaderCaption As String
        Public Property SubHeaderCaption As String

        Public Property HasPreviousButton As Boolean
            Get
                Return _HasPreviousButton
            End Get
            Set(value As Boolean)
                _HasPreviousButton = value
                Aktualisieren()
            End Set
        End Property

        Public Property HasNextButton As Boolean
            Get
                Return _HasNextButton
            End Get
            Set(value As Boolean)
                _HasNextButton = value
                Aktualisieren()
            End Set
        End Property

        Public Property HasFinishButton As Boolean
            Get
                Return _HasFinishButton
            End Get
            Set(value As Boolean)
                _HasFinishButton = value
                Aktualisieren()
            End Set
        End Property

        Public Property HasCancelButton As Boolean
            Get
                Return _HasCancelButton
            End Get
            Set(value As Boolean)
                _HasCancelButton = value
                Aktualisieren()
            End Set
        End Property

        Private Sub Aktualisieren()
            Dim template As WizardTemplate = TryCast(Parent, WizardTemplate)
            If template IsNot Nothing Then template.KnoepfeSetzen()
        End Sub

    End Class

    Public Class WizardTemplate
        Inherits UserControl

        Private _Index As Integer = -1
        Private ReadOnly _Zurueck As New Button With {.Name = "btnZurueck", .Text = "< Zurück"}
        Private ReadOnly _Weiter As New Button With {.Name = "btnWeiter", .Text = "Weiter >"}
        Private ReadOnly _Fertig As New Button With {.Name = "btnFertig", .Text = "Fertig"}
        Private ReadOnly _Abbrechen As New Button With {.Name = "btnAbbrechen", .Text = "Abbrechen"}

        ''' <summary>
        ''' Raised after Next with the page now shown
        ''' </summary>
        Public Event OnMoveNext(page As WizardPage)
        Public Event FinishClick()
        Public Event CancelClick()

        Public ReadOnly Property Pages As New List(Of WizardPage)
        Public Property StartItemIndex As Integer
        Public Property BannerImage As Image

        Public Sub New()
            Dim leiste As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(6)}
            leiste.Controls.AddRange({_Abbrechen, _Fertig, _Weiter, _Zurueck})
            Controls.Add(leiste)
            AddHandler _Zurueck.Click, Sub() Zeigen(_Index - 1)
            AddHandler _Weiter.Click, Sub()
                                          Zeigen(_Index + 1)
                                          RaiseEvent OnMoveNext(Pages(_Index))
                                          KnoepfeSetzen()
                                      End Sub
            AddHandler _Fertig.Click, Sub() RaiseEvent FinishClick()
            ' Cancel closes the form unless the form handles CancelClick itself
            AddHandler _Abbrechen.Click, Sub()
                                             If CancelClickEvent Is Nothing Then FindForm()?.Close() Else RaiseEvent CancelClick()
                                         End Sub
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            Zeigen(StartItemIndex)
            MyBase.OnLoad(e)
        End Sub

        Private Sub Zeigen(Index As Integer)
            If Index < 0 OrElse Index >= Pages.Count Then Return
            _Index = Index
            For i As Integer = 0 To Pages.Count - 1
                Pages(i).Visible = (i = Index)
            Next
            Pages(Index).BringToFront()
            KnoepfeSetzen()
            Invalidate()
        End Sub

        Friend Sub KnoepfeSetzen()
            If _Index < 0 Then Return
            Dim seite As WizardPage = Pages(_Index)
            _Zurueck.Enabled = seite.HasPreviousButton AndAlso _Index > 0
            _Weiter.Enabled = seite.HasNextButton AndAlso _Index < Pages.Count - 1
            _Fertig.Enabled = seite.HasFinishButton
            _Abbrechen.Enabled = seite.HasCancelButton
        End Sub

        ''' <summary>
        ''' The header: captions of the current page and the banner image
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _Index < 0 Then Return
            Dim seite As WizardPage = Pages(_Index)
            Using fett As New Font(Font, FontStyle.Bold)
                e.Graphics.DrawString(seite.HeaderCaption, fett, Brushes.Black, 10, 8)
            End Using
            e.Graphics.DrawString(seite.SubHeaderCaption, Font, Brushes.Black, 24, 30)
            If BannerImage IsNot Nothing Then e.Graphics.DrawImage(BannerImage, Width - BannerImage.Width, 0)
        End Sub

    End Class

End Namespace
