' Holds two helpers. ClsFrmFortschritt shows a borderless frmFortschritt centered on its screen,
' with a hint appended to its label. FennevexWebLinkZerlegen reads a prefixed link from the
' clipboard, splits it on a separator character and returns the archive name or document UID taken
' from its second and third segments. The parser rereads the clipboard on every property access
' and turns any failure into Nothing. The form wrapper expects LabelHinweis to be set before
' FormOeffnen. FormClose disposes the one form the constructor created, so an instance is
' single-use.
Imports PDFTechLib.PdfTech
Imports Cobra.Common.CobraMain
Imports System.Text.RegularExpressions


Public Class ClsFrmFortschritt


    ''' <summary>
    ''' Created once in the constructor and disposed in FormClose, so each wrapper instance shows
    ''' its form only once.
    ''' </summary>
    Dim _frm As frmFortschritt
    Dim _labelHinweis As String


    Public Sub New()
        _frm = New frmFortschritt
    End Sub

    ''' <summary>
    ''' FormOeffnen reads this value only once, so it must be set before that call to appear on the
    ''' label.
    ''' </summary>
    Public WriteOnly Property LabelHinweis() As String
        Set(value As String)
            _labelHinweis = value
        End Set
    End Property

    Public Sub FormOeffnen()

        Dim _screenBounds As Rectangle = Screen.GetBounds(_frm)

        With _frm
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None

            ' Appends to whatever text the label already holds, separated by four spaces, rather
            ' than replacing it.
            .lblHinweis.Text = .lblHinweis.Text & "    " & _labelHinweis
            ' Centers on the screen's size. For example, a width of 1920 and a form width of 401
            ' give 759.5, and Convert.ToInt32 rounds half to even, giving 760.
            .Left = Convert.ToInt32((_screenBounds.Width - .Width) / 2)
            .Top = Convert.ToInt32((_screenBounds.Height - .Height) / 2)
            .Show()
        End With
    End Sub
    Public Sub FormClose()
        _frm.Close()
        _frm.Dispose()
    End Sub
End Class


Public Class FennevexWebLinkZerlegen
    ''' <summary>
    ''' Separator between the segments of a link, set once in the constructor.
    ''' </summary>
    Dim _TrennZeichen As Char


    Public Sub New()
        _TrennZeichen = ChrW(247)
    End Sub
    Protected Overrides Sub Finalize()
        MyBase.Finalize()
    End Sub
    ''' <summary>
    ''' These values only select a branch in extractClasses. They are not segment indices: ArchivDB
    ''' reads segment 1 and DokUID reads segment 2.
    ''' </summary>
    Private Enum VelbenorWeblinkKlasse
        ArchivDB = 0
        DokUID = 1
    End Enum

    Public ReadOnly Property GetArchiveName() As String
        Get
            Return holeMerkmale(VelbenorWeblinkKlasse.ArchivDB)
        End Get
    End Property
    Public ReadOnly Property GetDokumentUID() As String
        Get
            Return holeMerkmale(VelbenorWeblinkKlasse.DokUID)
        End Get
    End Property

    Public ReadOnly Property gueltigerLinkVorhanden() As Boolean
        Get
            Return prüfeWebLink()
        End Get
    End Property
#Region "private########################################################################"


    ''' <summary>
    ''' Returns Nothing when the clipboard holds no text starting with the prefix. Otherwise the
    ''' clipboard is read a second time for parsing.
    ''' </summary>
    Private Function holeMerkmale(InoxsionWebLink As VelbenorWeblinkKlasse) As String

        If _ClipboardTextlesen() = vbNullString Then
            Return Nothing
        End If
        Return extractClasses(_ClipboardTextlesen(), InoxsionWebLink)

    End Function
    ''' <summary>
    ''' A link counts as valid only if the prefixed text exists and both the archive part and a
    ''' rule-passing UID part can be extracted. The clipboard is read up to three times.
    ''' </summary>
    Private Function prüfeWebLink() As Boolean

        If _ClipboardTextlesen() = vbNullString OrElse _
            extractClasses(_ClipboardTextlesen(), VelbenorWeblinkKlasse.ArchivDB) = vbNullString OrElse _
            extractClasses(_ClipboardTextlesen(), VelbenorWeblinkKlasse.DokUID) = vbNullString Then
            Return False
        End If

        Return True

    End Function

    Private Function extractClasses(velbenorWebLink As String, inoxweblinkteil As VelbenorWeblinkKlasse) As String
        Try

            ' For example, "WEBLINK-PREFIX", separator, "archiv=A1", separator, "uid=X9" splits
            ' into three parts. Index 0 is the prefix, index 1 holds the archive and index 2 holds
            ' the UID.
            Dim _Links() As String = velbenorWebLink.Split(New Char() {_TrennZeichen})
            Select Case inoxweblinkteil
                Case VelbenorWeblinkKlasse.ArchivDB
                    ' Takes the text after the first '='. For "a=b=c" it yields "b". A missing
                    ' segment or a missing '=' throws IndexOutOfRangeException, and the catch
                    ' below turns that into Nothing.
                    Dim _Archiv() As String = _Links(1).Split(New Char() {"="c})
                    Return _Archiv(1)
                Case VelbenorWeblinkKlasse.DokUID
                    Dim _DokUid() As String = _Links(2).Split(New Char() {"="c})
                    ' The UID is returned only if it passes the alphanumeric rule. Otherwise
                    ' Nothing is returned, which also makes gueltigerLinkVorhanden False.
                    If rulesDokumentenUid(_DokUid(1)) Then
                        Return _DokUid(1)
                    End If
                    Return Nothing
                Case Else
                    Return Nothing
            End Select
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Accepts clipboard text only if it begins with the literal prefix. Clipboard access raises an
    ''' exception off an STA thread, and that exception is caught here and yields Nothing.
    ''' </summary>
    Private Function _ClipboardTextlesen() As String
        Try
            If Clipboard.ContainsText() Then
                Dim _clb As String = Clipboard.GetText()
                If _clb.StartsWith("WEBLINK-PREFIX") Then
                    Return _clb
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function rulesDokumentenUid(ByVal DokumentenUid As String) As Boolean
        Try
            ' The + quantifier needs at least one ASCII letter or digit, so an empty UID fails. A
            ' Nothing argument throws, and the catch turns that into False.
            If Regex.IsMatch(DokumentenUid, "^[a-zA-Z0-9]+$") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try


    End Function
#End Region
End Class
