''' <summary>
''' Login dialog that collects a user name and password and, in configuration mode, also the web
''' server name and port. The caller sets Username, Passwort and Configuration before the form
''' loads. On load the fields are prefilled from the system info and those properties. Both buttons
''' and Enter in any text box go to BtnAn_Click, which validates the input, writes it back into the
''' properties and closes the form, so the caller reads the results after the dialog closes.
''' </summary>
Public Class Useranmeldung

    Private sysInfo As ZalbefenSysinfo
    Private iniSet As IniSettings
    Private cobraFunc As cobraFunctions
    Private un As Einstellungen
    Private config As SearchItemConf

    Private allTapPages As List(Of TabPage)


#Region "Propertys"

    Public Property Username As String
    Public Property Passwort As String
    Public Property evririoServer As String
    Public Property ServerPort As String
    ''' <summary>
    ''' Must be set before load: it decides whether the server tab stays visible and which fields
    ''' BtnAn_Click checks.
    ''' </summary>
    Public Property Configuration As Boolean


#End Region


    ''' <summary>
    ''' ZalbefenSysInfo must not be Nothing; it is read here and again on load.
    ''' </summary>
    Public Sub New(ZalbefenSysInfo As ZalbefenSysinfo, ini As IniSettings)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        tools.Lizenztool.InitializeDLL("alme_ms4G")
        Me.sysInfo = ZalbefenSysInfo
        ' The log path comes from the system info, so that object is already needed here, not only
        ' on load.
        tools.log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
        Me.iniSet = ini

    End Sub

    Private Sub Useranmeldung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CenterToParent()
        Me.Text = "Anmeldung"
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog

        Me.lblHinweis.Text = "Bitte melden Sie sich mit Ihre Benutzername und Passwort"
        Me.lblKonfig.Text = "Sie werden gleich automatisch angemeldet und somit können Sie gleich sofort starten."

        Me.txtServername.Text = Me.sysInfo.InoxsionWebServer
        Me.txtServerPort.Text = Me.sysInfo.InoxsionWebServerPort
        Me.txtUsername.Text = Me.Username
        Me.txtPasswort.Text = Me.Passwort

        ' In login-only mode the prefilled password is discarded so it must be typed again, while
        ' the user name stays prefilled.
        If Not Me.Configuration Then
            Me.TabControl1.TabPages.Remove(Me.TabPage2)
            Me.txtPasswort.Text = String.Empty
        End If

    End Sub

    Private Sub btSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSpeichern.Click

        Call BtnAn_Click()

    End Sub

    ''' <summary>
    ''' Stops at the first empty field, focuses it and leaves the dialog open; properties are
    ''' written only when every check passes. In configuration mode an empty password is accepted.
    ''' </summary>
    Private Sub BtnAn_Click()

        If Me.Configuration Then

            If Me.txtServername.Text = String.Empty Then
                MessageBox.Show("Bitte geben Sie einen Servernamen an.", "Information!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtServername.Focus()
                Exit Sub
            End If

            ' Only emptiness is checked, so any text, including OFF as the prompt suggests, is
            ' stored unchanged as a string.
            If Me.txtServerPort.Text = String.Empty Then
                MessageBox.Show("Bitte geben Sie einen Serverport an oder OFF.", "Information!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtServerPort.Focus()
                Exit Sub
            End If

            Me.Username = Me.txtUsername.Text
            Me.Passwort = Me.txtPasswort.Text
            Me.evririoServer = Me.txtServername.Text
            Me.ServerPort = Me.txtServerPort.Text
            Me.Close()
        Else
            If Me.txtPasswort.Text = String.Empty Then
                MessageBox.Show("Bitte geben Sie ein Passwort an.", "Passwort", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtPasswort.Focus()
                Exit Sub
            End If

            Me.Username = Me.txtUsername.Text
            Me.Passwort = Me.txtPasswort.Text
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Shared by all four text boxes, so Enter in any of them submits just like the buttons.
    ''' </summary>
    Private Sub txtPasswort_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPasswort.KeyDown, txtUsername.KeyDown, txtServername.KeyDown, txtServerPort.KeyDown
        If e.KeyCode = Keys.Enter Then
            BtnAn_Click()

        End If
    End Sub

    Private Sub btSpeichernConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSpeichernConfig.Click
        Call BtnAn_Click()
    End Sub

End Class
