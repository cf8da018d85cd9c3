' Logs in the current Cobra user against the web server. The constructor sets the log path and
' builds the IniSettings and IniUser stores. cobraUsergueltig then makes up to three attempts,
' each checking three things: that the short name is in the IniUser list, that a password and
' server are stored, and that a DrataNo InxWorker accepts the credentials. After a failed check,
' when no server is configured, or when Shift was held at entry, a Useranmeldung dialog collects
' new credentials. Credentials are read and written through the InxUsername and InxPasswort
' properties, which hit the ini store on every access.
Imports Saraff.Twain
Imports System.Drawing.Imaging
Imports Cobra.Common.CobraMain
Imports Cobra.Db
Imports Cobra.Common
Imports DrataNo
Imports cobra.Base
Imports tools

Public Class Userkontrolle


    Private cls_bscsysinfo As ZalbefenSysinfo
    Private _newuser As String
    Private _newuserPasswort As String
    Private cls_initsetting As IniSettings
    Private _newUserShortname As String
    Private _userIni As IniUser

    Public Sub New(ZalbefenSysInfo As ZalbefenSysinfo, ini As IniSettings)

        Lizenztool.InitializeDLL("<PRODUCT-KEY>")
        cls_bscsysinfo = ZalbefenSysInfo

        ' The log path is fixed before the ini objects are built, and both objects receive the
        ' same path.
        log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
        cls_initsetting = New IniSettings(cls_bscsysinfo.IniInxSettings, ZalbefenSysInfo.SystemLogfad)
        _userIni = New IniUser(cls_bscsysinfo.InoxsionUserAnmeldeDatei, cls_bscsysinfo.SystemLogfad)


    End Sub
    ''' <summary>
    ''' Stored per UserShortname in IniUser. Get and Set call the same method, and the mode argument
    ''' selects reading or writing.
    ''' </summary>
    Public Property InxUsername As String
        Get
            Return _userIni.GetVelbenorUser(cls_bscsysinfo.UserShortname, IniEnum.eGetSetMode.GetMode, "")
        End Get
        Set(ByVal Value As String)
            _userIni.GetVelbenorUser(cls_bscsysinfo.UserShortname, IniEnum.eGetSetMode.SetMode, Value)
        End Set
    End Property
    Public Property InxPasswort As String
        Get
            Return _userIni.GetinxPasswort(cls_bscsysinfo.UserShortname, IniEnum.eGetSetMode.GetMode, "")
        End Get
        Set(ByVal Value As String)
            _userIni.GetinxPasswort(cls_bscsysinfo.UserShortname, IniEnum.eGetSetMode.SetMode, Value)
        End Set
    End Property
    ''' <summary>
    ''' The Shift state is sampled once at entry, so holding Shift at the start forces the
    ''' configuration dialog on every pass, even after a successful check.
    ''' </summary>
    Public Function cobraUsergueltig() As IniEnum.UserLogin

        'SHIFT-taste  pre
        Dim shiftGedrueckt As Boolean = ((Control.ModifierKeys And Keys.Shift) <> 0)

        ' Starting at a failure value guarantees the loop body runs at least once.
        Dim Login As IniEnum.UserLogin = IniEnum.UserLogin.AnmeldungFehlgeschlagen
        Dim sperre As Integer = 0
        While Login <> IniEnum.UserLogin.erfolgreich
            sperre = sperre + 1
            If userImWebServerVorhanden Then
                ' Both conditions are always evaluated. An empty password or an empty server leads
                ' to PAsswortNichtVorhanden.
                If InxPasswort <> String.Empty And cls_bscsysinfo.InoxsionWebServer <> "" Then
                    If UserAnmeldungPruefen() Then
                        Login = IniEnum.UserLogin.erfolgreich
                    Else
                        log.Logschreiben(System.Environment.UserName & "   " & System.Environment.MachineName & "   " & cls_bscsysinfo.InoxsionWebServer & "  " & cls_bscsysinfo.InoxsionWebServerPort & "  " & InxUsername)
                        log.Logschreiben(System.Environment.UserName & "   " & System.Environment.MachineName & "   " & "keine Anmeldung möglich,Internetverbindung trennen" & "   " & "todo message")
                        MessageBox.Show("Anmeldung nicht möglich vieleicht  " & cls_bscsysinfo.UserShortname & "  starte Cobra neu ", "Anmeldefehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Login = IniEnum.UserLogin.AnmeldungFehlgeschlagen
                    End If
                Else
                    MessageBox.Show("Inoxsion User " & cls_bscsysinfo.UserShortname & "  starte Cobra neu ", "Anmeldefehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    log.Logschreiben(System.Environment.UserName & "   " & System.Environment.MachineName & "   " & InxUsername & "   " & "kein Inoxsionpasswort vorhanden" & "   " & cls_bscsysinfo.UserShortname)
                    Login = IniEnum.UserLogin.PAsswortNichtVorhanden
                End If
            Else
                MessageBox.Show("COBRA User  " & InxUsername & " nicht vorhanden Benutzer " & cls_bscsysinfo.UserShortname & "  starte Cobra neu ", "Anmeldefehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                log.Logschreiben(System.Environment.UserName & "   " & System.Environment.MachineName & "   " & "User ist nicht in Cobra vorhanden" & "   " & InxUsername & "   " & cls_bscsysinfo.UserShortname)
                Login = IniEnum.UserLogin.UserNichtvorhanden
            End If
            'SHIFT-taste  post
            If Me.holeVelbenorWebServerEintrag Or shiftGedrueckt Then
                ' Shows the configuration dialog when no server is configured or Shift was held,
                ' then returns success if the newly entered credentials validate.
                zeigeNutzerkontrolle()
                If UserAnmeldungPruefen() Then Return IniEnum.UserLogin.erfolgreich
            Else
                ' Without configuration mode, only the three failure states open the login dialog.
                ' A success falls through, and the While condition ends the loop.
                If Login = IniEnum.UserLogin.PAsswortNichtVorhanden Or Login = IniEnum.UserLogin.UserNichtvorhanden Or Login = IniEnum.UserLogin.AnmeldungFehlgeschlagen Then
                    zeigeUserAnmeldung()
                    If UserAnmeldungPruefen() Then Return IniEnum.UserLogin.erfolgreich
                End If
            End If


            ' For example, after three failed passes sperre reaches 3, and the last status, such
            ' as UserNichtvorhanden, is returned.
            If sperre >= 3 Then
                Return Login
            End If
        End While

        Return Login
    End Function

    ''' <summary>
    ''' Returns True only for an empty server. Otherwise the function ends without a Return, which
    ''' in VB yields the default value False.
    ''' </summary>
    Private Function holeVelbenorWebServerEintrag() As Boolean
        If cls_bscsysinfo.InoxsionWebServer = String.Empty Then
            Return True
        End If
    End Function
    Private Sub zeigeNutzerkontrolle()

        ' In configuration mode the dialog is prefilled with name and password. Its results are
        ' applied only when both fields are non-empty. The server, port and USERCHANGED values are
        ' then copied, and the provider settings are written.
        Dim UserForm As New Useranmeldung(cls_bscsysinfo, cls_initsetting)
        With UserForm
            .Username = InxUsername
            .Passwort = InxPasswort
            .Configuration = True
            .ShowDialog()

            If .Username <> String.Empty And .Passwort <> String.Empty Then
                InxUsername = .Username
                InxPasswort = .Passwort
                cls_bscsysinfo.InoxsionWebServer = .evririoServer
                cls_bscsysinfo.InoxsionWebServerPort = .ServerPort
                cls_initsetting.USERCHANGED = cls_bscsysinfo.UserShortname
                cls_bscsysinfo.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.write)
            End If
            ' A form shown with ShowDialog is not disposed on close, so it is disposed here after
            ' its values have been read.
            .Dispose()

        End With

    End Sub
    Private Sub zeigeUserAnmeldung()

        ' This login-only variant leaves the password unprefilled and never changes the server,
        ' port or provider settings.
        Dim UserForm As New Useranmeldung(cls_bscsysinfo, cls_initsetting)
        With UserForm
            .Username = InxUsername
            .Configuration = False

            .ShowDialog()

            If .Username <> String.Empty And .Passwort <> String.Empty Then
                InxUsername = .Username
                InxPasswort = .Passwort
            End If
            .Dispose()

        End With

    End Sub
    Public Function UserAnmeldungPruefen() As Boolean
        Try
            ' A new worker is built on every call from the current server, port and stored
            ' credentials. Any exception, such as an unreachable server, is logged and yields
            ' False.
            Dim Inoxworker As New DrataNo.DrataNo.InxWorker(cls_bscsysinfo.InoxsionWebServer, cls_bscsysinfo.InoxsionWebServerPort, InxUsername, InxPasswort, cls_bscsysinfo.SystemLogfad, "UpdateDBByUser")
            Return Inoxworker.UserVorhanden(InxUsername, "")
        Catch ex As Exception
            log.Logschreiben(System.Environment.UserName & "   " & System.Environment.MachineName & "   " & Me.GetType.Name & "   " & ex.Message & "  " & cls_bscsysinfo.InoxsionWebServer & "   ")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' prüft, ob der angemeldete Nutzer in der Liste der Cobra-Kürzel vorhanden ist
    ''' </summary>
    Private Function userImWebServerVorhanden() As Boolean
        ' Looks up the current UserShortname in the short-name list held by IniUser.
        Dim _ls_UserCobralist As List(Of String) = _userIni.GetCobraKurzel

        ' Count is used as a Boolean, so a list that is Nothing or empty gives False.
        If _ls_UserCobralist IsNot Nothing AndAlso _ls_UserCobralist.Count Then
            For Each _user In _ls_UserCobralist
                If _user = cls_bscsysinfo.UserShortname Then Return True
            Next

            Return False

        End If
        Return False
    End Function
End Class
