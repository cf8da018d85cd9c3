Imports SelriRix.Common.Code
Imports SelriRix.Common.Data
Imports tools

Public Class InoxFunctions

    Public Shared Function AuswahllisteAusSchlagwortLesen(ByVal ArchivDb As String, ByVal DokFeldUndSchlagwort As String) As Object
        Return Nothing
    End Function

    Public Shared Function AuswahllistenTypPruefen(ByVal Auswahlliste As List(Of String)) As Object
        Dim Typ As Byte
        Return Typ
    End Function

    ''' <summary>
    ''' Extrahiert aus dem QualifierString die Zeichenfolgen und fügt diese in eine StringListe ein.
    ''' </summary>
    ''' <param name="QualifierString">Die Zeichenfolge mit den Typ.Schlagworten</param>
    ''' <returns>Stringliste mit den Dokumentenklassen</returns>
    Public Shared Function DokKlassenAusQualifierLesen(QualifierString As String) As List(Of String)

        Dim BlocktypID As Array = QualifierString.Split(","c), i As Integer
        Dim x As Array

        Dim Liste As New List(Of String)

        For i = 0 To BlocktypID.Length - 1

            ' Only the text before the first "." is kept as the document class, so
            ' "Rechnung.Betrag" adds "Rechnung".
            x = BlocktypID(i).ToString().Split(".")

            For j = 0 To x.Length - 1

                If j = 0 Then

                    Liste.Add(x(j).ToString)
                End If

            Next
        Next
        ' A class appears once per keyword, so duplicates are removed here.
        Liste = RemoveDoubleItems(Liste)
        Return Liste

    End Function

    Public Shared Function InoxCoreAufrufe(ByVal ArchivDb As String, ByVal Parameter As Byte)

        Return Nothing
    End Function

    ''' <summary>
    ''' Extrahiert aus dem QualifierString die Dokumentenklasse, im Anschluß kann über die im paramter zu ubergebene Dok-Klasse, die liste der zuweisbaren Schlagworte extrahiert werden
    ''' <para>Zur Rückgabe der Schlagworte muss der Parameter Rückgabewert folgendes enthalten: Schlagworte</para>
    ''' <para>Zur Rückgabe der Dokumentenklassen muss der Parameter Rückgabewert folgendes enthalten: DokumentenKlasse</para>
    ''' </summary>
    ''' <param name="QualifierString">Die Zeichenfolge welche die Dokumentenklassenbezeichnung enthält. Syntax DokKlasseX.Schlagwort1, Schlagwort2...</param>
    ''' <param name="DokumentenKlasse">Bezeichnung der gewünschten Dokumentenklasse deren Schlagworte angefordert werden</param>
    ''' <param name="RueckgabeWert">Enthält so viele Werte ensprechend viele bei Aufruf füreinander notwendige Rückgabewerte</param>
    Public Shared Function QualifierZerlegen(QualifierString As String, DokumentenKlasse As String, RueckgabeWert As String)
        Dim BlocktypID As Array = QualifierString.Split(","c), i As Integer
        Dim Schlagworte As List(Of String)
        Dim x As Array

        Dim Liste As New List(Of String)
        Schlagworte = New List(Of String)
        For i = 0 To BlocktypID.Length - 1

            x = BlocktypID(i).ToString().Split(".")

            For j = 0 To x.Length - 1

                If j = 0 Then

                    Liste.Add(x(j).ToString)

                End If

            Next
        Next
        Liste = RemoveDoubleItems(Liste)

        ' An unmatched RueckgabeWert falls through to return Nothing.
        Select Case RueckgabeWert
            Case Cobra.InoxAnsiMode
                Return BlocktypID
            Case Cobra.InoxDokKlassen
                Return Liste
            Case Cobra.Schlagworte
                For i = 0 To BlocktypID.Length - 1
                    x = BlocktypID(i).ToString().Split(".")
                    If x(0).ToString = DokumentenKlasse Then
                        ' Only the second segment is taken, so "A.B.C" yields "B".
                        Schlagworte.Add(x(1).ToString)
                    End If
                Next
                Return Schlagworte
        End Select
        Return Nothing

    End Function

    Private Shared Function SchlagworteVerbinden(ByVal cobraSchlagworte As List(Of String), wert As String) As Object
        Dim s As String = String.Empty
        Return s
    End Function

    Public Shared Sub InoxDocumentausDMSAufrufen(ByVal Identifier As String)

    End Sub

    Public Shared Function DoksAusArchiv(ArchivDb As String, inxListFields As String, InxSearchFields As String, InxAndOrOr As String) As Array

        Return Nothing

    End Function

    Public Shared Function DokListeInxSearchAusArchiv(ByVal ArchivDb As String, ByVal inxListFields As String, ByVal InxSearchFieldsList As List(Of String), ByVal InxAndOrOr As String, ByVal DokKlasseUID As String) As List(Of String)
        Return Nothing
    End Function

    ''' <summary>
    ''' Dimension 0 of DokArr holds the columns and dimension 1 the rows; for example, a 3x2 array
    ''' gives two strings like "a|b|c".
    ''' </summary>
    Public Shared Function DokArrInStringArrUmbauen(ByVal DokArr As Array) As List(Of String)

        Dim Zeile As Integer, Spalte As Integer
        Dim ZeilenWert As String
        Dim ReturnArray As New List(Of String)

        ' A Nothing input returns Nothing rather than an empty list, so callers must check for
        ' both.
        If DokArr IsNot Nothing Then
            For Zeile = 0 To DokArr.GetUpperBound(1)
                ZeilenWert = String.Empty
                For Spalte = 0 To DokArr.GetUpperBound(0)
                    ' The & operator turns a Nothing cell into an empty field, so the column count
                    ' per row stays the same.
                    ZeilenWert &= DokArr(Spalte, Zeile) & "|"
                Next
                ' The guard matters when dimension 0 is empty, because the row string then never
                ' receives a separator.
                If ZeilenWert.EndsWith("|") Then ZeilenWert = ZeilenWert.Substring(0, ZeilenWert.Length - 1)
                ReturnArray.Add(ZeilenWert)
            Next
        Else : ReturnArray = Nothing
        End If

        Return ReturnArray
    End Function

    ''' <summary>
    ''' Keeps the first occurrence of each entry in its original order, comparing with the default
    ''' ordinal, case-sensitive string comparer.
    ''' </summary>
    Public Shared Function RemoveDoubleItems(List As List(Of String)) As List(Of String)
        Dim Vorhanden As New Dictionary(Of String, String)
        Dim Ergebnis As New List(Of String)
        Dim Eintrag As String

        For Each Eintrag In List
            ' A Nothing entry makes the dictionary lookup throw ArgumentNullException.
            If Not Vorhanden.ContainsKey(Eintrag) Then
                Vorhanden.Add(Eintrag, String.Empty)
                Ergebnis.Add(Eintrag)
            End If
        Next

        Return Ergebnis
    End Function

End Class
