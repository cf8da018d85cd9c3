' Runs a wizard that links one keyword field to an archive database, a document class, an
' identifier field and a set of keyword-to-field mappings, and stores the result through the ini
' settings object. The constructor keeps the raw parameter, and the form's Load splits it into the
' field's dotted name and a mode, then derives the ini section name from them. Each combo box
' change loads the next step's choices: the archive fills the document classes, the class fills
' the identifiers, and the identifier builds the mapping grid. In mode "editdokclass" each step
' preselects its stored value and the grid restores saved mappings, and Finish writes every value
' back under the same section name.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports tools
Imports GNWizardFrameWork
Imports Formatting
Public Class frmWizDokKlass
    ''' <summary>
    ''' Ini section name built in Form_Ladevorgang as formatted class, a backslash, then formatted
    ''' field. Every GetSetDokfeld, GetSchlagwoerter and SetSchlagwoerter call in this form uses it
    ''' as its key.
    ''' </summary>
    Private IdentifierName As String
    ''' <summary>
    ''' Dotted "class.field" name taken from the first part of the constructor parameter. It is
    ''' shown in the labels and the save message, and split again when saving.
    ''' </summary>
    Private dokname As String
    ''' <summary>
    ''' Holds the whole constructor parameter until Form_Ladevorgang runs, then only the part after
    ''' the separator. The edit checks compare that part with "editdokclass".
    ''' </summary>
    Private DokKey As String
    Private boeIdenitfierWaehlenClicked As Boolean
    Private boeCancelClicked As Boolean = False
    ''' <summary>
    ''' Font family and size shared by all four step labels in DokKlasseSetzen.
    ''' </summary>
    Private Captionfont As String = "Tahoma"
    Private Captiontextsize As Integer = 8
    Private iHelper As velbenorHelper
    Private SysInfo As ZalbefenSysinfo
    Private cobraFunctions As cobraFunctions
    Private iniMain As IniSettings
#Region "Initialize"
    ''' <summary>
    ''' Parameter must hold the field's dotted name and a mode, joined by the first character of
    ''' SysInfo.Separator. Form_Ladevorgang indexes both parts, and both sides of the dot in the
    ''' name.
    ''' </summary>
    Public Sub New(ByVal Parameter As String, ByVal iniMain As IniSettings, ByVal ZalbefenSysInfo As ZalbefenSysinfo)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Initialises the licensing library before the helper objects below are created.
        Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.SysInfo = ZalbefenSysInfo
        Me.DokKey = Parameter
        ' Points the shared log at the system log path, so the later log.Logschreiben calls in
        ' CobracmbBefuellen write there.
        log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
        ' Both helpers get the same system info and ini settings. iHelper supplies archives,
        ' classes and keyword lists, and cobraFunctions supplies the field names offered in the
        ' grid.
        Me.iHelper = New velbenorHelper(ZalbefenSysInfo, iniMain)
        Me.cobraFunctions = New cobraFunctions(ZalbefenSysInfo, iniMain)
        Me.iniMain = iniMain

    End Sub

#End Region
#Region "EventHandler"

    ''' <summary>
    ''' Turns the raw parameter into dokname, IdentifierName and the mode. This has to happen before
    ''' LeseArchiveDBs runs in Shown, which already reads stored values by IdentifierName in edit
    ''' mode.
    ''' </summary>
    Private Sub Form_Ladevorgang(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ProjectResources.AppResources.Logo()
        CenterToParent()
        'Die Platzhalter int komplett und double für Bezeichnung des ausgewählten Dokuments (Int) und Felds (Double)
        Dim FeldArray() As String
        Dim DokArray() As String
        ' Only the first character of Separator is used for the split. For example, with separator
        ' ";" the parameter "X.Y;editdokclass" gives dokname "X.Y" and leaves DokKey as
        ' "editdokclass".
        DokArray = Me.DokKey.Split(CChar(Me.SysInfo.Separator))
        Me.dokname = DokArray(0).ToString

        FeldArray = Me.dokname.Split("."c)
        ' The class part alone is passed to FormatKeywordClass, while both parts go to
        ' FormatKeywordField. The two results are joined with a backslash to form the ini section
        ' name.
        Me.IdentifierName = TextFormatter.FormatKeywordClass(FeldArray(0)) + "\" + TextFormatter.FormatKeywordField(FeldArray(0), FeldArray(1))
        Me.DokKey = DokArray(1).ToString
    End Sub

    ''' <summary>
    ''' Runs after the form is visible. It fills the archive list first, and in edit mode that can
    ''' start the chain of selections. Then it sets the labels again so they show the chosen
    ''' archive.
    ''' </summary>
    Private Sub frmWizDokKlass_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.LeseArchiveDBs()
        Me.DokKlasseSetzen()
    End Sub

#Region "Wizard"
#Region "Event-Handler"

    ''' <summary>
    ''' Prepares the welcome page, where Previous and Finish are hidden, and sets the captions and
    ''' label texts. The labels are rewritten on every page change, because they include the current
    ''' combo selections.
    ''' </summary>
    Private Sub WizardDokKlasse_Load(sender As Object, e As EventArgs) Handles WizardDokKlasse.Load
        Me.Cursor = Cursors.WaitCursor
        WizPageWillkommen.HasNextButton = True
        WizPageWillkommen.HasPreviousButton = False
        WizPageWillkommen.HasCancelButton = True
        WizPageWillkommen.HasFinishButton = False
        WizInhalte_setzen()
        DokKlasseSetzen()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Überprüfen, welche Seite sich im Wizard öffnet. Auf der jeweiligen Seite werden die Schaltflächen gesetzt
    ''' und bei fehlender Auswahl die passende Grafik eingefügt. Zusätzlich werden die Überschrift und Titel der Seite angepasst.
    ''' </summary>
    ''' <param name="Page">Die aktuelle Page des Wizards</param>
    Private Sub OnMoveNext(ByVal Page As WizardPage) Handles WizardDokKlasse.OnMoveNext
        ' Captions and labels are refreshed before the buttons are adjusted, so the next page's
        ' text includes the archive and class chosen so far.
        WizInhalte_setzen()
        DokKlasseSetzen()
        If Page Is WizPageDBWaehlen Then
            WizPageDBWaehlen.HasNextButton = True
            WizPageDBWaehlen.HasPreviousButton = True
            WizPageDBWaehlen.HasCancelButton = True
            WizPageDBWaehlen.HasFinishButton = False
            'Abfrage zum setzen der Error pics
            If Me.cmbArchiveDb.Text = "" Then
                WizPageDBWaehlen.HasNextButton = False
                ' Marker position is 2 pixels below the combo's top and 2 pixels past its right
                ' edge. For a combo at X 100, Y 40 with width 200, the image goes to X 302, Y 42.
                setPic(PicArchivDb, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.cmbArchiveDb.Location.Y + 2, Me.cmbArchiveDb.Location.X + Me.cmbArchiveDb.Size.Width + 2)
            End If
        End If
        If Page Is WizPageDokKlasseWaehlen Then
            WizPageDokKlasseWaehlen.HasFinishButton = False
            WizPageDokKlasseWaehlen.HasNextButton = True
            WizPageDokKlasseWaehlen.HasPreviousButton = True
            WizPageDokKlasseWaehlen.HasCancelButton = True
            If Me.cmbDokumentenklasse.Text = "" Then
                setPic(PicDokKlasse, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.cmbDokumentenklasse.Location.Y + 2, Me.cmbDokumentenklasse.Location.X + Me.cmbDokumentenklasse.Size.Width + 2)
                WizPageDokKlasseWaehlen.HasNextButton = False
            End If
        End If
        If Page Is WizPageIdentifierWaehlen Then
            WizPageIdentifierWaehlen.HasFinishButton = False
            WizPageIdentifierWaehlen.HasNextButton = True
            WizPageIdentifierWaehlen.HasPreviousButton = True
            WizPageIdentifierWaehlen.HasCancelButton = True
            If Me.cmbIdentifierWaehlen.Text = "" Then
                setPic(PicIdentifier, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.cmbIdentifierWaehlen.Location.Y + 2, Me.cmbIdentifierWaehlen.Location.X + Me.cmbIdentifierWaehlen.Size.Width + 2)
                WizPageIdentifierWaehlen.HasNextButton = False
            End If
        End If

        ' Last page, so only Finish, Previous and Cancel are offered. Finish runs ConfigFertig,
        ' which saves the configuration.
        If Page Is WizPageSchlagwoerterZuordnen Then
            WizPageSchlagwoerterZuordnen.HasFinishButton = True
            WizPageSchlagwoerterZuordnen.HasNextButton = False
            WizPageSchlagwoerterZuordnen.HasPreviousButton = True
            WizPageSchlagwoerterZuordnen.HasCancelButton = True
        End If
        WizInhalte_setzen()

    End Sub

    ''' <summary>
    ''' Enthält die Text-Daten für die einzelnen Seiten des Wizards
    ''' </summary>
    Private Sub WizInhalte_setzen()

        WizPageWillkommen.HeaderCaption = "Willkommen"
        WizPageWillkommen.SubHeaderCaption = vbCrLf & "Der nachfolgende Dialog bietet Sie an, Schlagwörter für die eingescannten Dokumente zu vergeben."
        WizPageDBWaehlen.HeaderCaption = "Archiv-Datenbank auswählen"
        WizPageDBWaehlen.SubHeaderCaption = "Sie können auf der rechten Seite aus den Velbenor verfügbaren Archiv-Datenbanken auswählen." & vbCrLf & "Zur weiteren Bearbeitung drücken Sie bitte auf Weiter."
        WizPageIdentifierWaehlen.HeaderCaption = "Identifier auswählen"
        WizPageIdentifierWaehlen.SubHeaderCaption = "Sie können nach Auswahl einer Archiv-Datenbank auf der rechten Seite einen der verfügbaren Identifier auswählen." & vbCrLf & "Zur weiteren Bearbeitung drücken Sie bitte auf Weiter."
        WizPageDokKlasseWaehlen.HeaderCaption = "Dokumentenklasse auswählen"
        WizPageDokKlasseWaehlen.SubHeaderCaption = "Sie können nach Auswahl einer Archiv-Datenbank auf der rechten Seite eine der verfügbaren Dokumentenklassen auswählen." & vbCrLf & "Zur weiteren Bearbeitung drücken Sie bitte auf Weiter."
        WizPageSchlagwoerterZuordnen.HeaderCaption = "Mit Schlagwörtern versehen"
        WizPageSchlagwoerterZuordnen.SubHeaderCaption = "Ordnen Sie nun die vorhandenen Schlagwörter passend zur gewählten Dokumentenklasse zu."


    End Sub
    ''' <summary>
    ''' Macht die gegebenen Textbausteine von der eingestellten Dokumentenklasse abhängig
    ''' </summary>
    Private Sub DokKlasseSetzen()
        ' Each label is rebuilt from dokname and the current combo texts, with the shared caption
        ' font. Before a selection exists, the combo texts are empty and the sentences still read,
        ' only with blanks.
        With Me.lblArchibDbWaehlen
            .Text = String.Concat("Wählen Sie hier bitte eine Archiv-Datenbank aus, deren ", dokname, " für das Schlagwort '", dokname, "' angezeigt werden soll.")
            .Font = New Font(Captionfont, Captiontextsize, FontStyle.Regular)
        End With
        With Me.lblDokuKlassseWaehlen
            .Text = String.Concat("Wählen Sie nun die gewünschte Dokumentenklasse der Datenbank ", Me.cmbArchiveDb.Text, " für das Schlagwort '", dokname, "' aus.")
            .Font = New Font(Captionfont, Captiontextsize, FontStyle.Regular)
        End With
        With Me.lblDokumentSchlagwort
            .Text = String.Concat("Weisen Sie nun den Feldern der Schlagwörter die entsprechenden Felder des Dokuments ", Me.cmbArchiveDb.Text, ".", cmbDokumentenklasse.Text, " ")
            .Font = New Font(Captionfont, Captiontextsize, FontStyle.Regular)
        End With
        With lblIdentifierHinweis
            .Text = "Wählen Sie nun den vom System verwendeten Identifier aus."
            .Font = New Font(Captionfont, Captiontextsize, FontStyle.Regular)
        End With

    End Sub
#End Region

#Region "Nachrichten-Fenster"

    ''' <summary>
    ''' MessageBox-'ComboBox'-Füller; Gibt das Response-Label als list aus, die die in der .ini gefunden Dokumentenklassen enthält.
    ''' </summary>
    Private Sub DokIdentifierLesen()
        ' Gets the keywords of the chosen archive and class. The same call in CobracmbBefuellen
        ' fills the grid rows, minus the identifier chosen here.
        Dim DokIdentifierliste As New List(Of String)
        DokIdentifierliste = iHelper.GetKeywordListOnly(Me.cmbArchiveDb.Text, Me.cmbDokumentenklasse.Text)
        ' Old items are cleared first, so changing the class never mixes identifiers from two
        ' classes. A Nothing result leaves the list empty.
        Me.cmbIdentifierWaehlen.Items.Clear()
        If Not DokIdentifierliste Is Nothing Then
            For i As Integer = 0 To DokIdentifierliste.Count - 1
                With Me.cmbIdentifierWaehlen
                    .Items.Insert(i, DokIdentifierliste(i))
                    ' Setting Sorted keeps the list alphabetical. DropDownList restricts the user
                    ' to listed entries, so the text can only be one of them or empty.
                    .Sorted = True
                    .DropDownStyle = ComboBoxStyle.DropDownList
                End With
            Next
        End If
        ' In edit mode the stored identifier is put into the Text property. When it matches an
        ' item this selects it, and SelectedIndexChanged then runs CobracmbBefuellen.
        If Me.DokKey = "editdokclass" Then
            cmbIdentifierWaehlen.Text = iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.IDENTIFIERFELD, IniEnum.eGetSetMode.GetMode, "")
            Me.WizPageIdentifierWaehlen.HasNextButton = True
        End If
    End Sub


    ''' <summary>
    ''' MessageBox-'ComboBox'-Füller; Gibt das Response-Label als list aus, die die in der .ini gefunden Archive enthält.
    ''' </summary>
    Private Sub LeseArchiveDBs()
        Dim archivliste As New List(Of String)
        ' Archives come from the helper. Both Nothing and an empty list end the wizard, because
        ' every later step depends on an archive.
        archivliste = iHelper.GetArchives
        Me.cmbArchiveDb.Items.Clear()
        If Not archivliste Is Nothing AndAlso archivliste.Count > 0 Then
            For i As Integer = 0 To archivliste.Count - 1
                With Me.cmbArchiveDb
                    .Items.Insert(i, archivliste(i))
                    .Sorted = True
                    .DropDownStyle = ComboBoxStyle.DropDownList
                End With
            Next
            If Me.DokKey = "editdokclass" Then
                ' Preselecting the stored archive raises SelectedIndexChanged when it matches an
                ' item. That loads the document classes, which in edit mode preselect their own
                ' stored value in turn.
                cmbArchiveDb.Text = iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.ARCHIVDB, IniEnum.eGetSetMode.GetMode, "")
                Me.WizPageDBWaehlen.HasNextButton = True
            End If
        Else
            MessageBox.Show("Fehler, anscheinend wurde keine Archivdatenbank gefunden. Versuchen Sie die Einstellungen manuell anzupassen oder kontaktieren Sie Ihren mellarex Ansprechpartner." + vbNewLine + "Zum Abruch drücken Sie OK", "Archive Laden -> " + Me.GetType.Name + ":", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Closing here ends the dialog before any step can be used, right after the error
            ' message.
            Me.Close() 'Schließe den Dialog wenn keine Archive geliefert zu werden (Cobra ist deaktiviert oder Velbenor!)
        End If
    End Sub

    Private Sub LeseDokumnentenklassen()
        Dim Dokklassenliste As New List(Of String)
        Dim Dokklassen As String = String.Empty
        ' Classes are read for the archive currently in cmbArchiveDb. The class list is cleared
        ' each time, so switching archives replaces the choices completely.
        Dokklassenliste = iHelper.GetDokumentenKlassen(Me.cmbArchiveDb.Text)
        Me.cmbDokumentenklasse.Items.Clear()
        If Not Dokklassenliste Is Nothing AndAlso Dokklassenliste.Count > 0 Then
            For i As Integer = 0 To Dokklassenliste.Count - 1
                ' An entry equal to the current identifier text is not offered as a document
                ' class; the others are added after it.
                If Dokklassenliste(i) <> Me.cmbIdentifierWaehlen.Text Then
                    With Me.cmbDokumentenklasse
                        .Items.Add(Dokklassenliste(i))
                        .Sorted = True
                        .DropDownStyle = ComboBoxStyle.DropDownList
                    End With
                End If

            Next
        End If

        ' In edit mode the stored class is selected. That raises SelectedIndexChanged when it
        ' matches an item, which loads the identifiers via DokIdentifierLesen.
        If Me.DokKey = "editdokclass" Then
            cmbDokumentenklasse.Text = iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.DOKUMENTKLASSE, IniEnum.eGetSetMode.GetMode, "")
            Me.WizPageDokKlasseWaehlen.HasNextButton = True
        End If
    End Sub

#End Region

#Region "Buttons"

    ''' <summary>
    ''' Generischer Cancel Button, falls auf diesen geklickt wurde, wird eine Messagebox ausgelöst.
    ''' Bei Bestätigung der Msgbox wird der Dialog geschlossen. Bei Ablehnung wird die Messagebox geschlossen um eine 
    ''' eventuelle Veränderung an einem der Feldende prüfen zu können.
    ''' </summary>
    Private Sub Cancel() Handles WizardDokKlasse.CancelClick
        ' Set before the question is asked, so it stays True even if the user goes back to the
        ' wizard.
        boeCancelClicked = True
        Dim DialogAntwort As DialogResult = MessageBox.Show("Wollen Sie die Konfiguration abbrechen? " & vbNewLine & " Nicht gespeicherte Daten gehen verloren!", "Bestätigung", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        ' Only OK closes the form. Cancel leaves the wizard on its current page with all
        ' selections intact.
        If DialogAntwort = Windows.Forms.DialogResult.OK Then
            Me.Close()
        End If
    End Sub

    Private Sub frmWizDokKlass_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        Me.Close()
    End Sub

#End Region

#Region "Finish"
    ''' <summary>
    ''' Beendet die Konfiguration und schließt den Dialog.
    ''' 
    ''' </summary>
    Private Sub ConfigFertig() Handles WizardDokKlasse.FinishClick
        ' Saving happens before the confirmation message and the close. Nothing in this method
        ' checks for empty selections, because the Next buttons on earlier pages are disabled
        ' until each combo has a value.
        KonfigSpeichern()
        Me.boeCancelClicked = True
        MessageBox.Show("Die Konfiguration für " & Me.dokname & " wurde erfolgreich gespeichert.", "Speichern")
        Me.Close()
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Writes all values under IdentifierName: the timestamp, archive, class, status
    ''' "konfiguriert", identifier and caption. Then it writes the names derived from dokname, and
    ''' finally the keyword mapping list.
    ''' </summary>
    Private Sub KonfigSpeichern()
        Me.iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.LASTCHANGE, IniEnum.eGetSetMode.SetMode, tool.Zeitstring(tool.eZeit.DatumUhrzeit))
        Me.iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.ARCHIVDB, IniEnum.eGetSetMode.SetMode, Me.cmbArchiveDb.Text)
        Me.iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.DOKUMENTKLASSE, IniEnum.eGetSetMode.SetMode, Me.cmbDokumentenklasse.Text)
        Me.iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.CONFIGSTATUS, IniEnum.eGetSetMode.SetMode, "konfiguriert")
        Me.iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.IDENTIFIERFELD, IniEnum.eGetSetMode.SetMode, Me.cmbIdentifierWaehlen.Text)
        Me.iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.FIELDFULLCAPTION, IniEnum.eGetSetMode.SetMode, Me.dokname)


        Dim Identifier() As String
        Dim identNuller() As String
        ' dokname is expected to be "class.field". For "X.Y", FIELDFULLNAME receives
        ' FormatKeywordField("X","Y"), while TABLEFULLNAME and FIELDFULLREALNAME both receive
        ' FormatKeywordClass("X").
        Identifier = Me.dokname.Split("."c)

        identNuller = Me.IdentifierName.Split("."c)
        Me.iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.FIELDFULLNAME, IniEnum.eGetSetMode.SetMode, TextFormatter.FormatKeywordField(Identifier(0), Identifier(1)))
        Me.iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.TABLEFULLNAME, IniEnum.eGetSetMode.SetMode, TextFormatter.FormatKeywordClass(Identifier(0)))
        Me.iniMain.GetSetDokfeld(Me.IdentifierName, IniEnum.DocKey.FIELDFULLREALNAME, IniEnum.eGetSetMode.SetMode, TextFormatter.FormatKeywordClass(Identifier(0)))
        'Klapparray für cobraFeldname und velbenorFeldname
        Dim Schlagwortliste As New List(Of String)
        Dim counter As Integer = 0
        Dim SchlagWortsplit() As String
        ' Each grid row yields at most one entry, made from the keyword in column 0 and the field
        ' chosen in column 1.
        For i As Integer = 0 To Me.GridViewSchlagwoerter.RowCount - 1
            Dim cobraFeldname As String = Me.GridViewSchlagwoerter.Rows(i).Cells(0).Value
            Dim velbenorFeldname As String = Me.GridViewSchlagwoerter.Rows(i).Cells(1).Value

            ' Rows without a chosen field are skipped. In Visual Basic a cell value of Nothing
            ' also compares equal to String.Empty, so untouched rows are skipped too.
            If velbenorFeldname <> String.Empty Then
                counter = counter + 1
                ' A field name starting with KeywordPrefix is stored as is. Any other name is
                ' split at the dot and reformatted to "Class.Field", so this branch needs a dot in
                ' the name.
                If Not velbenorFeldname.StartsWith(SysInfo.KeywordPrefix) Then
                    SchlagWortsplit = velbenorFeldname.Split(CChar("."))
                    ' The entry has the form keyword, Separator, field. CobracmbBefuellen splits
                    ' it back apart at the first character of Separator when restoring.
                    Schlagwortliste.Add(cobraFeldname + SysInfo.Separator + TextFormatter.FormatKeywordClass(SchlagWortsplit(0)) + "." + TextFormatter.FormatKeywordField(SchlagWortsplit(0), SchlagWortsplit(1)))
                Else
                    Schlagwortliste.Add(cobraFeldname + SysInfo.Separator + velbenorFeldname)
                End If


            End If
        Next
        ' The whole list is passed in one call for this section. Rows with no chosen field are not
        ' included.
        Me.iniMain.SetSchlagwoerter(Schlagwortliste, Me.IdentifierName)
    End Sub

#Region "ComboBoxen"
    ''' <summary>
    ''' Eventhandler der der ComboBox 'cmbArchiveDB'. Wenn Änderung stattgefunden hat wird ein entsprechendes Feedback als playImage in die Picturebox 'PicArchivDB' gegeben.
    ''' </summary>
    Private Sub Cmb_Ablagedb_indexchangeend(ByVal sender As Object, ByVal e As EventArgs) Handles cmbArchiveDb.SelectedIndexChanged
        ' An empty archive disables Next and shows the marker image. A chosen archive enables
        ' Next, shows the confirmation image and reloads the document classes.
        Me.Cursor = Cursors.WaitCursor
        If Me.cmbArchiveDb.Text = "" Then
            setPic(PicArchivDb, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.cmbArchiveDb.Location.Y + 2, Me.cmbArchiveDb.Location.X + Me.cmbArchiveDb.Size.Width + 2)
            Me.WizPageDBWaehlen.HasNextButton = False
        Else
            Me.WizPageDBWaehlen.HasNextButton = True
            setPic(PicArchivDb, ProjectResources.AppResources.Logo_Provider(), Me.cmbArchiveDb.Location.Y + 2, Me.cmbArchiveDb.Location.X + Me.cmbArchiveDb.Size.Width + 2)
            LeseDokumnentenklassen()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A chosen class enables Next and refreshes the identifier list. That list is cleared and
    ''' rebuilt, so any earlier identifier selection is dropped.
    ''' </summary>
    Private Sub Cmb_DokumentenKlasse_indexchangeend(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDokumentenklasse.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        If Me.cmbDokumentenklasse.Text = "" Then
            Me.WizPageDokKlasseWaehlen.HasNextButton = False
            setPic(PicDokKlasse, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.cmbDokumentenklasse.Location.Y + 2, Me.cmbDokumentenklasse.Location.X + Me.cmbDokumentenklasse.Size.Width + 2)
        Else
            Me.WizPageDokKlasseWaehlen.HasNextButton = True
            setPic(PicDokKlasse, ProjectResources.AppResources.Logo_Provider(), Me.cmbDokumentenklasse.Location.Y + 2, Me.cmbDokumentenklasse.Location.X + Me.cmbDokumentenklasse.Size.Width + 2)
            DokIdentifierLesen()
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' A chosen identifier rebuilds the mapping grid from scratch. Every mapping made in the grid
    ''' is lost when the identifier changes.
    ''' </summary>
    Private Sub Cmb_Identifier_indexchangeend(ByVal sender As Object, ByVal e As EventArgs) Handles cmbIdentifierWaehlen.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        If Me.cmbIdentifierWaehlen.Text = "" Then
            Me.WizPageIdentifierWaehlen.HasNextButton = False
            setPic(PicIdentifier, ProjectResources.AppResources.Logo_Neuen_Gruppen_Namen_Eingeben(), Me.cmbIdentifierWaehlen.Location.Y + 2, Me.cmbIdentifierWaehlen.Location.X + Me.cmbIdentifierWaehlen.Size.Width + 2)
        Else
            Me.WizPageIdentifierWaehlen.HasNextButton = True
            setPic(PicIdentifier, ProjectResources.AppResources.Logo_Provider(), Me.cmbIdentifierWaehlen.Location.Y + 2, Me.cmbIdentifierWaehlen.Location.X + Me.cmbIdentifierWaehlen.Size.Width + 2)
            CobracmbBefuellen()
        End If
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "DataGridView"

    ''' <summary>
    ''' Die Cobra Feldnamen werden in eine Liste geladen und als Combobox Items über CobraCellCombobox in die zweite
    ''' Spalte der DataGridView gesetzt.
    ''' </summary>
    Private Sub CobracmbBefuellen()

        ' Grid rows are the keywords of the chosen archive and class, without the chosen
        ' identifier. The identifier is kept separately and must not also be mapped as a keyword.
        Dim uncutliste As New List(Of String)
        uncutliste = iHelper.GetKeywordListOnly(Me.cmbArchiveDb.Text, Me.cmbDokumentenklasse.Text)
        uncutliste = uncutliste.Where(Function(s) s <> Me.cmbIdentifierWaehlen.Text).ToList
        Dim CobraCellCombobox As New DataGridViewComboBoxColumn
        Dim ArchivUndDokumentenklasse As String = Me.dokname
        '---Neue Combo---Hier
        Try
            ' The field names offered in column 1 are read for dokname. They are split into names
            ' without KeywordPrefix and names with it, and both groups are sorted.
            Dim cobraFeldnamenListe As List(Of String) = cobraFunctions.CobraSchlagWoerterlesen(ArchivUndDokumentenklasse)
            Dim cobraQuellFeldnamenliste As New List(Of String)
            Dim cobraQuellFeldnamenDokIdenListe As New List(Of String)
            For Each feldname As String In cobraFeldnamenListe
                'Sortierung der Combo
                If Not feldname.StartsWith(SysInfo.KeywordPrefix) Then
                    cobraQuellFeldnamenliste.Add(feldname)
                Else
                    cobraQuellFeldnamenDokIdenListe.Add(feldname)
                End If
            Next
            cobraQuellFeldnamenDokIdenListe.Sort()
            cobraQuellFeldnamenliste.Sort()

            'Combo füllen
            With CobraCellCombobox
                ' The empty first item lets a row be left unmapped, and KonfigSpeichern skips such
                ' rows.
                .Items.Add("")
                .Items.AddRange(cobraQuellFeldnamenliste.ToArray)
                .Sorted = True
                .Items.AddRange(cobraQuellFeldnamenDokIdenListe.ToArray)
                .MaxDropDownItems = 4
                .ToolTipText = "Nun können Sie die Schlagwörter den einzelnen Feldern der Datenbank zu ordnen. Mit einem Mausklick auf die rechte Seite der Combobox klappen die möglichen Zuordnungen aus."
                .HeaderText = "Feldname"
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
            End With
            ' The grid's rows and columns are removed first, so calling this again after a new
            ' identifier choice starts from a blank grid.
            With Me.GridViewSchlagwoerter
                .ClearSelection()
                .Rows.Clear()
                .Columns.Clear()
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .Columns.Add("Schlagwort", "Schlagwort")
                .Columns.Add("Feldname", "Feldname")
                ' The text column added as "Feldname" is removed, and the combo column is inserted
                ' at position 1. The grid ends with a text column 0 for keywords and a combo
                ' column 1 for field names.
                .Columns.Remove("Feldname")
                .Columns.Insert(1, CobraCellCombobox)
                .BackgroundColor = Color.White
                ' Both columns share the grid width minus 60 pixels. For example, a grid 460
                ' pixels wide gives each column 200.
                .Columns(0).Width = (.Width - 60) / 2
                .Columns(1).Width = (.Width - 60) / 2
                ' Adds one empty row per keyword, and the loop below writes the keyword into
                ' column 0 of each row. An empty keyword list leaves the grid without rows.
                .Rows.Add(uncutliste.Count)
                .DataSource = Nothing
            End With

            If uncutliste.Count > 0 Then
                For i = 0 To uncutliste.Count - 1
                    Me.GridViewSchlagwoerter.Rows(i).Cells(0).Value = uncutliste(i).ToString
                Next
            End If
            'Altwerte aus Iniwerten übernehmen
            If Me.DokKey.ToLower = "editdokclass" Then
                Dim readSchlagwoerter As List(Of String)
                readSchlagwoerter = iniMain.GetSchlagwoerter(Me.IdentifierName)
                For Each str As String In readSchlagwoerter
                    Dim valuestr As String = String.Empty
                    Dim splitstr() As String

                    ' An entry without the separator is skipped, so the remaining rows are still
                    ' restored. This split uses only the first character of Separator, while the
                    ' save joins with the full string.
                    splitstr = str.Split(CChar(Me.SysInfo.Separator))
                    If splitstr.Length < 2 Then Continue For
                    ' Values without KeywordPrefix are reformatted as "Class.Field", in the same
                    ' way KonfigSpeichern does before saving. This branch needs a dot in the
                    ' stored value.
                    If (Not splitstr(1).StartsWith(Me.SysInfo.KeywordPrefix)) Then
                        Dim partialstr() As String = splitstr(1).Split("."c)
                        valuestr = TextFormatter.FormatKeywordClass(partialstr(0)) + "." + TextFormatter.FormatKeywordField(partialstr(0), partialstr(1))
                    Else
                        valuestr = splitstr(1)
                    End If
                    For i As Integer = 0 To Me.GridViewSchlagwoerter.RowCount - 1
                        'Der Ini um die Bezeichnung erweitert.
                        If Me.GridViewSchlagwoerter.Rows(i).Cells(0).Value = splitstr(0) Then
                            ' The value is set only if it is one of the combo column's items,
                            ' because a combo cell can only display a value from its item list.
                            ' Values that are not offered are logged instead, and the row stays
                            ' unmapped.
                            If cobraQuellFeldnamenliste.Contains(valuestr) Or cobraQuellFeldnamenDokIdenListe.Contains(valuestr) Then
                                Me.GridViewSchlagwoerter.Rows(i).Cells(1).Value = valuestr
                            Else
                                log.Logschreiben(Environment.UserName + "//" + Environment.MachineName + "//" + Me.GetType.Name + "//" + valuestr + " wurde nicht im Cobra-Feldkatalog gefunden und kann so nicht gesetzt werden. ")
                            End If
                        End If
                    Next

                Next
            End If
            'Ende Neue Combo

        Catch ex As Exception
            ' Any failure while building the grid is only logged with the user, machine and form
            ' name. The wizard stays open, with the grid as far as it was built.
            log.Logschreiben(Environment.UserName + "//" + Environment.MachineName + "//" + Me.GetType.Name + "//" + ex.Message)
        End Try

    End Sub


    Private Sub DGV_Eigenschaften_passen(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles GridViewSchlagwoerter.CellMouseClick
        ' A grid without rows has no current cell.
        If GridViewSchlagwoerter.CurrentCell Is Nothing Then Exit Sub
        Dim CursorPosition As Integer = GridViewSchlagwoerter.CurrentCell.RowIndex
        Select Case GridViewSchlagwoerter.CurrentCell.ColumnIndex
            Case 0
            Case 1
        End Select
    End Sub
#End Region
#Region "AncillarysubRoutines"

    ''' <summary>
    ''' Erhält Eine PictureBox, ein Bild, die Höhe und die Weite, auf die die PictureBox gesetzt werden soll
    ''' </summary>
    ''' <param name="ControlPic">PicboxZiel</param>
    ''' <param name="PicturResource">BildRessource</param>
    ''' <param name="height">Höhe der Picture</param>
    ''' <param name="width">Weite der Picture</param>
    Private Sub setPic(ByVal ControlPic As PictureBox, ByVal PicturResource As Image, ByVal height As Integer, ByVal width As Integer)
        ' The height argument becomes the Y coordinate and the width argument becomes X. Callers
        ' pass the combo's top plus 2 and its right edge plus 2.
        Dim pointcoordinates As New Point
        pointcoordinates.Y = height
        pointcoordinates.X = width
        With ControlPic
            .Image = PicturResource
            .Location = pointcoordinates
        End With
    End Sub

    Private Sub lblArchibDbWaehlen_Click(sender As Object, e As EventArgs) Handles lblArchibDbWaehlen.Click
    End Sub
#End Region
#End Region
End Class
