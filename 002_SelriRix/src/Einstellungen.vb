''' <summary>
''' Builds display text describing a document field's configuration and a report's metadata. The
''' constructor keeps the IniSettings it is given and the system info. Dokumentinfos turns a
''' "Class.Field" string into an ini key and reads that section's values. BerichtsinfoAuslesen reads
''' a per-report ini file from the user's server path through IniSearch. Both return lines separated
''' by Chr(10) and built from character codes.
''' </summary>
Public Class Einstellungen
    ''' <summary>
    ''' Mit globalne BasisSystemdaten aufrufen
    ''' </summary>
    ''' <remarks></remarks>
    Private globaleSystemInfo As ZalbefenSysinfo


    ''' <summary>
    ''' INI objekt
    ''' </summary>
    ''' <remarks></remarks>
    Private myini As IniSettings


    Public Sub New(iniMain As IniSettings, ZalbefenSysInfo As ZalbefenSysinfo)
        'wichtige Auslese Informationn bereitstellen
        Call tools.Lizenztool.InitializeDLL(Chr(111) + Chr(112) + Chr(116) + Chr(105) + Chr(111) + Chr(110) + Chr(101) + Chr(110))

        Me.globaleSystemInfo = ZalbefenSysInfo
        Call tools.log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
        Me.myini = iniMain


    End Sub

#Region "Fenster: Metadaten erfassen von Dok"

    ''' <summary>
    ''' Liste mit Dokumentinformation bauen
    ''' </summary>
    ''' <param name="DokFeldUserLevel">Felddefinition des Users</param>
    ''' <returns>Metadaten für ein Dokument</returns>
    ''' <remarks></remarks>
    Public Function Dokumentinfos(DokFeldUserLevel As String) As String
        Dim aRetval As String = String.Empty
        Dim archivDB As String
        ' DokFeldUserLevel must contain at least one dot, with res(0) as the class part and res(1)
        ' as the field part. Without a dot, res(1) throws. Any parts after a second dot are
        ' ignored.
        Dim res = DokFeldUserLevel.Split(CChar("."))

        '.................................................................................
        'Typname mit Level zusammensetzten für Passende Ini Einstellungen auszulesen

        Dim DokTyp As String = Formatting.TextFormatter.FormatKeywordClass(res(0)) & "\" & Formatting.TextFormatter.FormatKeywordField(res(0), res(1))
        Dim Schlagworte As New List(Of String)

        archivDB = Me.myini.GetSetDokfeld(DokTyp, IniEnum.DocKey.ARCHIVDB, IniEnum.eGetSetMode.GetMode, "")

        Dim Configstatus As String = Me.myini.GetSetDokfeld(DokTyp, IniEnum.DocKey.CONFIGSTATUS, IniEnum.eGetSetMode.GetMode, "")

        ' Configstatus is compared with fixed texts, and any status that matches none of the
        ' filled branches returns the empty string.
        If Configstatus = Chr(102) + Chr(97) + Chr(108) + Chr(115) + Chr(99) + Chr(104) Then
            aRetval = Chr(35) + Chr(107) + Chr(101) + Chr(105) + Chr(110) + Chr(101) + Chr(32) + Chr(69) + Chr(105) + Chr(110) + Chr(115) + Chr(116) + Chr(101) + Chr(108) + Chr(108) + Chr(117) + Chr(110) + Chr(103) + Chr(101) + Chr(110) + Chr(32) + Chr(105) + Chr(110) + Chr(32) + Chr(100) + Chr(101) + Chr(114) + Chr(32) + Chr(73) + Chr(110) + Chr(105) + Chr(32) + Chr(102) + Chr(105) + Chr(110) + Chr(100) + Chr(101) + Chr(110) + DokFeldUserLevel + Chr(35)
        ElseIf Configstatus = "konfiguriert" Then
            ' The result starts empty and each step adds a Chr(10)-separated part, with the
            ' keyword list appended last.
            aRetval += Chr(10) + Chr(82) + Chr(61) + "Docuvault DMS1.0 Dokumentinfos fhinen" + Chr(10) + Chr(10) + Chr(82) + Chr(61) + Chr(35) + DokFeldUserLevel + Chr(35)
            aRetval += Chr(10) + Chr(82) + Chr(61) + Me.myini.GetSetDokfeld(DokTyp, IniEnum.DocKey.LASTCHANGE, IniEnum.eGetSetMode.GetMode, "") + Chr(10)
            aRetval += Chr(10) + Chr(82) + Chr(61) + DokTyp + Chr(10)
            aRetval += Chr(10) + Chr(82) + Chr(61) + archivDB + Chr(10)
            aRetval += Chr(10) + Chr(82) + Chr(61) + Me.myini.GetSetDokfeld(DokTyp, IniEnum.DocKey.DOKUMENTKLASSE, IniEnum.eGetSetMode.GetMode, "") + Chr(35)
            aRetval += Chr(10)
            ' SchlagwortListeErstellen returns Nothing for a missing or empty list, which VB
            ' concatenation treats as an empty string.
            aRetval += SchlagwortListeErstellen(Me.myini.GetSchlagwoerter(DokTyp))
        ElseIf Configstatus = CStr(2) Then

        End If
        Return aRetval
    End Function

    ''' <param name="Schlagwortliste"></param>
    ''' <returns></returns>
    Private Function SchlagwortListeErstellen(Schlagwortliste As List(Of String)) As String
        Dim Rückgabe As String = Nothing
        If Not Schlagwortliste Is Nothing Then
            If Schlagwortliste.Count > 0 Then
                For Each item As String In Schlagwortliste
                    ' Each entry must contain the Separator, or splitWerte(1) throws. The parts
                    ' come out swapped, part 1 before part 0, with one line per keyword. For
                    ' example, with Separator ";", "Ort;Adresse.Ort" puts "Adresse.Ort" first.
                    Dim splitWerte = item.Split(Me.globaleSystemInfo.Separator)
                    Rückgabe = Rückgabe + splitWerte(1) + Chr(35) + Chr(74) + Chr(61) + Chr(35) + splitWerte(0) + Chr(10)
                Next

            End If
        End If
        Return Rückgabe
    End Function

#End Region
#Region "Suchfenster Berichts Metadaten"
    Public Function BerichtsinfoAuslesen(StatistikName As String) As String
        Dim sinfo As String = String.Empty
        ' The path is the user's server path directly followed by StatistikName and an extension
        ' built from character codes. No separator is inserted, so CobraServerBenutzerPfad must
        ' already end with one.
        Dim UserReportPath = Me.globaleSystemInfo.CobraServerBenutzerPfad & StatistikName & Chr(46) & Chr(105) & Chr(110) + Chr(105)
        Dim Selnode As New IniSearch(UserReportPath, Me.globaleSystemInfo.SystemLogfad)
        sinfo += Chr(35) + Chr(66) + Chr(69) + Chr(82) + Chr(73) + Chr(67) + Chr(72) + Chr(84) + Chr(95) + Chr(70) + Chr(85) + Chr(76) + Chr(76) + Chr(78) + Chr(65) + Chr(77) + Chr(69) + Chr(35) + Selnode.CAPTION + Chr(10)
        sinfo += Chr(10) + Chr(82) + Chr(61) + Chr(35) + Selnode.Berichtstyp + Chr(35)
        sinfo += Chr(10) + Chr(82) + Chr(61) + CStr(Selnode.LASTCHANGE) + Chr(35)
        sinfo += Chr(10) + Chr(82) + Chr(61) + Chr(35) + Selnode.ARCHIVDB + Chr(35)
        sinfo += Chr(10) + Chr(82) + Chr(61) + Chr(35) + Selnode.DOKUMENTKLASSE + Chr(10)
        '-----------------------------------------------------------------------
        Dim myListe = Selnode.GetFilterSchlagworte
        If Not myListe Is Nothing Then
            If myListe.Count > 0 Then
                sinfo += Chr(10)
                ' Each filter keyword produces one line that pairs its name with the value from
                ' GetFilterWert, and the last line gets no trailing Chr(10).
                For Each item In myListe
                    sinfo += Chr(10) + Chr(82) + Chr(61) + Chr(35) + item + Chr(32) + Chr(61) + Chr(32) + Chr(35) + Selnode.GetFilterWert(item)
                Next
            End If
        End If

        Return sinfo
    End Function

#End Region
End Class
