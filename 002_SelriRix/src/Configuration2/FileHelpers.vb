' Module-level helpers and shared state for the configuration code. Its public fields hold
' settings, the current principal, a list and status texts that every caller in the assembly reads
' and changes. The functions are independent of each other and of those fields: they write text
' files, split file names, classify characters, search lists, compare dates, build query text and
' start processes. Most report failure through a sentinel value such as False, Nothing, 0 or an
' empty string rather than by throwing.
Imports SelriRix
Imports System.IO
Imports Cobra.Common


Namespace Global.Configuration2
Friend Module FileHelpers
#Region "Globale Var"
    ''' <summary>
    ''' Einstellungs Objekt
    ''' </summary>
    ''' <remarks></remarks>
    Public DmsSettings As Cobra.Common.DocumentManagement.IDmsSettings
    '''<summary>
    '''Aktueller Benutzer für überprüfung der Datentabellen Berechtigung
    '''</summary>
    '''<remarks></remarks>
    Public CurrentPrincipal As Cobra.Common.UserManagement.IPrincipal

    ''' <summary>
    ''' This is set once from character codes when the module loads. Because it is a public field,
    ''' any code can reassign it afterwards.
    ''' </summary>
    Public CachedLookupText As String = Chr(111) + Chr(114) + Chr(97) + Chr(99) + Chr(108) + Chr(101) + Chr(95) + Chr(65) + Chr(112) + Chr(112)

    ''' <summary>
    ''' A single list instance is created at module load, so every caller sees and changes the same
    ''' list.
    ''' </summary>
    Public ItemList As New List(Of String)

    Public SuchIniDatei As String

    Public StatusText As String

#End Region

#Region "Globale Functionen"
    ''' <summary>
    ''' Datei erstellen
    ''' </summary>
    ''' <param name="pfad">Datei Pfad</param>
    ''' <param name="DateiName">Neuer Dateiname</param>
    ''' <param name="text">Text Inhalt</param>
    ''' <returns>True oder False</returns>
    ''' <remarks></remarks>
    Public Function WriteTextFile(pfad As String, dateiname As String, text As String) As Boolean
        Dim s As Boolean = False

        Try

            ' CreateDirectory builds the whole missing directory chain, so a new nested path works
            ' in one call.
            If Directory.Exists(pfad) = False Then
                Directory.CreateDirectory(pfad)
            End If

            ' Chr(92) is appended only when pfad doesn't already end with it, so the
            ' concatenations below neither double nor omit the separator.
            If pfad.EndsWith(Chr(92)) = False Then
                pfad = pfad + Chr(92)
            End If

            If File.Exists(pfad + dateiname) = True Then
                System.IO.File.Delete(pfad + dateiname)
            End If

            ' WriteLine adds a line terminator after text, so the written file always ends with a
            ' newline. The text is written in the system's default encoding.
            Dim objWriter As New StreamWriter(pfad + dateiname, False, System.Text.Encoding.Default)
            With objWriter
                .WriteLine(text)
                .Flush()
                .Close()
                .Dispose()
            End With

            s = True

        Catch ex As Exception
            s = False
        Finally

        End Try

        Return s
    End Function

    ''' <summary>
    ''' Datei Extension auslesen
    ''' </summary>
    ''' <param name="NurIniDateiname">Dateiname</param>
    ''' <returns>Dateiname ohne Dateiextension</returns>
    ''' <remarks></remarks>
    Public Function SplitFileName(NurIniDateiname As String) As String()

        ' The default result is a two-element array of Nothing, and it is returned unchanged for a
        ' Nothing or empty input.
        Dim strSplitArray As String() = New String(1) {}
        Dim str As String = NurIniDateiname
        If Not NurIniDateiname Is Nothing AndAlso NurIniDateiname <> "" Then
            If str.Contains(Chr(92)) Then
                ' Only the part after the last Chr(92) is kept, and then it is split at every dot.
                ' For example, "report.v2.ini" gives {"report","v2","ini"}, and a name without a
                ' dot gives a one-element array.
                Dim intBackSlash As Integer = str.LastIndexOf(Chr(92))
                intBackSlash += 1
                str = str.Substring(intBackSlash, (str.Length - intBackSlash))
                strSplitArray = str.Split(CChar("."))
            Else
                strSplitArray = str.Split(CChar("."))
            End If

            Return strSplitArray
        End If

        Return strSplitArray
    End Function

    ''' <summary>
    ''' Ermittel ob es sich um einen Zahlenwert oder Buchstabenwert handelt
    ''' </summary>
    ''' <param name="KeyCh"></param>
    ''' <returns>True oder False</returns>
    ''' <remarks></remarks>
    Public Function IsWordCharacter(ByVal KeyCh As Char) As Boolean
        Dim blnWortzeichen As Boolean = False
        ' Asc returns the code in the current ANSI code page, so which non-ASCII characters match
        ' the 152, 195, 214, 220, 228, 246 and 252 cases depends on that code page. Any code not
        ' listed returns False.
        Select Case Asc(KeyCh)
            Case 48 To 57, 8, 32, 152
                blnWortzeichen = True
            Case 65 To 90
                blnWortzeichen = True
            Case 97 To 122
                blnWortzeichen = True
            Case 195, 214, 220
                blnWortzeichen = True
            Case 228, 246, 252
                blnWortzeichen = True
            Case Else
                blnWortzeichen = False
        End Select
        Return blnWortzeichen
    End Function

    ''' <summary>
    ''' Erstellt Stringliste aus einem Stringarray
    ''' </summary>
    ''' <param name="StrArray"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ToStringList(StrArray As String()) As List(Of String)
        Dim strListe As New List(Of String)

        ' An empty array returns Nothing rather than an empty list, so callers must check for
        ' Nothing. A Nothing array throws on .Length.
        If StrArray.Length > 0 Then
            For Each i As String In StrArray
                strListe.Add(i)
            Next
        Else
            Return Nothing
        End If

        Return strListe
    End Function

    ''' <summary>
    ''' Liste durchzählen und wert zurückgeben
    ''' </summary>
    ''' <param name="StrList"></param>
    ''' <param name="Postion"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetItemFromEnd(StrList As List(Of String), Postion As Integer) As String
        Dim Erg As String = String.Empty
        ' Postion counts from the end, with 1 meaning the last element: Count 5 and Postion 2 read
        ' index 3. A Postion of 0, a negative Postion or one greater than Count never equals a
        ' counter value, so the result is the empty string rather than an exception.
        For counter As Integer = 0 To StrList.Count - 1
            If counter = StrList.Count - Postion Then
                Erg = StrList(StrList.Count - Postion)
            End If
        Next
        Return Erg
    End Function

    ''' <param name="PicBoxHandle"></param>
    ''' <param name="Bild"></param>
    ''' <param name="ypos"></param>
    ''' <param name="xpos"></param>
    ''' <remarks></remarks>
    Public Sub SetPictureWithLocation(PicBoxHandle As PictureBox, Bild As Image, ypos As Integer, xpos As Integer)

        ' Point is a structure, so Nothing gives (0,0) and X and Y can be set directly on the
        ' local value. Note that the parameters come in the order ypos, then xpos.
        Dim Punkt As Point = Nothing
        Punkt.Y = ypos
        Punkt.X = xpos

        With PicBoxHandle
            .Image = Bild
            .Location = Punkt
        End With

    End Sub

    ''' <param name="gueltigBis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsDateNotInFuture(gueltigBis As String) As Boolean
        Dim erg As Boolean = False

        ' CDate parses with the current culture and throws InvalidCastException on text it can't
        ' read, and this function doesn't catch it.
        Dim dateGueltigBis As Date = CDate(gueltigBis)
        Dim dateHeute As Date = Date.Now

        ' The current moment, including the time of day, is compared with gueltigBis. The result
        ' is True when gueltigBis is now or later. A date-only string means midnight, so today's
        ' date returns False for the rest of the day.
        Select Case Date.Compare(Date.Now, dateGueltigBis)
            Case 0 'das gleiche Datum
                erg = True
            Case -1 'das heutige Datum liegt vor dem aktuellen Datum
                erg = True
            Case 1 'das heutige Datum liegt nach dem aktuellen Datum
                erg = False
        End Select

        Return erg
    End Function

    ''' <summary>
    ''' Liste durchsuchen
    ''' </summary>
    ''' <param name="Liste"></param>
    ''' <param name="Suchwert"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOfItem(Liste As List(Of String), Suchwert As String) As Integer
        Dim Zaehler As Integer = 0

        If Not Liste Is Nothing Then

            ' Returns the zero-based index of the first equal entry. A value that isn't found, or
            ' a Nothing list, also returns 0, which looks the same as a match at the first
            ' position.
            For Each wert As String In Liste
                If wert = Suchwert Then
                    Return Zaehler
                End If
                Zaehler += 1
            Next

        End If

        Return 0
    End Function

    ''' <summary>
    ''' oDate liegt zwischen Anfangsdatum und Enddatum
    ''' </summary>
    ''' <param name="Von"></param>
    ''' <param name="Bis"></param>
    ''' <param name="Dz"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsDateWithinRange(Von As Date, Bis As Date, Dz As Date) As Boolean
        Dim Erg As Boolean = False

        ' IsDate is True for any Date argument, so only the strict comparison decides. Both ends
        ' are excluded, so Dz equal to Von or to Bis returns False.
        If IsDate(Von) And IsDate(Bis) And IsDate(Dz) Then
            If Von < Dz And Bis > Dz Then
                Erg = True
            End If
        End If

        Return Erg
    End Function

    ''' <summary>
    ''' SQL stmt bauen für SelectLine
    ''' </summary>
    ''' <param name="tabName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuildQueryString(tabName As String, fildAnzeigeName As String, fildLogisch As String, fildImport As String) As String
        Dim aRetval As String
        Dim myStr As New System.Text.StringBuilder
        Try
            ' The literal 1 is joined directly after tabName, so "ADR" gives "USE RIDADR1"
            ' followed by vbCrLf. Only this first segment ends with a line break; the optional
            ' segments below are appended with no separator between them.
            myStr.Append("USE RID" & tabName & 1 & vbCrLf)
            ' Each optional segment is added only for a non-empty value. A Nothing argument also
            ' counts as empty, because VB string comparison treats Nothing as "".
            If Not fildAnzeigeName = "" Then
                myStr.Append("LEFT JOIN WRD XD ON XD.RID = 'RID" & fildAnzeigeName)
            End If
            If Not fildLogisch = "" Then
                myStr.Append("FLD " & fildLogisch)
            End If
            If Not fildImport = "" Then
                myStr.Append("TED K,C,ImportFeld #1#," & fildImport)
            End If
            aRetval = myStr.ToString
        Catch ex As System.Exception
            aRetval = Nothing
        End Try
        Return aRetval
    End Function

    ''' <summary>
    ''' Ausrichtig Datei starten
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StartProcess(Ausrichtungsdatei As String) As Boolean
        Try
            ' An empty name skips the start but still returns True, so False only means that Start
            ' threw, for example because the file doesn't exist.
            If Ausrichtungsdatei <> "" Then
                Dim proc1 As New Process
                With proc1
                    .StartInfo.FileName = Ausrichtungsdatei
                    ' With UseShellExecute, the shell opens a document with its associated
                    ' program, not just executables. Dispose frees only the Process object and
                    ' doesn't end the program that was started.
                    .StartInfo.UseShellExecute = True
                    .StartInfo.RedirectStandardOutput = False
                    .Start()
                    .Dispose()
                End With
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Module
End Namespace
