' Turns a search-field list and an address scope into filter strings, customer-number lists and
' address counts for a document query. Each public method branches on the scope (none, query,
' single address, group, folder). The single-address case reads from the current view data, while
' the group and folder cases walk the supplied address sequence. Search-field entries share one
' layout, "field|header|table.field", split on "|"; for address scopes the third part is split
' again on "." to get the member name. Besides two write-only settings, the class keeps no state
' between calls.
Imports Cobra.Common.Database.Interfaces
Imports Cobra.Common.DocumentManagement
Imports Cobra.Common.Database.Data
Public Class ClsQueryHelper

#Region "Properties"

    ''' <summary>
    '''     Kundennummern Feld
    ''' </summary>
    Private _KundennummernFeld As String

    Public WriteOnly Property KundennummernFeld As String
        Set(ByVal value As String)
            _KundennummernFeld = value
        End Set
    End Property

    Private _Warenwirtschaftshersteller As String

    Public WriteOnly Property Warenwirtschaftshersteller As String
        Set(ByVal value As String)
            _Warenwirtschaftshersteller = value
        End Set
    End Property

#End Region

#Region "Public functions"

    ''' <summary>
    '''     Festen Suchfilter produzieren
    ''' </summary>
    Public Function FesteSuchFilterErmitteln(ByVal SearchFieldList As List(Of String), ByVal DokKlasse As String) As _
        String
        ' The fixed filter is built by HKlasse1FeldValueAufbauen from the same field list and
        ' document class.
        Return HKlasse1FeldValueAufbauen(SearchFieldList, DokKlasse)
    End Function

    ''' <summary>
    '''     Sucheinstellungen aufbauen
    ''' </summary>
    Public Function InxSuchStringsVorbereiten(ByVal SearchFieldList As List(Of String), ByVal DokKlasse As String,
                                              ByVal FesteSuchFilter As String, ByVal scope As AdressScope,
                                              ByVal addressInfo As ICurrentViewData,
                                              ByVal addresses As IEnumerable(Of Address)) As List(Of String)
        ' For the none, query and single-address scopes the result holds one entry. For group and
        ' folder it is whatever SearchFielsausListeAufbauen returns, and for any other scope it
        ' stays empty.
        Dim FilterStringList As List(Of String) = New List(Of String)
        Dim FilterString As String = String.Empty

        Select Case scope
            Case AdressScope.AdressScope_Nothing
                ' Without an address scope, the fixed filter is the only entry, unchanged.
                FilterStringList.Add(FesteSuchFilter)
            Case AdressScope.AdressScope_Query
                For Each strSuchfilter As String In SearchFieldList
                    ' Each entry must have at least three "|"-separated parts, or the indexing
                    ' below throws IndexOutOfRangeException.
                    Dim strSplit As String() = strSuchfilter.Split("|")
                    Dim strFeld As String = strSplit(0).ToString
                    Dim strKopf As String = strSplit(1).ToString
                    Dim strInxSuchFeld As String = strSplit(2).ToString
                    Dim strInxValue As String
                    strInxValue = "''"
                    ' Each field adds one AND clause against an empty quoted value. For DokKlasse
                    ' "D." and entry "Nr|Nummer|T.Nr" this appends "AND D.Nr '' ". Because the
                    ' class prefix and field name are joined with no gap, the prefix must carry
                    ' its own separator.
                    FilterString = FilterString & "AND " & DokKlasse & "" & strFeld & " " & strInxValue & " "

                Next
                ' All accumulated clauses come first, and the fixed filter is appended after them
                ' in one string.
                FilterStringList.Add(FilterString & FesteSuchFilter)
            Case AdressScope.AdressScope_Address 'Einzeladresse
                For Each strSuchfilter As String In SearchFieldList
                    Dim strSplit As String() = strSuchfilter.Split("|")
                    Dim strFeld As String = strSplit(0).ToString
                    Dim strKopf As String = strSplit(1).ToString
                    Dim strInxSuchFeld As String = strSplit(2).ToString
                    ' The index search field must be "table.field". Without a dot,
                    ' arrTabelleFeld(1) throws, and only the part after the dot is used as the
                    ' member name.
                    Dim arrTabelleFeld = strInxSuchFeld.Split(".")
                    Dim coValue = arrTabelleFeld(0)
                    Dim Feldname As String = arrTabelleFeld(1)
                    ' Values come from the current view data, not from the addresses sequence.
                    Dim Feldwert As String = CStr(addressInfo.GetValue(Feldname))
                    Dim AKundennummer As String = CStr(addressInfo.GetValue("Kundennummer"))
                Next
                FilterStringList.Add(FilterString & FesteSuchFilter)

            Case AdressScope.AdressScope_Group 'Alle Empfänger der Gruppe
                Dim FilterWertListe As New List(Of String)
                Dim AKundennummer As String = String.Empty

                Dim Feldname As String
                Dim Feldwert As String
                ' Every address is visited, and for each one every search field is read by member
                ' name through GetMemberValue.
                For Each address In addresses
                    AKundennummer = String.Empty
                    For Each x In SearchFieldList
                        Dim strSplit As String() = x.Split("|")
                        Dim strFeld As String = strSplit(0).ToString
                        Dim strKopf As String = strSplit(1).ToString
                        Dim strInxSuchFeld As String = strSplit(2).ToString
                        Dim arrTabelleFeld = strInxSuchFeld.Split(".")
                        Dim coValue = arrTabelleFeld(0)
                        Feldname = arrTabelleFeld(1)
                        Feldwert = address.GetMemberValue(Feldname)

                        AKundennummer = CStr(address.GetMemberValue("Kundennummer"))
                    Next
                    FilterString = String.Empty
                Next
                ' The result list is replaced, not appended to, by the list built from the
                ' collected values and the fixed filter.
                FilterStringList = SearchFielsausListeAufbauen(FilterWertListe, FesteSuchFilter)
            ' Same traversal as the group scope, applied to the addresses of a folder.
            Case AdressScope.AdressScope_Folder
                Dim FilterWertListe As New List(Of String)
                Dim AKundennummer As String = String.Empty

                Dim Feldname As String
                Dim Feldwert As String
                For Each address In addresses
                    AKundennummer = String.Empty
                    For Each x In SearchFieldList
                        Dim strSplit As String() = x.Split("|")
                        Dim strFeld As String = strSplit(0).ToString
                        Dim strKopf As String = strSplit(1).ToString
                        Dim strInxSuchFeld As String = strSplit(2).ToString
                        Dim arrTabelleFeld = strInxSuchFeld.Split(".")
                        Dim coValue = arrTabelleFeld(0)
                        Feldname = arrTabelleFeld(1)
                        Feldwert = address.GetMemberValue(Feldname)
                        AKundennummer = CStr(address.GetMemberValue("Kundennummer"))
                    Next
                    FilterString = String.Empty
                Next
                FilterStringList = SearchFielsausListeAufbauen(FilterWertListe, FesteSuchFilter)
            Case Else
        End Select

        Return FilterStringList
    End Function

    Private Function HKlasse1FeldValueAufbauen(ByVal SearchFieldList As List(Of String), ByVal DokKlasse As String) As _
        String
        Dim FilterString As String = String.Empty
        Return FilterString
    End Function

    Public Function ListFieldStringAufbauen(ByVal Listfields As String, ByVal DokumentenKlasse As String) As String
        Dim FeldString As String = String.Empty
        Return FeldString
    End Function

    ''' <summary>
    ''' Counts the addresses a scope covers: 0 for none, query or unknown scopes, 1 for a single
    ''' address, and the number of enumerated addresses for group and folder. For example, a folder
    ''' with three addresses gives 3. No return type is declared, so the count comes back as Object.
    ''' </summary>
    Public Function QueryAnzahlAdressen(ByVal scope As AdressScope, ByVal addressInfo As ICurrentViewData,
                                        ByVal addresses As IEnumerable(Of Address))
        Dim list As New List(Of String)
        Dim listcount As Integer = 0

        Select Case scope
            Case AdressScope.AdressScope_Nothing
                listcount = 0
            Case AdressScope.AdressScope_Query
                listcount = 0
            Case AdressScope.AdressScope_Address 'Einzeladresse
                listcount = 1
            Case AdressScope.AdressScope_Group 'Alle Empfänger der Gruppe
                ' The sequence is enumerated once just to count it.
                For Each a In addresses
                    listcount += 1
                Next
            Case AdressScope.AdressScope_Folder
                For Each a In addresses
                    listcount += 1
                    list.Add(CStr(a.GetMemberValue("Kundennummer")))

                Next

            Case Else
                listcount = 0
        End Select

        Return listcount
    End Function

    ''' <summary>
    ''' Returns customer numbers ("Kundennummer"): one from the current view for a single address,
    ''' or one per enumerated address for group and folder, in enumeration order with duplicates
    ''' kept. For none and query it returns Nothing rather than an empty list, and for any other
    ''' scope an empty list, so callers must handle both.
    ''' </summary>
    Public Function QueryAdressWertelesen(ByVal scope As AdressScope, ByVal addressInfo As ICurrentViewData,
                                          ByVal addresses As IEnumerable(Of Address))
        Dim AdressFilterList As New List(Of String)

        Select Case scope
            Case AdressScope.AdressScope_Nothing
                AdressFilterList = Nothing
            Case AdressScope.AdressScope_Query
                AdressFilterList = Nothing
            Case AdressScope.AdressScope_Address 'Einzeladresse
                AdressFilterList.Add(CStr(addressInfo.GetValue("Kundennummer")))
            Case AdressScope.AdressScope_Group 'Alle Empfänger der Gruppe
                For Each a In addresses
                    AdressFilterList.Add(CStr(a.GetMemberValue("Kundennummer")))
                Next
            Case AdressScope.AdressScope_Folder
                For Each a In addresses
                    AdressFilterList.Add(CStr(a.GetMemberValue("Kundennummer")))
                Next


        End Select

        Return AdressFilterList
    End Function

    ''' <summary>
    ''' Gives the same count as QueryAnzahlAdressen, except that the none and query scopes keep the
    ''' initial 0 instead of assigning it.
    ''' </summary>
    Public Function QueryAdressFelderLesen(ByVal scope As AdressScope, ByVal addressInfo As ICurrentViewData,
                                           ByVal addresses As IEnumerable(Of Address))
        Dim list As New List(Of String)
        Dim listcount As Integer = 0

        Select Case scope
            Case AdressScope.AdressScope_Nothing
            Case AdressScope.AdressScope_Query
            Case AdressScope.AdressScope_Address 'Einzeladresse
                list.Add(CStr(addressInfo.GetValue("Kundennummer")))
                listcount = 1
            Case AdressScope.AdressScope_Group 'Alle Empfänger der Gruppe
                For Each a In addresses
                    listcount += 1
                Next
            Case AdressScope.AdressScope_Folder
                For Each a In addresses
                    listcount += 1
                    list.Add(CStr(a.GetMemberValue("Kundennummer")))
                Next

            Case Else
                listcount = 0
        End Select

        Return listcount
    End Function

#End Region

#Region "private functions"

    ''' <summary>
    ''' Builds the per-address filter list from collected filter values and the fixed filter.
    ''' InxSuchStringsVorbereiten uses the result as its whole output for the group and folder
    ''' scopes.
    ''' </summary>
    Public Function SearchFielsausListeAufbauen(ByVal FilterWertListe As List(Of String), ByVal FesteSuchFilter As String)
        Dim FilterStringList As List(Of String) = New List(Of String)

        Return FilterStringList
    End Function

#End Region

End Class
