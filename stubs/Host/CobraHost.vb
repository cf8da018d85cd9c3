' Stand-in for the CRM host's API (Cobra.*), a host program that is not rebuilt here: exactly the
' types and members the add-in calls, behaving plainly. Its data (schema, document fields,
' keyword definitions, users, addresses and their documents) is set by its caller, the example
' host or a test; its services answer from that data.
Imports Cobra.Common.Database.Data
Imports Cobra.Common.Database.Interfaces
Imports Cobra.Common.Database.Schema
Imports Cobra.Common.DocumentManagement

Namespace Cobra.Common

    Public Enum APApplicationType
        Moin16 = 16
        Moin17 = 17
        Moin18 = 18
        Moin19 = 19
        Moin20 = 20
    End Enum

    Public Interface IcobraUser
        ReadOnly Property Shortname As String
        ReadOnly Property Longname As String
    End Interface

    Public Interface IcobraInfo
        ReadOnly Property CurrentUser As IcobraUser
        ReadOnly Property cobraVersion As APApplicationType
    End Interface

    ''' <summary>
    ''' The context the host hands to the add-in
    ''' </summary>
    Public Class CobraInfo
        Implements IcobraInfo, IcobraUser

        Public Property Shortname As String Implements IcobraUser.Shortname
        Public Property Longname As String Implements IcobraUser.Longname
        Public Property cobraVersion As APApplicationType Implements IcobraInfo.cobraVersion

        Public ReadOnly Property CurrentUser As IcobraUser Implements IcobraInfo.CurrentUser
            Get
                Return Me
            End Get
        End Property
    End Class

End Namespace

Namespace Cobra.Common.CobraMain

    ''' <summary>
    ''' The host's service container: the host registers its services, the add-in resolves them
    ''' </summary>
    Public Class Container

        Private Shared ReadOnly Dienste As New Dictionary(Of Type, Object)

        Public Shared Sub Register(Of T)(Dienst As T)
            Dienste(GetType(T)) = Dienst
        End Sub

        Public Shared Function ResolveType(Of T)() As T
            Return CType(Dienste(GetType(T)), T)
        End Function

    End Class

End Namespace

Namespace Cobra.Common.UserManagement

    Public Interface IPrincipal
    End Interface

End Namespace

Namespace Cobra.Common.Database.Schema

    Public Class FieldInfo
        Public Property ID As Integer
        Public Property LogicalName As String
        Public Property DisplayName As String
        Public Property Table As TableInfo

        ''' <summary>
        ''' Table and field by their logical names
        ''' </summary>
        Public ReadOnly Property FullName As String
            Get
                Return Table.LogicalName & "." & LogicalName
            End Get
        End Property

        ''' <summary>
        ''' Table and field by their display names
        ''' </summary>
        Public ReadOnly Property FullCaption As String
            Get
                Return Table.DisplayName & "." & DisplayName
            End Get
        End Property
    End Class

    Public Class TableInfo
        Public Property LogicalName As String
        Public Property DisplayName As String
        Public ReadOnly Property FieldCollection As New DevExpress.Xpo.XPCollection(Of FieldInfo)

        Public ReadOnly Property FullName As String
            Get
                Return LogicalName
            End Get
        End Property

        ''' <summary>
        ''' Adds a field to this table
        ''' </summary>
        Public Function AddField(ID As Integer, LogicalName As String, DisplayName As String) As FieldInfo
            Dim feld As New FieldInfo With {.ID = ID, .LogicalName = LogicalName, .DisplayName = DisplayName, .Table = Me}
            FieldCollection.Add(feld)
            Return feld
        End Function
    End Class

End Namespace

Namespace Cobra.Common.Database.Interfaces

    Public Class UnitOfWork
        Public Property DatabaseName As String
    End Class

    Public Interface IDatabaseSchema
        ReadOnly Property UnitOfWork As UnitOfWork
        Function GetTableByName(Name As String) As TableInfo
    End Interface

    ''' <summary>
    ''' The schema of the loaded database: its name and tables
    ''' </summary>
    Public Class DatabaseSchema
        Implements IDatabaseSchema

        Public ReadOnly Property Tables As New List(Of TableInfo)
        Public ReadOnly Property UnitOfWork As New UnitOfWork Implements IDatabaseSchema.UnitOfWork

        ''' <summary>
        ''' The table with this display name, else Nothing
        ''' </summary>
        Public Function GetTableByName(Name As String) As TableInfo Implements IDatabaseSchema.GetTableByName
            Return Tables.FirstOrDefault(Function(t) t.DisplayName = Name)
        End Function
    End Class

End Namespace

Namespace Cobra.Common.Database.Data

    Public Interface ICurrentViewData
        Function GetValue(FieldName As String) As Object
    End Interface

    ''' <summary>
    ''' An address of the host: its field values and the documents the host holds for it
    ''' </summary>
    Public Class Address
        Implements ICurrentViewData

        Public ReadOnly Property Werte As New Dictionary(Of String, Object)
        Public ReadOnly Property Dokumente As New List(Of DocumentSearchDescriptor)

        Public Function GetMemberValue(FieldName As String) As Object
            Dim wert As Object = Nothing
            Werte.TryGetValue(FieldName, wert)
            Return wert
        End Function

        Public Function GetValue(FieldName As String) As Object Implements ICurrentViewData.GetValue
            Return GetMemberValue(FieldName)
        End Function
    End Class

End Namespace

Namespace Cobra.Common.DocumentManagement

    Public Enum AdressScope
        None = 0
        AdressScope_Nothing = 0
        AdressScope_Address = 1
        AdressScope_Query = 2
        AdressScope_Group = 3
        AdressScope_Folder = 4
    End Enum

    <Flags>
    Public Enum DmsOption
        None = 0
        CanAdd = 1
        CanQuery = 2
        CanOpen = 4
        CanDelete = 8
    End Enum

    Public Enum DmsKeywordType
        Document
        DocumentField
        CustomerProperty
        CustomerAddress
        ProductProperty
        DocumentStatus
        User
        Internal
        Language
        ServerTime
        CobraVersion
        CobraDocumentVersion
        Constant
        Workflow
        Path
        [Date]
    End Enum

    Public Enum SearchItemOptions
        None = 0
        PersonalAddresses = 1
        WorkgroupAddresses = 2
    End Enum

    ''' <summary>
    ''' A keyword definition of a document field
    ''' </summary>
    Public Class DmsKeywordDef
        Public Property Name As String
        Public Property DmsKeywordType As DmsKeywordType
        Public Property DocumentFieldInfo As FieldInfo
    End Class

    ''' <summary>
    ''' A document field with its keyword definitions
    ''' </summary>
    Public Class DocumentFieldInfo
        Public Property Field As FieldInfo
        Public ReadOnly Property DmsKeywordDefs As New List(Of DmsKeywordDef)
    End Class

    ''' <summary>
    ''' A keyword value the host passes with a document
    ''' </summary>
    Public Class DmsKeyword
        Public Property KeywordDef As DmsKeywordDef
        Public Property KeywordName As String
        Public Property KeywordValue As String
    End Class

    Public Class DocumentItem
        Public Property Identifier As String
        Public Property Caption As String
        Public Property DocumentSuffix As String
        Public Property DateCreate As Date
        Public Property DateModified As Date
        Public Property HasDocumentReference As Boolean
        Public Property Provider As String
    End Class

    Public Class MenuItem
        Public Property Caption As String
        Public Property Name As String
        Public Property Image As Image
        Public Property BeginSeperator As Boolean
        Public Property Tooltip As String
    End Class

    Public Class SearchItem
        Public Property Caption As String
        Public Property Enabled As Boolean
        Public Property Options As SearchItemOptions
        Public Property ProviderSettings As String
    End Class

    Public Class SearchItemCollection
        Public Property SearchItems As List(Of SearchItem)
    End Class

    Public Interface IDmsSettings
        Property ProviderSettings As String
        Property SearchItemCollection As SearchItemCollection
        ReadOnly Property DocumentFieldInfos As List(Of DocumentFieldInfo)
    End Interface

    ''' <summary>
    ''' The host's settings of the add-in
    ''' </summary>
    Public Class DmsSettings
        Implements IDmsSettings

        Public Property ProviderSettings As String Implements IDmsSettings.ProviderSettings
        Public Property SearchItemCollection As New SearchItemCollection With {.SearchItems = New List(Of SearchItem)} Implements IDmsSettings.SearchItemCollection
        Public ReadOnly Property DocumentFieldInfos As New List(Of DocumentFieldInfo) Implements IDmsSettings.DocumentFieldInfos
    End Class

    Public Interface ISearchResultItem
        ReadOnly Property Identifier As String
        ReadOnly Property Suffix As String
        Function GetValue(columnName As String) As Object
    End Interface

    Public Interface IQueryResult
        ReadOnly Property DefaultVisibleColumnNames As IEnumerable(Of String)
        ReadOnly Property ResultColumnNames As IEnumerable(Of String)
        ReadOnly Property SearchResultItems As IList(Of ISearchResultItem)
        Function GetColumnTyp(columnName As String) As Type
    End Interface

    Public Class DocumentSearchDescriptor
        Public Property DocumentField As FieldInfo
        Public Property Identifier As String
    End Class

    Public Interface IDmsSearchService
        Function GetAllDocumentsFields() As IEnumerable(Of FieldInfo)
        Function GetDocumentDescriptors(scope As AdressScope, fields As IEnumerable(Of FieldInfo), sortField As String) As List(Of DocumentSearchDescriptor)
    End Interface

    ''' <summary>
    ''' The host's document search: the documents it holds for the addresses of a scope
    ''' </summary>
    Public Class DmsSearchService
        Implements IDmsSearchService

        Public Property Settings As IDmsSettings
        Public ReadOnly Property Adressen As New Dictionary(Of AdressScope, List(Of Address))

        Public Function GetAllDocumentsFields() As IEnumerable(Of FieldInfo) Implements IDmsSearchService.GetAllDocumentsFields
            Return Settings.DocumentFieldInfos.Select(Function(d) d.Field).ToList()
        End Function

        Public Function GetDocumentDescriptors(scope As AdressScope, fields As IEnumerable(Of FieldInfo), sortField As String) As List(Of DocumentSearchDescriptor) Implements IDmsSearchService.GetDocumentDescriptors
            If Not Adressen.ContainsKey(scope) Then Return New List(Of DocumentSearchDescriptor)
            Return Adressen(scope).SelectMany(Function(a) a.Dokumente).Where(Function(d) fields.Contains(d.DocumentField)).ToList()
        End Function
    End Class

    Public Interface IDmsAddIn
        ReadOnly Property Caption As String
        ReadOnly Property Name As String
        ReadOnly Property ProviderVersion As String
        ReadOnly Property Supports As DmsOption
        WriteOnly Property cobraContext As IcobraInfo
        Function Initialize() As Boolean
        Function DeleteDocument(identifier As String) As Boolean
        Sub OnDeleteDocumentItem(field As FieldInfo, documentsToDelete As IEnumerable(Of DocumentItem))
        Sub OnKeywordChanged(field As FieldInfo, document As DocumentItem, newKeyword As DmsKeyword)
        Sub OpenDocument(identifier As String)
        Function RequiresFilename(documentField As FieldInfo, keywords As IEnumerable(Of DmsKeyword)) As Boolean
        Function AddDocument(fileName As String, documentField As FieldInfo, keywords As IEnumerable(Of DmsKeyword)) As DocumentItem
    End Interface

    Public Interface IDmsConfiguration
        Property Settings As IDmsSettings
        Sub OnConfigurationChanged(settings As IDmsSettings)
        Sub OnConfigurationChanging(settings As IDmsSettings)
        Function ShowConfigDialog() As Boolean
    End Interface

    Public Interface IDmsSearch
        ReadOnly Property ToolbarItems As IEnumerable(Of MenuItem)
        Function GetDocumentItem(identifier As String) As DocumentItem
        Function Query(search As SearchItem, scope As AdressScope, addressInfo As ICurrentViewData, addresses As IEnumerable(Of Address)) As IQueryResult
        Function Query(search As SearchItem, scope As AdressScope, from As DateTime, [to] As DateTime, addressInfo As ICurrentViewData, addresses As IEnumerable(Of Address)) As IQueryResult
        Sub ExecuteMenuItem(menuItemName As String, searchResult As ISearchResultItem)
        Function GetContextMenu(searchResult As ISearchResultItem) As IEnumerable(Of MenuItem)
    End Interface

    Public Interface IDmsDocumentStream
        ReadOnly Property SupportsGetFilename As Boolean
        Function GetFilename(identifier As String) As String
        Function GetStream(identifier As String) As IO.Stream
    End Interface

End Namespace

Namespace Cobra.APUtil

    ''' <summary>
    ''' The host's modules; the security module holds the users
    ''' </summary>
    Public Class APModules

        Public Enum ModTYPE
            APSEC
        End Enum

        Public Shared ReadOnly Property Sicherheit As New Cobra.Security.APSec

        Public Shared Function GetModule(Owner As Object, Typ As ModTYPE) As Object
            Return Sicherheit
        End Function

    End Class

End Namespace

Namespace Cobra.Security

    Public Class APUser
        Public Property ShortName As String
        Public Property LongName As String
    End Class

    Public Interface IAPSecNew
        ReadOnly Property Users As List(Of APUser)
    End Interface

    Public Class APSec
        Implements IAPSecNew

        Public ReadOnly Property Users As New List(Of APUser) Implements IAPSecNew.Users
    End Class

End Namespace
