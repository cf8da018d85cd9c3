' Looks up column information in the Cobra database schema. Each shared function resolves
' IDatabaseSchema from CobraMain.Container on every call, fetches the table by the show name it is
' given and walks that table's FieldCollection. Nothing is kept between calls, so the functions
' can be used in any order.
Imports DevExpress.Xpo
Imports Cobra.Common.Database.Schema
Imports Cobra.Common
Imports Cobra.Common.Database.Data
Imports Cobra.Common.Database.Interfaces
Imports Cobra.Common.Database.Schema.Comparison

Public Class CobraTabellenLesen
#Region "Cobra Tabelleninfo"

    ''' <param name="TabelleShowname"></param>
    ''' <remarks></remarks>
    Public Shared Function cobraTabellenFelderholen(TabelleShowname As String) As List(Of String)
        Dim DBInterface As IDatabaseSchema = CobraMain.Container.ResolveType(Of IDatabaseSchema)()
        Dim mytab As TableInfo = DBInterface.GetTableByName(TabelleShowname)
        Dim felder As XPCollection(Of FieldInfo) = mytab.FieldCollection
        Dim mylist As New List(Of String)

        For Each item As FieldInfo In felder
            ' Each entry is prefixed with the table show name exactly as passed in. For example,
            ' table "Adressen" with field "Ort" gives "Adressen.Ort".
            mylist.Add(TabelleShowname & "." & item.DisplayName.ToString)
        Next

        Return mylist
    End Function

    ''' <param name="TabelleShowName">Showname der Tabelle</param>
    ''' <param name="SpalteDisplayName">Showname der Spalte</param>
    ''' <returns>Logicalname der Spalte</returns>
    ''' <remarks></remarks>
    Public Shared Function CobraFeldLocicalNameHolen(TabelleShowName As String, SpalteDisplayName As String) As String
        Dim Erg As String = String.Empty
        Dim DBInterface As IDatabaseSchema = CobraMain.Container.ResolveType(Of IDatabaseSchema)()
        Dim felder As XPCollection(Of FieldInfo) = DBInterface.GetTableByName(TabelleShowName).FieldCollection

        ' The loop doesn't stop at a match, so if several columns share the display name, the
        ' logical name of the last one wins. If no column matches, the empty string from the start
        ' is returned.
        For Each spalte As FieldInfo In felder
            If SpalteDisplayName = spalte.DisplayName.ToString Then
                Erg = spalte.LogicalName
            End If
        Next

        Return Erg
    End Function

    ''' <param name="TabelleShowName">Showname der Tabelle</param>
    ''' <param name="SpalteLogicalName">Logicalname der Spalte</param>
    ''' <returns>Liste der Spaltenwerte</returns>
    ''' <remarks></remarks>
    Public Shared Function CobraFeldwerteHolen(TabelleShowName As String, SpalteLogicalName As String, addresses As IEnumerable(Of Address)) As List(Of String)
        Dim myList As New List(Of String)
        Dim DBInterface As IDatabaseSchema = CobraMain.Container.ResolveType(Of IDatabaseSchema)()
        Dim mytab As TableInfo = DBInterface.GetTableByName(TabelleShowName)

        Return myList
    End Function

#End Region
End Class
