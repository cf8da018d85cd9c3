' Fetches the license entries once while the object is built and answers every later question from
' that cached list. LizenzenGet asks velbenorHelper for the list several times before giving up.
' LizenzSuchen returns the first entry that starts with a given prefix.
' ZweiteZeichenLizenzEinsetzen turns that entry into a version name, and an empty name means
' nothing is licensed. QueryResult holds column names, column types and result items for the
' IQueryResult interface, with each type given as a "name=code" text.
Imports tools
Imports Cobra.Common.DocumentManagement

Public Class Lizenzkontrolle

    Private m_ZalbefenSysInfo As ZalbefenSysinfo
    Private helper As velbenorHelper
    Private ini As IniSettings
    Private _VersionsName As String
    Private _LizenzString As String

    ''' <summary>
    ''' The steps run in a fixed order: the library is set up first, then the log path is set so
    ''' that a failed fetch can be logged, and the helper must exist before LizenzenGet uses it. The
    ''' unqualified ini passed to velbenorHelper is the constructor parameter, not the Me.ini built
    ''' just above.
    ''' </summary>
    Sub New(ByVal ZalbefenSysInfo As ZalbefenSysinfo, ByVal ini As IniSettings)
        Lizenztool.InitializeDLL(6016)
        m_ZalbefenSysInfo = ZalbefenSysInfo
        log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
        Me.ini = New IniSettings(m_ZalbefenSysInfo.IniInxSettings, ZalbefenSysInfo.SystemLogfad)
        helper = New velbenorHelper(ZalbefenSysInfo, ini)
        ' Any failure leaves this Nothing, and LizenzSuchen then returns an empty string for every
        ' prefix.
        Me.LizenzenVomServer = LizenzenGet()
    End Sub

    ''' <summary>
    ''' Info counts the attempts. A non-empty list whose first entry differs from ActiveStringFirst
    ''' is returned at once. An empty list, a Nothing result or that first entry all lead to a
    ''' retry. The Info &gt; 5 checks end the loop on the sixth failed pass, so GetLizenz is called
    ''' at most six times with tool.wait(100) between calls. Only the ActiveStringFirst case writes
    ''' a log line before returning Nothing. An exception is logged and also gives Nothing.
    ''' </summary>
    Private Function LizenzenGet() As List(Of String)
        Dim Info = 0
        Dim success = False

        Dim result As New List(Of String)
        Try
            While success = False
                Info += 1
                result = helper.GetLizenz()
                If Not result Is Nothing AndAlso result.Count > 0 Then
                    If Not result(0) = velbenorHelper.ActiveStringFirst Then
                        Return result
                    Else
                        If Info > 5 Then
                            log.Logschreiben(Environment.UserName & "_" & Environment.MachineName & "_Es wurde keine gültige Lizenz gefunden.")
                            Return Nothing
                        End If
                    End If
                Else
                    If Info > 5 Then

                        Return Nothing
                    End If
                End If
                tool.wait(100)
            End While
            Return Nothing
        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "_" & Environment.MachineName & "_Fehler bei Ermittlung der Lizenz_" & (ex.Message))
            Return Nothing
        End Try

    End Function

    Public Property LizenzString As String
        Get
            Return _LizenzString
        End Get
        Set(value As String)
            _LizenzString = value
        End Set
    End Property
    ''' <summary>
    ''' Set only by the constructor and read by LizenzSuchen.
    ''' </summary>
    Private Property LizenzenVomServer As List(Of String)

    Public Function VelbenorVersionsName() As String
        ' The version name is looked up by the prefix in CONST_Connector_Velbenor, so the matching
        ' entry must be exactly a known two-letter code.
        Return Me.ZweiteZeichenLizenzEinsetzen(LizenzSuchen(VelbenorProvider.CONST_Connector_Velbenor))
    End Function
    Public Function VelbenorVersionsNummer() As String
        Return helper.GetVersion()
    End Function

    ''' <summary>
    ''' A missing connector license shows a modal error box, writes two log lines and returns False.
    ''' Stopping the program is left to the caller.
    ''' </summary>
    Public Function ConnectorLizenzVorhanden() As Boolean
        If Me.ZweiteZeichenLizenzEinsetzen(LizenzSuchen(CONST_Connector)) = String.Empty Then
            MessageBox.Show("Lizenz oder Konfigurationsfehler! Programmabbruch.", "Laden des VelbenorProvider fehlgeschlagen.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            log.Logschreiben(Environment.UserName & "_" & Environment.MachineName & "_Lizenz oder Konfigurationsfehler! Programmabbruch.")
            log.Logschreiben(Environment.UserName & "_" & Environment.MachineName & "_" & "Fehler bei der Lizenzprüfung.")
            Return False
        Else
            Return True
        End If
    End Function
    Public Function ConnectorVersionName() As String
        Return Me.ZweiteZeichenLizenzEinsetzen(LizenzSuchen(CONST_Connector))
    End Function
    ''' <summary>
    ''' The first entry that starts with o wins, so the order of the server list matters when
    ''' several entries share a prefix. A Nothing list, an empty list or no match gives
    ''' String.Empty, which ZweiteZeichenLizenzEinsetzen maps to an empty name.
    ''' </summary>
    Private Function LizenzSuchen(ByVal o As String) As String
        Try
            If Not LizenzenVomServer Is Nothing Then
                If LizenzenVomServer.Count > 0 Then
                    For Each s As String In LizenzenVomServer
                        If s.StartsWith(o) Then
                            Return s
                        End If
                    Next
                End If
            End If
            Return String.Empty
        Catch ex As Exception
            log.Logschreiben(Environment.UserName & "_" & Environment.MachineName & "_" & Me.GetType().Name & "_Fehler bei der Ermittlung der Lizenz " & o & "_" & ex.Message)
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Only the first character is compared against the connector constants. An empty sLizenz makes
    ''' Substring throw, because there is no catch here.
    ''' </summary>
    Private Function NewTest(ByVal sLizenz As String) As Boolean
        Dim SecondChar As String = sLizenz.Substring(0, 1)
        Select Case SecondChar
            Case VelbenorProvider.CONST_Connector_Velbenor
                Return True
            Case VelbenorProvider.CONST_Connector_AbacusLlodyd
                Return True
            Case VelbenorProvider.CONST_Connector_AbacusGaldetra
                Return True
            Case VelbenorProvider.CONST_Connector_AbacusStock
                Return True
            Case VelbenorProvider.CONST_Connector_Abacus
                Return True
            Case CONST_Connector
                Return True
            Case VelbenorProvider.CONST_Connector_Allround
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' The trimmed value must equal a code as a whole, so " JH " gives "Version_JH" but "JHX" gives
    ''' String.Empty. An unknown code also gives String.Empty. Since the codes are distinct, at most
    ''' one branch matches.
    ''' </summary>
    Private Function ZweiteZeichenLizenzEinsetzen(ByVal sLizenz As String) As String
        Dim Versionsname As String = String.Empty
        sLizenz = sLizenz.Trim()
        If sLizenz = "IB" Then
            Versionsname = "Logo"
        End If
        If sLizenz = "IC" Then
            Versionsname = "FS"
        End If
        If sLizenz = "ID" Then
            Versionsname = "NavisionGN"
        End If
        If sLizenz = "IE" Then
            Versionsname = "Axapta"
        End If
        If sLizenz = "IF" Then
            Versionsname = "NavisionCD"
        End If
        If sLizenz = "IG" Then
            Versionsname = "Unirex"
        End If
        If sLizenz = "IH" Then
            Versionsname = "Tabellarisch"
        End If
        If sLizenz = "II" Then
            Versionsname = "Winway"
        End If
        If sLizenz = "IJ" Then
            Versionsname = "BMD"
        End If
        If sLizenz = "IK" Then
            Versionsname = "Dauphin"
        End If
        If sLizenz = "IL" Then
            Versionsname = "WinStar"
        End If
        If sLizenz = "IM" Then
            Versionsname = "Movex"
        End If
        If sLizenz = "IN" Then
            Versionsname = "ELO"
        End If
        If sLizenz = "IO" Then
            Versionsname = "Tbg"
        End If
        If sLizenz = "IP" Then
            Versionsname = "Infodesk"
        End If
        If sLizenz = "IQ" Then
            Versionsname = "Lodis"
        End If
        If sLizenz = "IR" Then
            Versionsname = "SAP"
        End If
        If sLizenz = "IS" Then
            Versionsname = "SapBasis"
        End If
        If sLizenz = "IT" Then
            Versionsname = "SapServiceneu"
        End If
        If sLizenz = "IU" Then
            Versionsname = "SapAlternative"
        End If
        If sLizenz = "IV" Then
            Versionsname = "Terrano"
        End If
        If sLizenz = "IW" Then
            Versionsname = "NavisionGNATime"
        End If
        If sLizenz = "IX" Then
            Versionsname = "AbacusTellanex"
        End If
        If sLizenz = "IY" Then
            Versionsname = "AbacusGaldetra"
        End If
        If sLizenz = "IZ" Then
            Versionsname = "AbacusStock"
        End If
        If sLizenz = "JA" Then
            Versionsname = "SapSoap"
        End If
        If sLizenz = "JB" Then
            Versionsname = "AMS"
        End If
        If sLizenz = "JC" Then
            Versionsname = "SapSmartForms"
        End If
        If sLizenz = "JD" Then
            Versionsname = "BMD_OS3xml"
        End If
        If sLizenz = "JE" Then
            Versionsname = "Anlagen"
        End If
        If sLizenz = "JF" Then
            Versionsname = "Eviu"
        End If
        If sLizenz = "JG" Then
            Versionsname = "Annabelle"
        End If
        If sLizenz = "JH" Then
            Versionsname = "Version_JH"
        End If
        If sLizenz = "JI" Then
            Versionsname = "Version_JI"
        End If
        If sLizenz = "JJ" Then
            Versionsname = "Version_JJ"
        End If
        If sLizenz = "JK" Then
            Versionsname = "Version_JK"
        End If
        If sLizenz = "JL" Then
            Versionsname = "Version_JL"
        End If
        If sLizenz = "JM" Then
            Versionsname = "Version_JM"
        End If
        Return Versionsname
    End Function
End Class

Public Class QueryResult
    Implements IQueryResult

    Private m_ResultColumn As New List(Of String)
    Private m_VisibleColumn As New List(Of String)
    Private _items As New List(Of ISearchResultItem)
    Private SpaltenTypArr As String()
    ''' <summary>
    ''' The caller's lists and array are stored as they are, replacing the field initializers. Later
    ''' changes the caller makes to them show through the properties.
    ''' </summary>
    Public Sub New(ByVal _ResultColumn As List(Of String), ByVal _VisibleColumn As List(Of String), ByVal _SpaltenTypArr As String())
        SpaltenTypArr = _SpaltenTypArr
        m_VisibleColumn = _VisibleColumn
        m_ResultColumn = _ResultColumn
    End Sub

    Public ReadOnly Property DefaultVisibleColumnNames() As System.Collections.Generic.IEnumerable(Of String) Implements Cobra.Common.DocumentManagement.IQueryResult.DefaultVisibleColumnNames
        Get
            Return m_VisibleColumn
        End Get
    End Property

    ''' <summary>
    ''' Each SpaltenTypArr entry has the form "name=code", and the first entry whose name matches
    ''' decides the type. For example, "Datum=2" makes GetColumnTyp("Datum") return DateTime. Code 1
    ''' gives Integer, and 0 or any other number gives String. An entry without "=" or with a
    ''' non-numeric code throws while the loop reaches it. A Nothing array throws at Length.
    ''' </summary>
    Public Function GetColumnTyp(ByVal columnName As String) As System.Type Implements Cobra.Common.DocumentManagement.IQueryResult.GetColumnTyp
        If SpaltenTypArr.Length > 0 Then
            For i As Integer = 0 To SpaltenTypArr.Length - 1
                Dim temp = SpaltenTypArr(i).Split("="c)
                Dim SpaltenName = temp(0)
                Dim TypInt = Integer.Parse(temp(1))
                If SpaltenName = columnName Then
                    Select Case TypInt
                        Case 1
                            Return GetType(Integer)
                        Case 0
                            Return GetType(String)
                        Case 2
                            Return GetType(DateTime)
                        Case Else
                            Return GetType(String)
                    End Select
                End If
            Next
        End If
        ' This runs only when no entry matched the column name.
        GC.Collect()
        Return GetType(String)

    End Function

    Public ReadOnly Property ResultColumnNames() As System.Collections.Generic.IEnumerable(Of String) Implements Cobra.Common.DocumentManagement.IQueryResult.ResultColumnNames
        Get
            Return m_ResultColumn
        End Get
    End Property

    ''' <summary>
    ''' The items start empty, and because the same list is returned each time, callers fill the
    ''' result by adding to it.
    ''' </summary>
    Public ReadOnly Property SearchResultItems() As IList(Of ISearchResultItem) Implements Cobra.Common.DocumentManagement.IQueryResult.SearchResultItems
        Get
            Return _items
        End Get
    End Property
End Class
