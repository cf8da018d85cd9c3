' Finds the identifiers of documents in an address scope through the DMS search service that is
' resolved from CobraMain's container. The constructor loads the tools library and sets the log
' path from the system info. QuerySearchService then reads every document field, asks for the
' descriptors in the scope, and keeps the identifiers whose field caption matches the requested
' one.
Imports Cobra.Common.DocumentManagement
Imports Cobra.Common
Imports Cobra.Common.Database.Schema

Public Class QueryHelperCobra

    Dim _ZalbefenSysInfo As ZalbefenSysinfo

    Public Sub New(ByVal ZalbefenSysInfo As ZalbefenSysinfo, ByVal ini As IniSettings)

        tools.Lizenztool.InitializeDLL("<LICENSE_KEY>")
        _ZalbefenSysInfo = ZalbefenSysInfo
        tools.log.LogPfadFestlegen(ZalbefenSysInfo.SystemLogfad)

    End Sub

    Public Function QuerySearchService(ByVal scope As AdressScope, ByVal CobraDokfeldFullname As String, ByVal Fullcaption As String) As System.Collections.Generic.List(Of String)
        Dim searchServ As IDmsSearchService
        searchServ = CobraMain.Container.ResolveType(Of IDmsSearchService)()

        Dim DocumentSearchDescriptors As New System.Collections.Generic.List(Of Cobra.Common.DocumentManagement.DocumentSearchDescriptor)
        Dim split As New CobraTables.SplitterTableField
        Dim Feldname As String = split.GetFieldName(CobraDokfeldFullname)
        Dim Tabellenname As String = split.GetTableName(CobraDokfeldFullname)


        '2017.09.25 ---- AB HIER IST EINE ARBEITSKOPIE VON DER QUERYHELPER
        Dim documentList As New List(Of String)

        Try

            ' All document fields are passed so that descriptors can come back for any field;
            ' filtering to one field happens later by caption.
            Dim allDocumentFields As IEnumerable(Of FieldInfo) = searchServ.GetAllDocumentsFields()
            DocumentSearchDescriptors = searchServ.GetDocumentDescriptors(scope, allDocumentFields, "Filename")

            ' Nothing means either no descriptors at all or a logged exception, while an empty
            ' list means descriptors existed but none had the caption or a non-empty identifier.
            If DocumentSearchDescriptors IsNot Nothing AndAlso DocumentSearchDescriptors.Count > 0 Then
                For Each doc As DocumentSearchDescriptor In DocumentSearchDescriptors
                    If doc.DocumentField.FullCaption = Fullcaption Then
                        If doc.Identifier <> String.Empty Then
                            Dim dokID As String = doc.Identifier
                            ' Each backslash is doubled, so C:\Docs\a.pdf is returned as
                            ' C:\\Docs\\a.pdf.
                            dokID = dokID.Replace("\", "\\")
                            documentList.Add(dokID)
                        End If
                    End If
                Next
            Else
                Return Nothing
            End If
            Return documentList
        Catch ex As Exception
            tools.log.Logschreiben("Query Exception: " & ex.Message)
            Return Nothing
        End Try

    End Function
    Public Function QueryIdentifierList(ByVal doklist As System.Collections.Generic.List(Of String), ByVal DokFeld As String)
        Return Nothing
    End Function

End Class
