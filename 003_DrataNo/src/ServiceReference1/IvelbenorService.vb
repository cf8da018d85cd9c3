' Declares the client-side contract of a remote archive service, so that a channel or proxy built
' on it can turn each method call into a request message and each reply into a String. Every
' operation appears twice, as a blocking form and a Task-returning form, and both forms of a pair
' carry the same Action and ReplyAction, so they describe one message exchange and the caller only
' chooses whether to wait or await. Apart from the two parameterless calls, every operation takes
' an Auth string first, and all but SayHello also take a Session string, so a caller has to hold
' both values before using the lookup, search, upload or user-list calls. Results are plain
' strings whose layout is decided by the service, not by anything in this contract.
Option Strict On
Option Explicit On


Namespace ServiceReference1
    
    ''' <summary>
    ''' ConfigurationName is the text that a client endpoint's contract setting in the application
    ''' configuration must carry for the channel factory to pick up that endpoint's address and
    ''' binding. Renaming the interface does not change it, but editing this string does, and then
    ''' the configured endpoint is no longer found. No Namespace is given, so the contract uses the
    ''' default namespace, which is also the prefix that every Action string below repeats.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReference1.IvelbenorService")>  _
    Public Interface IvelbenorService
        
        ''' <summary>
        ''' Action is what the service dispatches the request on, and ReplyAction is what it stamps
        ''' on its answer. If either one drifts from what the service publishes, the request is
        ''' rejected or the reply is not matched. SayHello is the only Auth-taking operation without
        ''' a Session parameter, and DeviceStats travels as one opaque string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SayHello", ReplyAction:="http://tempuri.org/IvelbenorService/SayHelloResponse")>  _
        Function SayHello(ByVal Auth As String, ByVal DeviceStats As String) As String
        
        ''' <summary>
        ''' Shares the Action of SayHello, so this is not a second operation but the Task-based form
        ''' of the same exchange. Awaiting it yields the same string that the blocking call returns,
        ''' and a failed exchange is reported through the task. The same holds for every Async
        ''' member below.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SayHello", ReplyAction:="http://tempuri.org/IvelbenorService/SayHelloResponse")>  _
        Function SayHelloAsync(ByVal Auth As String, ByVal DeviceStats As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Under the default serializer, parameter names such as Auth and Session become element
        ''' names in the request body. Renaming or reordering them here therefore changes the
        ''' message the service receives, even though every caller still compiles. GetArchives, like
        ''' GetLicences, takes only the Auth and Session pair.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetArchives", ReplyAction:="http://tempuri.org/IvelbenorService/GetArchivesResponse")>  _
        Function GetArchives(ByVal Auth As String, ByVal Session As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetArchives", ReplyAction:="http://tempuri.org/IvelbenorService/GetArchivesResponse")>  _
        Function GetArchivesAsync(ByVal Auth As String, ByVal Session As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' From here on most calls add an Archiv string after Session. GetDocumentClasses,
        ''' GetKeyWordFlags and GetKeyWords take exactly the same three strings. Calling the wrong
        ''' one of the three compiles without complaint and only shows up in the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetDocumentClasses", ReplyAction:="http://tempuri.org/IvelbenorService/GetDocumentClassesResponse")>  _
        Function GetDocumentClasses(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetDocumentClasses", ReplyAction:="http://tempuri.org/IvelbenorService/GetDocumentClassesResponse")>  _
        Function GetDocumentClassesAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetKeyWordFlags", ReplyAction:="http://tempuri.org/IvelbenorService/GetKeyWordFlagsResponse")>  _
        Function GetKeyWordFlags(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetKeyWordFlags", ReplyAction:="http://tempuri.org/IvelbenorService/GetKeyWordFlagsResponse")>  _
        Function GetKeyWordFlagsAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Same parameter list as the two operations above; only the Action string tells the
        ''' service which list to return.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetKeyWords", ReplyAction:="http://tempuri.org/IvelbenorService/GetKeyWordsResponse")>  _
        Function GetKeyWords(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetKeyWords", ReplyAction:="http://tempuri.org/IvelbenorService/GetKeyWordsResponse")>  _
        Function GetKeyWordsAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Search and SearchExt have identical parameter lists and differ only in their Action
        ''' strings, so that string alone decides which server operation runs. Encryption is the
        ''' only Boolean in this group. ANDOROR is passed as free text, and nothing in this contract
        ''' limits its value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/Search", ReplyAction:="http://tempuri.org/IvelbenorService/SearchResponse")>  _
        Function Search(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal SearchString As String, ByVal DocumentClass As String, ByVal Encryption As Boolean, ByVal ANDOROR As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/Search", ReplyAction:="http://tempuri.org/IvelbenorService/SearchResponse")>  _
        Function SearchAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal SearchString As String, ByVal DocumentClass As String, ByVal Encryption As Boolean, ByVal ANDOROR As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' A swap between this and Search is invisible to the compiler, because both the signatures
        ''' and the result type are the same. Only the Action and the reply content differ.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SearchExt", ReplyAction:="http://tempuri.org/IvelbenorService/SearchExtResponse")>  _
        Function SearchExt(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal SearchString As String, ByVal DocumentClass As String, ByVal Encryption As Boolean, ByVal ANDOROR As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SearchExt", ReplyAction:="http://tempuri.org/IvelbenorService/SearchExtResponse")>  _
        Function SearchExtAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal SearchString As String, ByVal DocumentClass As String, ByVal Encryption As Boolean, ByVal ANDOROR As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Takes the same six leading parameters as Search, but its seventh String is bound to the
        ''' Fulltext element instead of ANDOROR. A value meant for one therefore lands in the other,
        ''' with no compile error, if the wrong method is chosen.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SearchWithFulltext", ReplyAction:="http://tempuri.org/IvelbenorService/SearchWithFulltextResponse")>  _
        Function SearchWithFulltext(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal SearchString As String, ByVal DocumentClass As String, ByVal Encryption As Boolean, ByVal Fulltext As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SearchWithFulltext", ReplyAction:="http://tempuri.org/IvelbenorService/SearchWithFulltextResponse")>  _
        Function SearchWithFulltextAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal SearchString As String, ByVal DocumentClass As String, ByVal Encryption As Boolean, ByVal Fulltext As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Drops the seventh parameter entirely. A caller moving from SearchWithFulltext to this
        ''' call loses the separate Fulltext string, and only SearchString carries the query.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SearchFulltext", ReplyAction:="http://tempuri.org/IvelbenorService/SearchFulltextResponse")>  _
        Function SearchFulltext(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal SearchString As String, ByVal DocumentClass As String, ByVal Encryption As Boolean) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SearchFulltext", ReplyAction:="http://tempuri.org/IvelbenorService/SearchFulltextResponse")>  _
        Function SearchFulltextAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal SearchString As String, ByVal DocumentClass As String, ByVal Encryption As Boolean) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' GetDocumentBinary and GetDocument take the same four strings and both return String,
        ''' even for binary content. The caller has to decode the reply in whatever text form the
        ''' service uses. DocumentID is serialized under that exact name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetDocumentBinary", ReplyAction:="http://tempuri.org/IvelbenorService/GetDocumentBinaryResponse")>  _
        Function GetDocumentBinary(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal DocumentID As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetDocumentBinary", ReplyAction:="http://tempuri.org/IvelbenorService/GetDocumentBinaryResponse")>  _
        Function GetDocumentBinaryAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal DocumentID As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Differs from GetDocumentBinary only in its Action string, so the two are told apart
        ''' solely by the dispatch address.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetDocument", ReplyAction:="http://tempuri.org/IvelbenorService/GetDocumentResponse")>  _
        Function GetDocument(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal DocumentID As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetDocument", ReplyAction:="http://tempuri.org/IvelbenorService/GetDocumentResponse")>  _
        Function GetDocumentAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal DocumentID As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Takes no Archiv, so the reply is not scoped by an archive argument from the caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetLicences", ReplyAction:="http://tempuri.org/IvelbenorService/GetLicencesResponse")>  _
        Function GetLicences(ByVal Auth As String, ByVal Session As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetLicences", ReplyAction:="http://tempuri.org/IvelbenorService/GetLicencesResponse")>  _
        Function GetLicencesAsync(ByVal Auth As String, ByVal Session As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Parameter is a free string passed through unchanged. This contract does not constrain
        ''' which names are valid.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetParameter", ReplyAction:="http://tempuri.org/IvelbenorService/GetParameterResponse")>  _
        Function GetParameter(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal Parameter As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetParameter", ReplyAction:="http://tempuri.org/IvelbenorService/GetParameterResponse")>  _
        Function GetParameterAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal Parameter As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Like UnZipFile, GetMD5, GetOCR and GetParsedText, this call names a file by a string and
        ''' carries no file content. SendFile is the only operation here with a FileBytes parameter.
        ''' Keywords and Fulltext travel as single strings, so any structure inside them has to be
        ''' agreed with the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SendFileFromFolderToArchive", ReplyAction:="http://tempuri.org/IvelbenorService/SendFileFromFolderToArchiveResponse")>  _
        Function SendFileFromFolderToArchive(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal Filename As String, ByVal Keywords As String, ByVal Fulltext As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SendFileFromFolderToArchive", ReplyAction:="http://tempuri.org/IvelbenorService/SendFileFromFolderToArchiveResponse")>  _
        Function SendFileFromFolderToArchiveAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal Filename As String, ByVal Keywords As String, ByVal Fulltext As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' UnZipFile, GetMD5 and GetParsedText share the Auth, Session and Filename parameter list
        ''' with no Archiv. Their results differ only by Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/UnZipFile", ReplyAction:="http://tempuri.org/IvelbenorService/UnZipFileResponse")>  _
        Function UnZipFile(ByVal Auth As String, ByVal Session As String, ByVal Filename As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/UnZipFile", ReplyAction:="http://tempuri.org/IvelbenorService/UnZipFileResponse")>  _
        Function UnZipFileAsync(ByVal Auth As String, ByVal Session As String, ByVal Filename As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' The reply is a String. Any hash value arrives in the textual form the service chooses,
        ''' so comparisons on the caller's side must produce that same form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetMD5", ReplyAction:="http://tempuri.org/IvelbenorService/GetMD5Response")>  _
        Function GetMD5(ByVal Auth As String, ByVal Session As String, ByVal Filename As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetMD5", ReplyAction:="http://tempuri.org/IvelbenorService/GetMD5Response")>  _
        Function GetMD5Async(ByVal Auth As String, ByVal Session As String, ByVal Filename As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Adds a Mode string after Filename. Its accepted values are not defined by this contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetOCR", ReplyAction:="http://tempuri.org/IvelbenorService/GetOCRResponse")>  _
        Function GetOCR(ByVal Auth As String, ByVal Session As String, ByVal Filename As String, ByVal Mode As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetOCR", ReplyAction:="http://tempuri.org/IvelbenorService/GetOCRResponse")>  _
        Function GetOCRAsync(ByVal Auth As String, ByVal Session As String, ByVal Filename As String, ByVal Mode As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Same parameters as UnZipFile and GetMD5. A wrong method choice here compiles and is only
        ''' visible in the returned text.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetParsedText", ReplyAction:="http://tempuri.org/IvelbenorService/GetParsedTextResponse")>  _
        Function GetParsedText(ByVal Auth As String, ByVal Session As String, ByVal Filename As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetParsedText", ReplyAction:="http://tempuri.org/IvelbenorService/GetParsedTextResponse")>  _
        Function GetParsedTextAsync(ByVal Auth As String, ByVal Session As String, ByVal Filename As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' FileBytes is typed String, so byte content must be turned into text before the call, in
        ''' the form the service decodes. Append is a Boolean, so the service always receives
        ''' exactly true or false for it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SendFile", ReplyAction:="http://tempuri.org/IvelbenorService/SendFileResponse")>  _
        Function SendFile(ByVal Auth As String, ByVal Session As String, ByVal Filename As String, ByVal FileBytes As String, ByVal Append As Boolean) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SendFile", ReplyAction:="http://tempuri.org/IvelbenorService/SendFileResponse")>  _
        Function SendFileAsync(ByVal Auth As String, ByVal Session As String, ByVal Filename As String, ByVal FileBytes As String, ByVal Append As Boolean) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' GetVersion and GetServerTime take no arguments. They are the only operations in the
        ''' contract that send neither Auth nor Session.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetVersion", ReplyAction:="http://tempuri.org/IvelbenorService/GetVersionResponse")>  _
        Function GetVersion() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetVersion", ReplyAction:="http://tempuri.org/IvelbenorService/GetVersionResponse")>  _
        Function GetVersionAsync() As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' The time comes back as a String, so parsing it, and any culture or time-zone handling,
        ''' is left to the caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetServerTime", ReplyAction:="http://tempuri.org/IvelbenorService/GetServerTimeResponse")>  _
        Function GetServerTime() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetServerTime", ReplyAction:="http://tempuri.org/IvelbenorService/GetServerTimeResponse")>  _
        Function GetServerTimeAsync() As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Takes UID, KeyWord and Value as three adjacent strings after Archiv. Their order and
        ''' names fix the element layout of the request, and swapped arguments are not caught at
        ''' compile time.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SetKeyWord", ReplyAction:="http://tempuri.org/IvelbenorService/SetKeyWordResponse")>  _
        Function SetKeyWord(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal UID As String, ByVal KeyWord As String, ByVal Value As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SetKeyWord", ReplyAction:="http://tempuri.org/IvelbenorService/SetKeyWordResponse")>  _
        Function SetKeyWordAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal UID As String, ByVal KeyWord As String, ByVal Value As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Takes only Auth, Session and the new Value, with no Archiv. The change is not scoped by
        ''' an archive argument from the caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SetPassWord", ReplyAction:="http://tempuri.org/IvelbenorService/SetPassWordResponse")>  _
        Function SetPassWord(ByVal Auth As String, ByVal Session As String, ByVal Value As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SetPassWord", ReplyAction:="http://tempuri.org/IvelbenorService/SetPassWordResponse")>  _
        Function SetPassWordAsync(ByVal Auth As String, ByVal Session As String, ByVal Value As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' GetID takes a UID and GetUID takes an ID, so the two mirror each other. Both arguments
        ''' are strings, so passing the wrong kind of identifier compiles.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetID", ReplyAction:="http://tempuri.org/IvelbenorService/GetIDResponse")>  _
        Function GetID(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal UID As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetID", ReplyAction:="http://tempuri.org/IvelbenorService/GetIDResponse")>  _
        Function GetIDAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal UID As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' The parameter is named ID here, while GetDocument uses DocumentID. The element names in
        ''' the two requests therefore differ even where the value may be the same.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetUID", ReplyAction:="http://tempuri.org/IvelbenorService/GetUIDResponse")>  _
        Function GetUID(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal ID As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetUID", ReplyAction:="http://tempuri.org/IvelbenorService/GetUIDResponse")>  _
        Function GetUIDAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal ID As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' GetUserlist and GetGrouplist take the same three strings and are distinguished only by
        ''' Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetUserlist", ReplyAction:="http://tempuri.org/IvelbenorService/GetUserlistResponse")>  _
        Function GetUserlist(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetUserlist", ReplyAction:="http://tempuri.org/IvelbenorService/GetUserlistResponse")>  _
        Function GetUserlistAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As System.Threading.Tasks.Task(Of String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetGrouplist", ReplyAction:="http://tempuri.org/IvelbenorService/GetGrouplistResponse")>  _
        Function GetGrouplist(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetGrouplist", ReplyAction:="http://tempuri.org/IvelbenorService/GetGrouplistResponse")>  _
        Function GetGrouplistAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Uses an ID parameter, not DocumentID or UID. The service reads the value under the
        ''' element name ID.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetDocumentProperties", ReplyAction:="http://tempuri.org/IvelbenorService/GetDocumentPropertiesResponse")>  _
        Function GetDocumentProperties(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal ID As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/GetDocumentProperties", ReplyAction:="http://tempuri.org/IvelbenorService/GetDocumentPropertiesResponse")>  _
        Function GetDocumentPropertiesAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String, ByVal ID As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Carries only Auth, Session and Archiv, with no file name or content. Which images are
        ''' taken is decided entirely on the service side.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SendImagesFromFolderToArchive", ReplyAction:="http://tempuri.org/IvelbenorService/SendImagesFromFolderToArchiveResponse")>  _
        Function SendImagesFromFolderToArchive(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As String
        
        ''' <summary>
        ''' If an operation is added, keep its blocking and Task forms on identical Action and
        ''' ReplyAction strings. That is what lets both forms share one exchange, as every pair
        ''' above does.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IvelbenorService/SendImagesFromFolderToArchive", ReplyAction:="http://tempuri.org/IvelbenorService/SendImagesFromFolderToArchiveResponse")>  _
        Function SendImagesFromFolderToArchiveAsync(ByVal Auth As String, ByVal Session As String, ByVal Archiv As String) As System.Threading.Tasks.Task(Of String)
        
    End Interface
    
End Namespace
