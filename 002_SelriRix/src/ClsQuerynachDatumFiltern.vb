' Filters delimited document records by a date column between two bounds. The array constructor
' builds an in-memory DataTable from "name=type" pairs plus two trailing text columns, and records
' the names and type codes in parallel lists in column order. StartDatumFiltern loads each record
' into that table, converting every field by its column type. It then selects rows whose date
' field lies strictly between FromDate and ToDate, and joins each matching row back into one
' delimited string. Datumsfeld, FromDate and ToDate must be set before filtering, and only the
' array constructor creates the table that filtering uses.
Imports Cobra.Common
Imports SelriRix.Globals
''' <summary>
'''     Dokumentenliste nach Datumsfeld filtern
''' </summary>
Public Class ClsQuerynachDatumFiltern
#Region "Public Local Variables"

    Private _zalbefenSysInfo As ZalbefenSysinfo
    Private _iniSettings As IniSettings

#End Region

#Region "Private Local Variables"

    Private _datumsfeld As String
    Private _fromDate As Date
    Private _toDate As Date
    Private _spaltenTypen As New List(Of String)
    Private _spaltenNamen As New List(Of String)
    Private _dokTable As DataTable
    Private _dokTableKopie As DataTable
    Private _dokRow As DataRow
    Private DataTableName As String = "DokuDetails"

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Sets up licensing, the log path and the ini settings from the given system info.
    ''' </summary>
    Public Sub New(ByVal ZalbefenSysInfo As ZalbefenSysinfo, ByVal ini As IniSettings)
        tools.Lizenztool.InitializeDLL("VelbenorDocuments")
        _zalbefenSysInfo = ZalbefenSysInfo
        tools.log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)
        _iniSettings = New IniSettings(_zalbefenSysInfo.IniInxSettings, ZalbefenSysInfo.SystemLogfad)
    End Sub

    Public Sub New(ByVal SpaltenTypenArr() As String)
        ' A fresh system info object supplies the field separator used both to split and to rejoin
        ' records.
        _zalbefenSysInfo = New ZalbefenSysinfo
        Dim SpaltenArr() As String
        Dim FeldName As String
        Dim SpaltenTyp As Integer

        _dokTable = New DataTable
        _dokTable.TableName = DataTableName
        With _dokTable.Columns
            For Each sp As String In SpaltenTypenArr
                ' Each entry is "name=typecode". A missing "=" throws IndexOutOfRangeException and
                ' a non-integer code throws FormatException. Codes outside the four known types
                ' become text columns.
                SpaltenArr = sp.Split("=")
                FeldName = SpaltenArr(0)
                SpaltenTyp = Integer.Parse(SpaltenArr(1))
                _spaltenNamen.Add(SpaltenArr(0))
                _spaltenTypen.Add(SpaltenArr(1))
                Select Case SpaltenTyp
                    Case ColumnTyp.Datum
                        .Add(FeldName, GetType(Date))
                    Case ColumnTyp.Text
                        .Add(FeldName, GetType(String))
                    Case ColumnTyp.Zahl
                        .Add(FeldName, GetType(Integer))
                    Case ColumnTyp.Nachkommazahl
                        .Add(FeldName, GetType(Decimal))
                    Case Else
                        .Add(FeldName, GetType(String))
                End Select
            Next
        End With
        ' The two extra columns are added last with type code "0". This keeps the name and type
        ' lists index-aligned with the table's columns, which ValuetoDataTable and RowToList rely
        ' on.
        _spaltenNamen.Add("Bemerkungen")
        _spaltenTypen.Add("0")

        _spaltenNamen.Add("Dateiname")
        _spaltenTypen.Add("0")

        _dokTable.Columns.Add("Bemerkungen", GetType(String))
        _dokTable.Columns.Add("Dateiname", GetType(String))
        _dokTableKopie = _dokTable.Copy
    End Sub

#End Region

#Region "Properties"

    Public WriteOnly Property Datumsfeld As String
        Set(value As String)
            _datumsfeld = value
        End Set
    End Property

    Public WriteOnly Property FromDate As Date
        Set(value As Date)
            _fromDate = value
        End Set
    End Property

    Public WriteOnly Property ToDate As Date
        Set(value As Date)
            _toDate = value
        End Set
    End Property

#End Region

#Region "Public Function"

    Public Function StartDatumFiltern(ByVal DokListe As List(Of String)) As List(Of String)
        Dim DateArr() As String
        Dim liDataRows() As DataRow
        Dim DokRow As DataRow
        Dim liListe As List(Of String)
        ' Rows of an earlier call are dropped, so only this list is filtered.
        _dokTable.Rows.Clear()
        For Each s_DatenRecord As String In DokListe
            ' CChar takes only the first character of the separator. Fields map onto columns by
            ' position, so a record with more fields than columns throws in ValuetoDataTable.
            DateArr = s_DatenRecord.Split(CChar(_zalbefenSysInfo.Separator))
            ValuetoDataTable(DateArr)
        Next
        ' DatumFilterAnwenden declares no return type, hence the cast back to a DataRow array.
        liDataRows = CType(DatumFilterAnwenden(), DataRow())

        liListe = New List(Of String)
        For Each DokRow In liDataRows
            liListe.AddRange(RowToList(DokRow))
        Next

        Return liListe
    End Function

    Private Function RowToList(ByVal dvrowRd As DataRow) As List(Of String)
        Dim ReturnList As New List(Of String)
        Dim sDokDataValue As String = String.Empty
        Dim i As Integer
        For i = 0 To _spaltenNamen.Count - 1
            ' Every column, including the two trailing ones, is written in table order and
            ' followed by the separator. For example, values a and b with separator ";" give
            ' "a;b;".
            sDokDataValue = sDokDataValue & (dvrowRd(i) & _zalbefenSysInfo.Separator)
        Next
        ' Removes the one trailing separator, turning "a;b;" into "a;b".
        If sDokDataValue.EndsWith(_zalbefenSysInfo.Separator) Then
            sDokDataValue = sDokDataValue.Substring(0, sDokDataValue.Length - 1)
        End If
        ReturnList.Add(sDokDataValue)
        Return ReturnList
    End Function

    Private Function DatumFilterAnwenden()
        Dim filterstr As String
        Dim arrDataRows() As DataRow

        ' Dates are written month/day/year with invariant culture inside # delimiters, the literal
        ' form DataTable.Select reads regardless of machine culture. Both comparisons are strict,
        ' so a row dated exactly at FromDate or ToDate is excluded, and _datumsfeld must name a
        ' Date column.
        filterstr = String.Format(Globalization.CultureInfo.InvariantCulture, "{0}>#{1:MM/dd/yyyy HH:mm:ss}# AND {0}<#{2:MM/dd/yyyy HH:mm:ss}#", _datumsfeld, _fromDate, _toDate)
        arrDataRows = _dokTable.Select(filterstr)

        Return arrDataRows
    End Function

    Private Sub ValuetoDataTable(ByVal RecordArr() As String)
        ' The row is built in the shared _dokRow field and added to the table only after every
        ' field is set.
        _dokRow = _dokTable.NewRow
        For i = 0 To RecordArr.Length - 1
            Dim sFeldwert = RecordArr(i)
            Dim sFeldTitel = _spaltenNamen(i)
            Select Case Integer.Parse(_spaltenTypen(i))
                Case ColumnTyp.Datum
                    ' An unparseable date gets a fixed fallback date instead of failing, so that
                    ' row drops out unless the range reaches back that far.
                    If IsDate(sFeldwert) = True Then
                        _dokRow(sFeldTitel) = CDate(sFeldwert)
                    Else
                        _dokRow(sFeldTitel) = CDate("01.01.1900")
                    End If
                Case ColumnTyp.Text
                    _dokRow(sFeldTitel) = sFeldwert
                Case ColumnTyp.Zahl
                    ' Non-numeric text becomes 0. CInt rounds a .5 fraction to the nearest even
                    ' integer and throws OverflowException beyond Integer range.
                    If IsNumeric(sFeldwert) = True Then
                        _dokRow(sFeldTitel) = CInt(sFeldwert)
                    Else
                        _dokRow(sFeldTitel) = 0
                    End If
                Case ColumnTyp.Nachkommazahl
                    ' Non-numeric text becomes 0, while numeric text is converted to Decimal
                    ' keeping its fraction.
                    If IsNumeric(sFeldwert) = True Then
                        _dokRow(sFeldTitel) = CType(sFeldwert, Decimal)
                    Else
                        _dokRow(sFeldTitel) = 0
                    End If
                Case Else
                    _dokRow(sFeldTitel) = sFeldwert
            End Select
        Next
        _dokTable.Rows.Add(_dokRow)
    End Sub


#End Region
End Class
