Imports SelriRix

''' <summary>
''' The add-in loaded by the example host against the archive server replacement (jobs 1 to 5)
''' </summary>
Public Class HostTests

    <Fact>
    Public Sub Laden_meldet_an_und_die_Lizenz_wird_verweigert()
        Using archiv As New Archiv, ordner As New TestOrdner
            ' The archive replacement accepts this user and password; the wrong-password test
            ' below passes "falsch" instead.
            Dim host As New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "geheim")
            Dim ok As Boolean = True
            Dim addin As InxAddin = Nothing
            ' AddinLaden reports success through its ByRef flag, and Bedienen returns the captions
            ' of the windows shown while it loads, in order.
            Dim fenster = Dialoge.Bedienen(Sub() addin = host.AddinLaden(ok))

            ' Login without a dialog, then the two licence messages
            Assert.False(ok)
            ' Exactly two windows and no login dialog: the load failure message, then the licence
            ' message, because the licence server refuses every request.
            Assert.Equal({"Laden des VelbenorProvider fehlgeschlagen.", "Lizenzsystem"}, fenster)
            ' Datenpfad ends with a path separator, so the concatenation yields the System folder
            ' with a trailing separator, matching CobraServerSystempfad at the end.
            Dim system As String = host.Datenpfad & "System\"
            ' Loading creates the ini named after the host database and the Logging folder beneath
            ' System.
            Assert.True(File.Exists(system & "Beispiel.ini"))
            Assert.True(Directory.Exists(system & "Logging"))
            ' The update check got the version of the installed add-in
            Assert.Equal(New Version(1, 0, 0), AutoUpdaterDotNET.AutoUpdater.ManuellVersion)

            Assert.Equal("VelbenorProvider", addin.Name)
            Assert.NotEmpty(addin.Caption)
            ' Equal on the flags means the add-in declares exactly add, query and open; an extra
            ' or missing flag fails.
            Assert.Equal(Cobra.Common.DocumentManagement.DmsOption.CanAdd Or Cobra.Common.DocumentManagement.DmsOption.CanQuery Or Cobra.Common.DocumentManagement.DmsOption.CanOpen, addin.Supports)
            Assert.Single(addin.ToolbarItems)
            ' The context menu items are named "1", "2" and "3" in that order.
            Assert.Equal({"1", "2", "3"}, addin.GetContextMenu(Nothing).Select(Function(m) m.Name))
            ' Gated members answer nothing without a licence
            Assert.Null(addin.AddDocument("x", host.Dokumentfeld, Nothing))

            ' An installation that names its folder by InstallPath alone
            Using schluessel = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\CeWare\Office Manager")
                ' The old value is read before it is deleted, so InstallPath takes over the folder
                ' and Systeminfo must now find the system path through InstallPath alone.
                schluessel.SetValue("InstallPath", schluessel.GetValue("D_InstallPath"))
                schluessel.DeleteValue("D_InstallPath")
            End Using
            ' The path resolved after the registry change must equal the one used before it.
            Assert.Equal(system, host.Systeminfo().CobraServerSystempfad)
        End Using
    End Sub

    <Fact>
    Public Sub Falsches_Passwort_fragt_und_speichert_die_Eingabe_verschluesselt()
        Using archiv As New Archiv, ordner As New TestOrdner
            ' The host holds a wrong password, so the first login attempt fails and the login
            ' dialog appears.
            Dim host As New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "falsch")
            Dim ok As Boolean
            Dim vorgegeben As String = Nothing
            ' The second argument handles each window as it appears; anything other than the login
            ' dialog is closed.
            Dim fenster = Dialoge.Bedienen(Sub() host.AddinLaden(ok),
                Sub(f)
                    If TypeOf f Is Useranmeldung Then
                        ' The login-only mode shows the stored user; an empty password is refused first
                        vorgegeben = Dialoge.Element(Of TextBox)(f, "txtUsername").Text
                        Dialoge.Element(Of TextBox)(f, "txtUsername").Text = "archivar"
                        ' The click with an empty password is wrapped in its own Bedienen so
                        ' whatever it raises is handled there, and the login dialog must stay
                        ' visible afterwards.
                        Dialoge.Bedienen(Sub() Dialoge.Element(Of Button)(f, "btSpeichern").PerformClick())
                        Assert.True(f.Visible)
                        Dialoge.Element(Of TextBox)(f, "txtPasswort").Text = "geheim"
                        ' With the password filled in, the second click stores the login and lets
                        ' loading go on.
                        Dialoge.Element(Of Button)(f, "btSpeichern").PerformClick()
                    Else
                        f.Close()
                    End If
                End Sub)

            ' Order of windows: the login error, the login dialog, then the same load failure and
            ' licence messages as with a correct password.
            Assert.Equal({"Anmeldefehler", "Anmeldung", "Laden des VelbenorProvider fehlgeschlagen.", "Lizenzsystem"}, fenster)
            Assert.Equal("archivar", vorgegeben)
            Dim benutzerdatei As String = host.Datenpfad & "System\cinox_users.csv"
            ' The password is not stored as plain text in the user file.
            Assert.DoesNotContain("geheim", File.ReadAllText(benutzerdatei))
            ' Reading back through IniUser returns the plain password, so it is stored in a form
            ' IniUser can reverse.
            Assert.Equal("geheim", New IniUser(benutzerdatei, ordner.Datei("Logging")).GetinxPasswort(Beispiel.Host.Benutzerkuerzel, IniEnum.eGetSetMode.GetMode))
            ' A wrong password is refused by the server
            Dim info As ZalbefenSysinfo = host.Systeminfo()
            Dim kontrolle As New Userkontrolle(info, New IniSettings(info.IniInxSettings, info.SystemLogfad))
            ' The check asks the server; after InxPasswort is set to a wrong value the result
            ' flips to False, so the property's current value is what is checked.
            Assert.True(kontrolle.UserAnmeldungPruefen())
            kontrolle.InxPasswort = "falsch"
            Assert.False(kontrolle.UserAnmeldungPruefen())
        End Using
    End Sub

    <Fact>
    Public Sub Providereinstellungen_folgen_der_Ini_in_beide_Richtungen()
        Using archiv As New Archiv, ordner As New TestOrdner
            Dim host As New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "geheim")
            Dim addin As New InxAddin()
            addin.Settings = host.Einstellungen
            addin.cobraContext = host.Kontext
            Dim info As ZalbefenSysinfo = host.Systeminfo()

            ' The host's provider settings carry a CONFIG section with one value.
            host.Einstellungen.ProviderSettings = "[CONFIG]" & vbCrLf & "USERCHANGED=1"
            ' Reading copies the host's settings into the ini file, where the value then appears.
            Assert.True(info.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.read))
            Assert.Equal("1", tools.tool.INI_Read("CONFIG", "USERCHANGED", "", info.IniInxSettings))

            tools.tool.INI_Write("CONFIG", "USERCHANGED", "2", info.IniInxSettings)
            ' Writing goes the other way: the changed ini value ends up in the host's settings.
            Assert.True(info.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.write))
            Assert.Contains("USERCHANGED=2", host.Einstellungen.ProviderSettings)

            ' Settings without the CONFIG name remove the file; without the file, write keeps the settings
            host.Einstellungen.ProviderSettings = "[Common]"
            ' Settings without a CONFIG section make read return False and delete the ini file.
            Assert.False(info.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.read))
            Assert.False(File.Exists(info.IniInxSettings))
            ' With the file gone, write returns False and the host's settings stay as they were.
            Assert.False(info.ProviderSettingsLesenSchreiben(IniEnum.ConfigReadWrite.write))
            Assert.Equal("[Common]", host.Einstellungen.ProviderSettings)
        End Using
    End Sub

    <Fact>
    Public Sub Einstellungsfenster_und_Benutzer_speichern()
        Using archiv As New Archiv, ordner As New TestOrdner
            Dim host As New Beispiel.Host(ordner.Pfad, CStr(archiv.Port), "archivar", "geheim")
            ' IniUser works on the same user file the settings window writes, so each save can be
            ' checked directly.
            Dim benutzerdatei As New IniUser(host.Datenpfad & "System\cinox_users.csv", ordner.Datei("Logging"))
            ' Einstellungsfenster opens the settings window, runs the handler on it and returns
            ' the captions of the windows shown.
            Dim fenster = Dialoge.Einstellungsfenster(host,
                Sub(f)
                    Assert.Equal(5, Dialoge.Element(Of TabControl)(f, "TabControl1").TabPages.Count)
                    Assert.Equal("", Dialoge.Element(Of Label)(f, "lblVelbenorName").Text)
                    Assert.Equal("Versionsnummer aus der Lizenz", Dialoge.Element(Of Label)(f, "lblProvider").Text)
                    ' The version label is filled from the archive replacement's reply.
                    Assert.Equal("Version: ArchivServer 1.0", Dialoge.Element(Of Label)(f, "lblVelbenorVersions").Text)

                    ' Users tab: the host's users; picking one shows its stored login
                    Dim reiter = Dialoge.Element(Of TabControl)(f, "TabControl1")
                    reiter.SelectedTab = reiter.TabPages("TabUser")
                    Dim liste = Dialoge.Element(Of ListBox)(f, "LstBoxcobraUser")
                    ' The list holds the host's two users; each item ends with the user's short
                    ' code, which FindIndex matches by suffix.
                    Assert.Equal(2, liste.Items.Count)
                    liste.SelectedIndex = liste.Items.Cast(Of String)().ToList().FindIndex(Function(i) i.EndsWith("ABC"))
                    ' Selecting ABC shows that user's stored archive login.
                    Assert.Equal("archivar", Dialoge.Element(Of TextBox)(f, "txtInxUser").Text)

                    ' XYZ: a refused login is not stored, an accepted one is
                    liste.SelectedIndex = liste.Items.Cast(Of String)().ToList().FindIndex(Function(i) i.EndsWith("XYZ"))
                    Dialoge.Element(Of TextBox)(f, "txtInxUser").Text = "leser"
                    Dialoge.Element(Of TextBox)(f, "txtInxPasswort").Text = "falsch"
                    ' The server refuses this login, so exactly one message appears and nothing is
                    ' stored for XYZ.
                    Dim meldung = Dialoge.Bedienen(Sub() Dialoge.Element(Of Button)(f, "btBenutzerspeichern").PerformClick())
                    Assert.Equal({"Velbenor Zugangsdaten"}, meldung)
                    Assert.Equal("", benutzerdatei.GetVelbenorUser("XYZ", IniEnum.eGetSetMode.GetMode))
                    Dialoge.Element(Of TextBox)(f, "txtInxPasswort").Text = "lesen"
                    ' With the right password the click saves without a message, and both user and
                    ' password can be read back.
                    Dialoge.Element(Of Button)(f, "btBenutzerspeichern").PerformClick()
                    Assert.Equal("leser", benutzerdatei.GetVelbenorUser("XYZ", IniEnum.eGetSetMode.GetMode))
                    Assert.Equal("lesen", benutzerdatei.GetinxPasswort("XYZ", IniEnum.eGetSetMode.GetMode))
                    Dialoge.Element(Of Button)(f, "btSchliessen").PerformClick()
                End Sub)
            ' After the window closes, the licence message comes first, then a window whose
            ' caption starts with the add-in's name.
            Assert.Equal("Lizenzsystem", fenster(0))
            Assert.StartsWith("VelbenorProvider", fenster(1))
        End Using
    End Sub

End Class
