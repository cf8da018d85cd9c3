' Wraps a document item together with one search hit's column names, cell values and column type
' specs, and hands out typed cell values by column name. init must run first: it stores the lists
' by reference and copies the identifier and suffix out of the item. GetValue finds the column's
' position, takes the value at that position, then looks for a matching "name=type" entry to
' convert the text into a number or date.
Imports SelriRix.Globals
Imports Cobra.Common.Logging
Imports System.Drawing.Printing
Imports System.Linq
Imports Cobra.Common.DocumentManagement
Imports Cobra.Common
Imports Cobra.Common.Utils
Imports Cobra.Common.ObjectProperties
Imports DrataNo

Public Class SearchResultItem
    Implements ISearchResultItem


    ''' <summary>
    ''' Replaced by the item passed to init; the item created here is only a placeholder until then.
    ''' </summary>
    Dim documentobj As New DocumentItem
    ''' <summary>
    ''' Parallel to _WerteList: the value for the column at position i is at the same position i.
    ''' </summary>
    Dim _ColumList As New List(Of String)
    Dim _WerteList As New List(Of String)
    Dim _identifier As String
    Dim _suffix As String
    ''' <summary>
    ''' Each entry has the form "name=type", where type is an integer compared against ColumnTyp.
    ''' </summary>
    Dim _SpaltenTypArr As String()

    ''' <summary>
    ''' Keeps references to the caller's lists, so later changes the caller makes to them show up in
    ''' GetValue. Returns the same item it received.
    ''' </summary>
    Public Function init(_documentitem As DocumentItem, _ColumList As List(Of String), _WerteList As List(Of String), _SpaltenTypArr As String()) As DocumentItem
        Me._SpaltenTypArr = _SpaltenTypArr
        Me._ColumList = _ColumList
        Me._WerteList = _WerteList
        _identifier = _documentitem.Identifier
        _suffix = _documentitem.DocumentSuffix
        documentobj = _documentitem
        Return documentobj
    End Function

    Public Function GetValue(columnName As String) As Object Implements ISearchResultItem.GetValue

        Dim Index As Integer = 0

        ' Before init the list is empty, so every lookup returns Nothing without touching the type
        ' specs.
        If _ColumList.Contains(columnName) = True Then

            For i As Integer = 0 To _ColumList.Count - 1
                ' With duplicate names, the first occurrence whose position has a value wins.
                If _ColumList(i) = columnName Then
                    Index = i

                    For j As Integer = 0 To _WerteList.Count - 1
                        If j = Index Then
                            Dim wert As String = _WerteList(j).ToString

                            If _SpaltenTypArr.Length > 0 Then
                                For k As Integer = 0 To _SpaltenTypArr.Length - 1
                                    ' Every entry checked before the match must split into a name
                                    ' and an integer, or Integer.Parse throws.
                                    Dim partArr = _SpaltenTypArr(k).Split("="c)
                                    Dim Spaltenname = partArr(0)
                                    Dim Spaltentyp = Integer.Parse(partArr(1))

                                    If Spaltenname = columnName Then
                                        Select Case Spaltentyp
                                            ' IsNumeric accepts text that Integer.TryParse
                                            ' rejects, such as "3.5", so that text yields 0
                                            ' instead of being truncated.
                                            Case ColumnTyp.Zahl
                                                If IsNumeric(wert) Then
                                                    Dim value As Integer
                                                    If Integer.TryParse(wert, value) Then
                                                        Return Integer.Parse(wert)
                                                    Else
                                                        Return 0
                                                    End If

                                                Else
                                                    Return 0
                                                End If

                                            ' Text that fails either check becomes 0 instead of
                                            ' raising an error.
                                            Case ColumnTyp.Nachkommazahl
                                                If IsNumeric(wert) Then
                                                    Dim value As Decimal
                                                    Dim pares As Boolean = Decimal.TryParse(wert, value)
                                                    If pares Then
                                                        Return Decimal.Parse(wert)
                                                    Else
                                                        Return 0
                                                    End If
                                                Else
                                                    Return 0
                                                End If
                                            ' If the text is not a date or fails to parse, the
                                            ' result is a fixed default date rather than Nothing.
                                            Case ColumnTyp.Datum
                                                If IsDate(wert) Then
                                                    Dim value = Date.TryParse(wert, wert)
                                                    If value Then
                                                        Return Date.Parse(wert)
                                                    Else
                                                        Return #01/08/2015#
                                                    End If

                                                Else
                                                    Return #01/08/2015#
                                                End If

                                            Case ColumnTyp.Text
                                                Return wert
                                            Case Else
                                                Return wert
                                        End Select
                                    End If
                                Next
                            End If

                            ' Used when the type specs are empty or none names this column: the
                            ' raw text is returned unchanged.
                            Return wert
                        End If
                    Next

                End If
            Next
        Else
            Return Nothing
        End If

        ' Reached when the column's position has no value in _WerteList: the cell has no value.
        Return Nothing

    End Function


    ''' <summary>
    ''' Copied at init time, so it is Nothing before init and does not follow later changes to the
    ''' item.
    ''' </summary>
    Public ReadOnly Property Identifier As String Implements ISearchResultItem.Identifier
        Get
            Return _identifier
        End Get
    End Property

    Public ReadOnly Property Suffix As String Implements ISearchResultItem.Suffix
        Get
            Return _suffix
        End Get
    End Property

End Class
