' Reads and writes the settings of one search in its own INI file, whose path is kept in a field
' set by the constructor. The constructor calls InitializeDLL, sets the log path and, through
' PruefeIni, creates the folder and a skeleton file when they are missing. Each property maps to
' one key of the SearchItem section and goes through one of four private GetSetSetionKey
' overloads. The type of the last argument picks the overload, which turns the stored text into a
' String, Integer, Boolean or Date. Filter values per keyword live in separate sections named
' SearchItem~<keyword>, handled by GetSetSuchfeld, GetFilterWert and GetFilterSchlagworte.
Imports System.IO
Imports tools.tool
Imports tools.log
Imports tools
Imports System.Windows
Imports Microsoft.Win32
Imports CobraCommon.CobraDefs
Imports tools.Lizenztool
Imports GNWizardFrameWork.ArchiveSearchProvider

''' <summary>
''' Das Inisearch wird für jeden Search angelegt den es gibt
''' </summary>
Public Class IniSearch

    ''' <summary>
    ''' Full path of the INI file behind this instance. It is set once in the constructor and passed
    ''' to every INI_Read, INI_Write and section call in the class.
    ''' </summary>
    Private sIniSearchFile As String 'enthält dateiname von Ini


#Region "IniLeseteilbereich"

    Public Sub New(iniFile As String, Logpfad As String)
        'zuerst mal die Ini via File übergeben
        sIniSearchFile = iniFile
        InitializeDLL("DLL_LICENSE_KEY_PLACEHOLDER")
        log.LogPfadFestlegen(Logpfad)
        ' The Boolean result of PruefeIni is discarded, so a failure to create the folder or file
        ' shows only in the log. LogPfadFestlegen runs first so that those messages go to the
        ' given log path.
        PruefeIni(iniFile)
    End Sub

#End Region

#Region "eigenschaften"
    ''' <summary>
    ''' Stellt / Liefert den Berichtstyp für die Sektion
    ''' </summary>
    Property Berichtstyp() As String
        Get
            ' The empty string only selects the String overload of GetSetSetionKey. On read the
            ' stored value comes back trimmed, so a missing or blank key gives an empty string.
            ' The other String properties below work the same way.
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.Berichtstyp, "")
        End Get
        Set(value As String)
            ' Set mode writes the value untrimmed, but reading trims it, so " a b " is read back
            ' as "a b".
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.Berichtstyp, value)
        End Set
    End Property

    ''' <summary>
    ''' Stellt / Liefert den realen Kobradoktabellen-Namen
    ''' </summary>
    Property CobraDokTabelleReal() As String
        Get
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.CobraDokTabelleReal, "")
        End Get
        Set(value As String)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.CobraDokTabelleReal, value)
        End Set
    End Property
    ''' <summary>
    ''' Stellt / Liefert den dem Benutzer angezeigten KobradoktabellenName
    ''' </summary>
    Property CobraDokTabelleShow() As String
        Get
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.CobraDokTabelleShow, "")
        End Get
        Set(value As String)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.CobraDokTabelleShow, value)
        End Set
    End Property
    ''' <summary>
    ''' Stellt / Liefert das letzte änderungdatum
    ''' </summary>
    Property LASTCHANGE() As Date
        Get
            ' The date literal only selects the Date overload. Stored text that IsDate rejects,
            ' such as an empty value, comes back as Nothing, which for Date is 1/1/0001, not the
            ' 1/1/1900 passed here.
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.LastChange, #1/1/1900#)
        End Get
        Set(value As Date)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.LastChange, value)
        End Set
    End Property
    ''' <summary>
    ''' Caption des Velbenor DMS Archiv
    ''' </summary>
    Property CAPTION() As String
        Get
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.Caption, "")
        End Get
        Set(value As String)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.Caption, value)
        End Set
    End Property

    ''' <summary>
    ''' Velbenor Archivdatenbankname (Datakey2)
    ''' </summary>
    Property ARCHIVDB() As String
        Get
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.ArchivDb, "")
        End Get
        Set(value As String)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.ArchivDb, value)
        End Set
    End Property

    ''' <summary>
    ''' Velbenor Archivdokumentklasse
    ''' </summary>
    Property DOKUMENTKLASSE() As String
        Get
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.Dokumentklasse, "")
        End Get
        Set(value As String)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.Dokumentklasse, value)
        End Set
    End Property
    ''' <summary>
    ''' Gibt die Suche aktiv / inaktiv
    ''' </summary>
    Property SUCHEAKTIV() As Boolean
        Get
            ' False selects the Boolean overload. Only "[t]", "1" or "True" (as the set writes it), in any case, read as True;
            ' empty, missing or any other text reads as False.
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.SucheAktiv, False)
        End Get
        Set(value As Boolean)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.SucheAktiv, value)
        End Set
    End Property
    ''' <summary>
    ''' Liste mit Spaltentypen (S=String,T=Text,Z=Zahl,B=Boolean,D=Datum,H=Zeit)
    ''' Die Schlüssel sind getrennt durch Semikolon und entsprechen den Listfields
    ''' </summary>
    Property SPALTENTYPEN() As String
        Get
            ' The value is returned as one raw string; this class does not split it at the
            ' semicolons.
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.Spaltentypen, "")
        End Get
        Set(value As String)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.Spaltentypen, value)
        End Set
    End Property
    ''' <summary>
    ''' Liste der eigentlichen Suchfelder
    ''' ('Unbedingt in der Iniseite im Suchordner die korrekte Reihenfolge 
    ''' herstellen. Daran orientieren sich die Dataicons)
    ''' </summary>
    Property LISTFIELDS() As String
        Get
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.Listfields, "")
        End Get
        Set(value As String)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.Listfields, value)
        End Set
    End Property

    ''' <summary>
    ''' Velbenor Datumsfeld (Bestimmung, ob das Dokument im Archiv ist)
    ''' </summary>
    Property DATUMSFELD() As String
        Get
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.DatumsFeld, "")
        End Get
        Set(value As String)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.DatumsFeld, value)
        End Set
    End Property
    ''' <summary>
    ''' Adressgültigkeitsbereich:
    ''' 0 Cobrakürzeluser zu VelbenorUser zuordnung pro Ini Datei (Strukturdefaultwert)
    ''' 1 Cobrakürzeluser zu VelbenorUser zuordnung gilt sitzungsübergreifend
    ''' 2 Cobrakürzeluser zu VelbenorUser zuordnung gilt sitzungsübergreifend für eigenes Kobrakürzel nur
    ''' </summary>
    Property ADRESSSCOPE() As Integer
        Get
            ' 0 selects the Integer overload. An empty or non-numeric value reads 0, the same as
            ' scope 0 in the summary.
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.AdressScope, 0)
        End Get
        Set(value As Integer)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.AdressScope, value)
        End Set
    End Property

    ''' <summary>
    ''' Velbenor Recherchebedingung
    ''' </summary>
    Property RECHERCHEBEDINGUNG() As String
        Get
            Return GetSetSetionKey(IniEnum.eGetSetMode.GetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.RechercheBedingung, "")
        End Get
        Set(value As String)
            GetSetSetionKey(IniEnum.eGetSetMode.SetMode, IniEnum.SearchHeader.SearchItem, IniEnum.SearchKey.RechercheBedingung, value)
        End Set
    End Property

    ''' <summary>
    ''' Each keyword gets its own section, named from the SearchItem enum name plus "~" plus the
    ''' keyword, with the value under the FilterWert key; for the keyword Kunde that is section
    ''' [SearchItem~Kunde]. Get mode ignores Filterwert and returns the stored value or an empty
    ''' string. Set mode returns an empty string.
    ''' </summary>
    Public Function GetSetSuchfeld(VelbenorSchlagwort As String, getsetMode As IniEnum.eGetSetMode, Filterwert As String) As String
        Select Case getsetMode
            Case IniEnum.eGetSetMode.GetMode
                Return INI_Read(IniEnum.SearchHeader.SearchItem.ToString() + "~" + VelbenorSchlagwort, IniEnum.SearchKey.FilterWert.ToString(), "", sIniSearchFile)
            Case IniEnum.eGetSetMode.SetMode
                ' An empty filter removes the whole keyword section rather than writing an empty
                ' key, so GetFilterSchlagworte no longer lists that keyword.
                If Filterwert = String.Empty Then
                    INI_DeleteSection(IniEnum.SearchHeader.SearchItem.ToString() + "~" + VelbenorSchlagwort, sIniSearchFile)
                Else
                    INI_Write(IniEnum.SearchHeader.SearchItem.ToString() + "~" + VelbenorSchlagwort, IniEnum.SearchKey.FilterWert.ToString(), Filterwert, sIniSearchFile)
                End If
                Return String.Empty
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Collects the keywords that have a filter section. It asks for all section names starting
    ''' with "SearchItem~" and keeps the text after the first "~"; for [SearchItem~Kunde] this adds
    ''' Kunde. The result is an empty list, not Nothing, when the helper returns Nothing or no
    ''' sections.
    ''' </summary>
    Public Function GetFilterSchlagworte() As List(Of String)
        Dim listSectionRaw As List(Of String)
        Dim listSection As New List(Of String)
        listSectionRaw = INI_CountSektionsByName(sIniSearchFile, IniEnum.SearchHeader.SearchItem.ToString() + "~")
        If Not listSectionRaw Is Nothing Then
            If listSectionRaw.Count > 0 Then
                For Each SectionName As String In listSectionRaw
                    Dim arrSplit As String() = SectionName.Split(New Char() {"~"c})
                    ' Only element 1 is kept, so a keyword that itself contains "~" is cut there:
                    ' SearchItem~A~B yields A.
                    listSection.Add(arrSplit(1))
                Next
            End If
        End If
        Return listSection
    End Function

    ''' <summary>
    ''' Same read as GetSetSuchfeld in Get mode: an empty string when the keyword has no section or
    ''' no FilterWert key.
    ''' </summary>
    Public Function GetFilterWert(Schlagwort As String) As String
        Return INI_Read(IniEnum.SearchHeader.SearchItem.ToString() + "~" + Schlagwort, IniEnum.SearchKey.FilterWert.ToString(), "", sIniSearchFile)
    End Function

#End Region
#Region "sektionsschlüsselsetgetparse"
    ''' <summary>
    ''' Holt oder setzt eine Sektion
    ''' </summary>
    Private Function GetSetSetionKey(getsetMode As IniEnum.eGetSetMode, SearchHeader As IniEnum.SearchHeader, SearchKey As IniEnum.SearchKey, Optional Value As Boolean = False) As Boolean
        Select Case getsetMode
            Case IniEnum.eGetSetMode.GetMode
                ' A missing key reads the "[F]" default, which ends in Case Else like any other
                ' unrecognised text and gives False.
                Dim strTempKuerzel As String = INI_Read(SearchHeader.ToString(), SearchKey.ToString(), "[F]", sIniSearchFile)
                Dim strTempKuerzelSmall As String = strTempKuerzel.ToLower()
                Select Case strTempKuerzelSmall
                    Case ""
                        Return False
                    Case "[F]"
                        Return False
                    Case "[t]", "true"
                        Return True
                    Case "0"
                        Return False
                    Case "1"
                        Return True
                    Case Else
                        Return False
                End Select
            Case IniEnum.eGetSetMode.SetMode
                ' Boolean.ToString writes "True" or "False". On read, "True" lowercases to "true"
                ' and gives True, while "False" falls to Case Else and gives False.
                INI_Write(SearchHeader.ToString(), SearchKey.ToString(), Value.ToString(), sIniSearchFile)
                Return False
            Case Else
                Return False
        End Select

    End Function

    Private Function GetSetSetionKey(getsetMode As IniEnum.eGetSetMode, SearchHeader As IniEnum.SearchHeader, SearchKey As IniEnum.SearchKey, Optional value As Integer = 0) As Integer
        Select Case getsetMode
            Case IniEnum.eGetSetMode.GetMode
                Dim strTempKuerzel As String = INI_Read(SearchHeader.ToString(), SearchKey.ToString(), "0", sIniSearchFile)
                ' A missing key reads the "0" default and parses to 0. Text that IsNumeric
                ' rejects, such as "" or "abc", skips the parse and reaches the Select, where
                ' every case returns 0.
                If IsNumeric(strTempKuerzel) = True Then Return Integer.Parse(strTempKuerzel)
                Dim strTempKuerzelSmall As String = strTempKuerzel.ToLower()
                Select Case strTempKuerzelSmall
                    Case ""
                        Return 0
                    Case Else
                        Return 0
                End Select
            Case IniEnum.eGetSetMode.SetMode
                INI_Write(SearchHeader.ToString(), SearchKey.ToString(), value.ToString(), sIniSearchFile)
                Return 0
            Case Else
                Return 0
        End Select

    End Function

    Private Function GetSetSetionKey(getsetMode As IniEnum.eGetSetMode, SearchHeader As IniEnum.SearchHeader, SearchKey As IniEnum.SearchKey, Optional value As String = "") As String
        Select Case getsetMode
            Case IniEnum.eGetSetMode.GetMode
                Return INI_Read(SearchHeader.ToString(), SearchKey.ToString(), String.Empty, sIniSearchFile).Trim()
            Case IniEnum.eGetSetMode.SetMode
                INI_Write(SearchHeader.ToString(), SearchKey.ToString(), value, sIniSearchFile)
                Return Nothing
            Case Else
                Return Nothing
        End Select

    End Function

    Private Function GetSetSetionKey(getsetMode As IniEnum.eGetSetMode, SearchHeader As IniEnum.SearchHeader, SearchKey As IniEnum.SearchKey, Optional Value As Date = #1/1/1900#) As Date
        Select Case getsetMode
            Case IniEnum.eGetSetMode.GetMode
                ' The default handed to INI_Read is the date 1/1/1900. If that comes back as text
                ' IsDate accepts, the parse yields 1/1/1900. A stored empty or non-date value
                ' reaches the Select and returns Nothing (1/1/0001).
                Dim strTempKuerzel As String = INI_Read(SearchHeader.ToString(), SearchKey.ToString(), #1/1/1900#, sIniSearchFile)
                If (IsDate(strTempKuerzel) = True) Then
                    Return DateTime.Parse(strTempKuerzel)
                End If
                Dim strTempKuerzelSmall As String = strTempKuerzel.ToLower()
                Select Case strTempKuerzelSmall
                    Case ""
                        Return Nothing
                    Case "[f]"
                        Return Nothing
                    Case Else
                        Return Nothing
                End Select
            Case IniEnum.eGetSetMode.SetMode
                ' Value.ToString() uses the current culture's general date and time format, and
                ' IsDate and DateTime.Parse on the read side use the current culture too. A file
                ' written under one culture may therefore not read back under another.
                INI_Write(SearchHeader.ToString(), SearchKey.ToString(), Value.ToString(), sIniSearchFile)
                Return Nothing
            Case Else
                Return Nothing
        End Select
    End Function


#End Region
    Private Function PruefeIni(iniPath As String) As Boolean

        ' The folder is handled first because StreamWriter cannot create a file in a directory
        ' that does not exist.
        Dim strPath As String = Path.GetDirectoryName(iniPath)
        If Directory.Exists(strPath) = False Then
            Try
                Directory.CreateDirectory(strPath)
            Catch ex As Exception
                log.Logschreiben(Environment.UserName + vbTab + System.Environment.MachineName + vbTab + MyBase.GetType().Name + vbTab + "Kann Verzeichnis nicht anlegen: " + ex.ToString())
                Return False
            End Try
        End If
        ' An existing file is left untouched, so its settings survive each new instance; only a
        ' missing file gets the skeleton.
        If File.Exists(iniPath) = False Then
            Try
                Using sw As New StreamWriter(iniPath)
                    ' The skeleton holds only these keys. Berichtstyp, CobraDokTabelleReal,
                    ' CobraDokTabelleShow and LastChange appear once they are set. An empty
                    ' SucheAktiv reads False and an empty AdressScope reads 0.
                    ' INXSUCHENAME marks the file as a search, so SearchItemConf writes it back unchanged.
                    sw.WriteLine("INXSUCHENAME=")
                    sw.WriteLine("[" + IniEnum.SearchHeader.SearchItem.ToString() + "]")
                    sw.WriteLine(IniEnum.SearchKey.AdressScope.ToString() + "=")
                    sw.WriteLine(IniEnum.SearchKey.ArchivDb.ToString() + "=")
                    sw.WriteLine(IniEnum.SearchKey.RechercheBedingung.ToString() + "=")
                    sw.WriteLine(IniEnum.SearchKey.Caption.ToString() + "=")
                    sw.WriteLine(IniEnum.SearchKey.DatumsFeld.ToString() + "=")
                    sw.WriteLine(IniEnum.SearchKey.Dokumentklasse.ToString() + "=")
                    sw.WriteLine(IniEnum.SearchKey.Listfields.ToString() + "=")
                    sw.WriteLine(IniEnum.SearchKey.Spaltentypen.ToString() + "=")
                    sw.WriteLine(IniEnum.SearchKey.SucheAktiv.ToString() + "=")
                    sw.Flush()
                    sw.Dispose()
                End Using
                Return True
            Catch ex As Exception
                log.Logschreiben(Environment.UserName + vbTab + System.Environment.MachineName + vbTab + "Kann Schreiben nicht anlegen: " + ex.ToString())
                Return False
            End Try
        Else
            Return True
        End If
    End Function

End Class
