Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' Wraps each operation of a remote SOAP parsing service in four calling styles, all resting on
''' the base protocol class: a blocking method over Invoke, a Begin/End pair over BeginInvoke
''' and EndInvoke, and an event-driven Async method over InvokeAsync. Every style packs its
''' arguments into an object array in the order of the method's own parameters. The base class
''' then serializes them as an RPC-encoded request for the operation named by the string it is
''' given, and the single string reply comes back as element zero of a result array. For the
''' event style, a per-operation callback field is built on first use and routes the base
''' class's completion into the matching Completed event. The endpoint is set in the constructor
''' and can be replaced through Url before any call.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="ParsingToolsBinding", [Namespace]:="urn:ParsingTools")>  _
Public Class ParsingToolsService
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Each operation has its own completion delegate. It stays Nothing until the first Async
    ''' call of that operation creates it, and every later call of that operation reuses the
    ''' same delegate.
    ''' </summary>
    Private ParseDocOperationCompleted As System.Threading.SendOrPostCallback
    
    Private ParseDocNewOperationCompleted As System.Threading.SendOrPostCallback
    
    Private ParseDoc_fromURLOperationCompleted As System.Threading.SendOrPostCallback
    
    Private checkDocStatusOperationCompleted As System.Threading.SendOrPostCallback
    
    Private retrieveCompletedDocsOperationCompleted As System.Threading.SendOrPostCallback
    
    Private deleteDocumentsOperationCompleted As System.Threading.SendOrPostCallback
    
    Private retrieveCustomerStatsOperationCompleted As System.Threading.SendOrPostCallback
    
    Private retrieveCurrentUsageOperationCompleted As System.Threading.SendOrPostCallback
    
    Private retrieveCurrentUsageNewOperationCompleted As System.Threading.SendOrPostCallback
    
    Private downloadDictionaryOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Although systemStatus takes no arguments, it still needs its own delegate, so that its
    ''' completion raises systemStatusCompleted and not another operation's event.
    ''' </summary>
    Private systemStatusOperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New()
        MyBase.New
        ' Default endpoint for every new instance, over plain HTTP. Reassign Url after
        ' construction and before the first call to send the same operations to another host.
        Me.Url = "http://processing.resumeparser.com/ParsingTools.soap"
    End Sub
    
    '''<remarks/>
    Public Event ParseDocCompleted As ParseDocCompletedEventHandler
    
    '''<remarks/>
    Public Event ParseDocNewCompleted As ParseDocNewCompletedEventHandler
    
    '''<remarks/>
    Public Event ParseDoc_fromURLCompleted As ParseDoc_fromURLCompletedEventHandler
    
    '''<remarks/>
    Public Event checkDocStatusCompleted As checkDocStatusCompletedEventHandler
    
    '''<remarks/>
    Public Event retrieveCompletedDocsCompleted As retrieveCompletedDocsCompletedEventHandler
    
    '''<remarks/>
    Public Event deleteDocumentsCompleted As deleteDocumentsCompletedEventHandler
    
    '''<remarks/>
    Public Event retrieveCustomerStatsCompleted As retrieveCustomerStatsCompletedEventHandler
    
    '''<remarks/>
    Public Event retrieveCurrentUsageCompleted As retrieveCurrentUsageCompletedEventHandler
    
    '''<remarks/>
    Public Event retrieveCurrentUsageNewCompleted As retrieveCurrentUsageNewCompletedEventHandler
    
    '''<remarks/>
    Public Event downloadDictionaryCompleted As downloadDictionaryCompletedEventHandler
    
    '''<remarks/>
    Public Event systemStatusCompleted As systemStatusCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ParsingTools#ParsingTools#ParseDoc", RequestNamespace:="urn:ParsingTools", ResponseNamespace:="urn:ParsingTools")>  _
    Public Function ParseDoc(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String) As <System.Xml.Serialization.SoapElementAttribute("outputStringSimple")> String
        ' Invoke finds this method by the name string through reflection and reads its
        ' SoapRpcMethod attribute to build the request, so the string must match the method
        ' name exactly. The array must list the values in parameter order, because
        ' serialization maps them by position. For example, did goes first and rd ninth;
        ' swapping two entries sends each value under the other's element name without any
        ' error.
        Dim results() As Object = Me.Invoke("ParseDoc", New Object() {did, pid, cid, document_title, document_data, rid, customer_id, URL, rd})
        ' The result array holds the return value first, followed by any out parameters; there
        ' are none here, so element zero is the whole outputStringSimple reply. A SOAP fault
        ' is thrown by Invoke as a SoapException and a transport failure as a WebException, so
        ' reaching this line means the call succeeded.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginParseDoc(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Starts the same request without blocking. The returned IAsyncResult must be passed
        ' to EndParseDoc to obtain the reply, and callback, when not Nothing, runs on a pool
        ' thread once the response arrives, not on the caller's thread.
        Return Me.BeginInvoke("ParseDoc", New Object() {did, pid, cid, document_title, document_data, rid, customer_id, URL, rd}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndParseDoc(ByVal asyncResult As System.IAsyncResult) As String
        ' EndInvoke waits if the request is still running and rethrows any fault or transport
        ' error from it, so a failed Begin call shows up here rather than in BeginParseDoc.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub ParseDocAsync(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String)
        ' Overload without caller state. The completion event then carries Nothing as
        ' UserState, so a handler cannot tell concurrent ParseDoc calls apart by their state.
        Me.ParseDocAsync(did, pid, cid, document_title, document_data, rid, customer_id, URL, rd, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub ParseDocAsync(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String, ByVal userState As Object)
        ' The delegate is created lazily and then cached in the field, so repeated calls
        ' allocate nothing new. The check takes no lock, but two racing threads could only
        ' build equal delegates to the same method.
        If (Me.ParseDocOperationCompleted Is Nothing) Then
            Me.ParseDocOperationCompleted = AddressOf Me.OnParseDocOperationCompleted
        End If
        ' InvokeAsync captures the caller's synchronization context when the call starts, so
        ' the completion delegate, and with it ParseDocCompleted, runs back on that context,
        ' such as a UI thread. userState is kept with the pending call and handed back in the
        ' event arguments. Give each outstanding call a distinct state if it may have to be
        ' cancelled.
        Me.InvokeAsync("ParseDoc", New Object() {did, pid, cid, document_title, document_data, rid, customer_id, URL, rd}, Me.ParseDocOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Receives the base class's completion data typed as Object, because SendOrPostCallback
    ''' has that signature, and turns it into this operation's own event arguments.
    ''' </summary>
    Private Sub OnParseDocOperationCompleted(ByVal arg As Object)
        ' ParseDocCompletedEvent is the backing field VB declares for the ParseDocCompleted
        ' event. It is Nothing while no handler is attached, and in that case the event
        ' arguments are never built.
        If (Not (Me.ParseDocCompletedEvent) Is Nothing) Then
            ' The cast holds because InvokeAsync posts an InvokeCompletedEventArgs to this
            ' callback; any other object would make it throw InvalidCastException.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Results carries the same array Invoke would return, so the reply string sits at
            ' index zero. Handlers should test Error and Cancelled first, because a failed or
            ' cancelled call has no usable reply.
            RaiseEvent ParseDocCompleted(Me, New ParseDocCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ParsingTools#ParsingTools#ParseDocNew", RequestNamespace:="urn:ParsingTools", ResponseNamespace:="urn:ParsingTools")>  _
    Public Function ParseDocNew(ByVal product_code As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String) As <System.Xml.Serialization.SoapElementAttribute("outputStringSimple")> String
        ' Sends product_code in place of the did, pid and cid triple that ParseDoc starts
        ' with. After that, the fields keep ParseDoc's relative order: document_title,
        ' document_data, rid, customer_id, URL, then rd, for seven values in all.
        Dim results() As Object = Me.Invoke("ParseDocNew", New Object() {product_code, document_title, document_data, rid, customer_id, URL, rd})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginParseDocNew(ByVal product_code As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Same seven values in the same order as the blocking form. Pair the result only with
        ' EndParseDocNew, because EndInvoke unpacks whatever operation produced the
        ' IAsyncResult.
        Return Me.BeginInvoke("ParseDocNew", New Object() {product_code, document_title, document_data, rid, customer_id, URL, rd}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndParseDocNew(ByVal asyncResult As System.IAsyncResult) As String
        ' Rethrows any error from the call started by BeginParseDocNew, then returns index
        ' zero of the reply.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub ParseDocNewAsync(ByVal product_code As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String)
        ' Delegates to the stateful overload with Nothing, so ParseDocNewCompleted reports a
        ' Nothing UserState for calls made this way.
        Me.ParseDocNewAsync(product_code, document_title, document_data, rid, customer_id, URL, rd, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub ParseDocNewAsync(ByVal product_code As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String, ByVal userState As Object)
        ' Same lazy caching as in ParseDocAsync, but in a field of its own, so the two
        ' operations never share a completion route.
        If (Me.ParseDocNewOperationCompleted Is Nothing) Then
            Me.ParseDocNewOperationCompleted = AddressOf Me.OnParseDocNewOperationCompleted
        End If
        ' The name string and the cached delegate together tie this request to
        ' OnParseDocNewOperationCompleted and therefore to ParseDocNewCompleted.
        Me.InvokeAsync("ParseDocNew", New Object() {product_code, document_title, document_data, rid, customer_id, URL, rd}, Me.ParseDocNewOperationCompleted, userState)
    End Sub
    
    Private Sub OnParseDocNewOperationCompleted(ByVal arg As Object)
        ' No handler means no event arguments are built. A result that nobody is listening for
        ' is dropped here.
        If (Not (Me.ParseDocNewCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Wraps the same four values as the other completion handlers, but in
            ' ParseDocNewCompletedEventArgs, which is what handlers of this event receive.
            RaiseEvent ParseDocNewCompleted(Me, New ParseDocNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ParsingTools#ParsingTools#ParseDoc_fromURL", RequestNamespace:="urn:ParsingTools", ResponseNamespace:="urn:ParsingTools")>  _
    Public Function ParseDoc_fromURL(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal URL As String, ByVal document_title As String, ByVal rid As String, ByVal customer_id As String, ByVal rd As String) As <System.Xml.Serialization.SoapElementAttribute("outputStringSimple")> String
        ' URL is the fourth value here, before document_title, whereas ParseDoc sends it
        ' eighth. No document_data is sent, so the request carries eight values.
        Dim results() As Object = Me.Invoke("ParseDoc_fromURL", New Object() {did, pid, cid, URL, document_title, rid, customer_id, rd})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginParseDoc_fromURL(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal URL As String, ByVal document_title As String, ByVal rid As String, ByVal customer_id As String, ByVal rd As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The array order must stay identical to the blocking form's, with URL fourth, or the
        ' service receives the title and address swapped.
        Return Me.BeginInvoke("ParseDoc_fromURL", New Object() {did, pid, cid, URL, document_title, rid, customer_id, rd}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndParseDoc_fromURL(ByVal asyncResult As System.IAsyncResult) As String
        ' Unpacks the reply of a BeginParseDoc_fromURL call and rethrows any error it met.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub ParseDoc_fromURLAsync(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal URL As String, ByVal document_title As String, ByVal rid As String, ByVal customer_id As String, ByVal rd As String)
        ' Forwards with Nothing as state, so the completion event carries no way to link the
        ' result to a particular URL.
        Me.ParseDoc_fromURLAsync(did, pid, cid, URL, document_title, rid, customer_id, rd, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub ParseDoc_fromURLAsync(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal URL As String, ByVal document_title As String, ByVal rid As String, ByVal customer_id As String, ByVal rd As String, ByVal userState As Object)
        ' Lazily caches the completion delegate for this operation, as in the other Async
        ' methods.
        If (Me.ParseDoc_fromURLOperationCompleted Is Nothing) Then
            Me.ParseDoc_fromURLOperationCompleted = AddressOf Me.OnParseDoc_fromURLOperationCompleted
        End If
        ' Runs without blocking. Completion is marshalled back to the context that called this
        ' method, and it then raises ParseDoc_fromURLCompleted.
        Me.InvokeAsync("ParseDoc_fromURL", New Object() {did, pid, cid, URL, document_title, rid, customer_id, rd}, Me.ParseDoc_fromURLOperationCompleted, userState)
    End Sub
    
    Private Sub OnParseDoc_fromURLOperationCompleted(ByVal arg As Object)
        ' Tests the backing field of ParseDoc_fromURLCompleted, so no arguments are built
        ' while nothing is subscribed.
        If (Not (Me.ParseDoc_fromURLCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The reply string sits at Results index zero, as in the blocking form; Error
            ' carries any fault instead of it being thrown.
            RaiseEvent ParseDoc_fromURLCompleted(Me, New ParseDoc_fromURLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ParsingTools#ParsingTools#checkDocStatus", RequestNamespace:="urn:ParsingTools", ResponseNamespace:="urn:ParsingTools")>  _
    Public Function checkDocStatus(ByVal did As String, ByVal rid As String, ByVal id As String) As <System.Xml.Serialization.SoapElementAttribute("outputStringSimple")> String
        ' Sends did, rid and id in that order. The status comes back as raw text that is not
        ' interpreted here, so callers must parse it and decide when to ask again.
        Dim results() As Object = Me.Invoke("checkDocStatus", New Object() {did, rid, id})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BegincheckDocStatus(ByVal did As String, ByVal rid As String, ByVal id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Non-blocking status check. A caller polling repeatedly must call EndcheckDocStatus
        ' for each Begin to collect its result or error.
        Return Me.BeginInvoke("checkDocStatus", New Object() {did, rid, id}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndcheckDocStatus(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' Returns the status text from index zero. Any fault from the request was already
        ' thrown by EndInvoke above.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub checkDocStatusAsync(ByVal did As String, ByVal rid As String, ByVal id As String)
        Me.checkDocStatusAsync(did, rid, id, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub checkDocStatusAsync(ByVal did As String, ByVal rid As String, ByVal id As String, ByVal userState As Object)
        ' Cached on first use, like the other completion delegates, so frequent polling
        ' through this method allocates no new delegate.
        If (Me.checkDocStatusOperationCompleted Is Nothing) Then
            Me.checkDocStatusOperationCompleted = AddressOf Me.OncheckDocStatusOperationCompleted
        End If
        ' Each poll started here reports back through checkDocStatusCompleted on the caller's
        ' context. userState lets a handler match a reply to the poll that asked for it.
        Me.InvokeAsync("checkDocStatus", New Object() {did, rid, id}, Me.checkDocStatusOperationCompleted, userState)
    End Sub
    
    Private Sub OncheckDocStatusOperationCompleted(ByVal arg As Object)
        If (Not (Me.checkDocStatusCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent checkDocStatusCompleted(Me, New checkDocStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ParsingTools#ParsingTools#retrieveCompletedDocs", RequestNamespace:="urn:ParsingTools", ResponseNamespace:="urn:ParsingTools")>  _
    Public Function retrieveCompletedDocs(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String) As <System.Xml.Serialization.SoapElementAttribute("outputStringSimple")> String
        ' Sends did, pid, cid, rid and id in that order, the same shape deleteDocuments uses.
        ' The two differ only in the name string, so copying one call into the other without
        ' changing the string would run the other remote operation.
        Dim results() As Object = Me.Invoke("retrieveCompletedDocs", New Object() {did, pid, cid, rid, id})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginretrieveCompletedDocs(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Begins the retrieval without blocking. The whole result string is read before
        ' EndretrieveCompletedDocs can return it.
        Return Me.BeginInvoke("retrieveCompletedDocs", New Object() {did, pid, cid, rid, id}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndretrieveCompletedDocs(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' Index zero is the retrieved content as one string, returned with no parsing here.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub retrieveCompletedDocsAsync(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String)
        Me.retrieveCompletedDocsAsync(did, pid, cid, rid, id, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub retrieveCompletedDocsAsync(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String, ByVal userState As Object)
        If (Me.retrieveCompletedDocsOperationCompleted Is Nothing) Then
            Me.retrieveCompletedDocsOperationCompleted = AddressOf Me.OnretrieveCompletedDocsOperationCompleted
        End If
        ' The completion reaches retrieveCompletedDocsCompleted on the caller's context, with
        ' the retrieved string at Results index zero.
        Me.InvokeAsync("retrieveCompletedDocs", New Object() {did, pid, cid, rid, id}, Me.retrieveCompletedDocsOperationCompleted, userState)
    End Sub
    
    Private Sub OnretrieveCompletedDocsOperationCompleted(ByVal arg As Object)
        If (Not (Me.retrieveCompletedDocsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent retrieveCompletedDocsCompleted(Me, New retrieveCompletedDocsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ParsingTools#ParsingTools#deleteDocuments", RequestNamespace:="urn:ParsingTools", ResponseNamespace:="urn:ParsingTools")>  _
    Public Function deleteDocuments(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String) As <System.Xml.Serialization.SoapElementAttribute("outputStringSimple")> String
        ' The name string selects both the local method that Invoke reflects over and, through
        ' its SoapRpcMethod attribute, the remote action. This literal is therefore what makes
        ' the request a deletion.
        Dim results() As Object = Me.Invoke("deleteDocuments", New Object() {did, pid, cid, rid, id})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BegindeleteDocuments(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Begin and Async variants repeat the same literal, and all three must change together
        ' if the operation is renamed.
        Return Me.BeginInvoke("deleteDocuments", New Object() {did, pid, cid, rid, id}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EnddeleteDocuments(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' Returns the service's reply to the deletion as text. The outcome is not checked
        ' here, so callers must read it.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub deleteDocumentsAsync(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String)
        Me.deleteDocumentsAsync(did, pid, cid, rid, id, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub deleteDocumentsAsync(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String, ByVal userState As Object)
        If (Me.deleteDocumentsOperationCompleted Is Nothing) Then
            Me.deleteDocumentsOperationCompleted = AddressOf Me.OndeleteDocumentsOperationCompleted
        End If
        ' Cancelling this call through CancelAsync stops the proxy waiting for the reply.
        ' Whether the service already acted on the request depends on how far it got.
        Me.InvokeAsync("deleteDocuments", New Object() {did, pid, cid, rid, id}, Me.deleteDocumentsOperationCompleted, userState)
    End Sub
    
    Private Sub OndeleteDocumentsOperationCompleted(ByVal arg As Object)
        If (Not (Me.deleteDocumentsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent deleteDocumentsCompleted(Me, New deleteDocumentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ParsingTools#ParsingTools#retrieveCustomerStats", RequestNamespace:="urn:ParsingTools", ResponseNamespace:="urn:ParsingTools")>  _
    Public Function retrieveCustomerStats(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal date_format As String, ByVal start_date As String, ByVal end_date As String, ByVal customer_id As String) As <System.Xml.Serialization.SoapElementAttribute("outputStringSimple")> String
        ' date_format, start_date and end_date travel as plain strings. Nothing here checks
        ' that the dates match the format or that start comes before end, so the service
        ' decides how to treat a mismatch.
        Dim results() As Object = Me.Invoke("retrieveCustomerStats", New Object() {did, pid, cid, date_format, start_date, end_date, customer_id})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginretrieveCustomerStats(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal date_format As String, ByVal start_date As String, ByVal end_date As String, ByVal customer_id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Same seven values and order as the blocking form, with the three date strings
        ' between cid and customer_id.
        Return Me.BeginInvoke("retrieveCustomerStats", New Object() {did, pid, cid, date_format, start_date, end_date, customer_id}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndretrieveCustomerStats(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub retrieveCustomerStatsAsync(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal date_format As String, ByVal start_date As String, ByVal end_date As String, ByVal customer_id As String)
        Me.retrieveCustomerStatsAsync(did, pid, cid, date_format, start_date, end_date, customer_id, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub retrieveCustomerStatsAsync(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal date_format As String, ByVal start_date As String, ByVal end_date As String, ByVal customer_id As String, ByVal userState As Object)
        If (Me.retrieveCustomerStatsOperationCompleted Is Nothing) Then
            Me.retrieveCustomerStatsOperationCompleted = AddressOf Me.OnretrieveCustomerStatsOperationCompleted
        End If
        ' Completion is raised as retrieveCustomerStatsCompleted, with the statistics text at
        ' Results index zero.
        Me.InvokeAsync("retrieveCustomerStats", New Object() {did, pid, cid, date_format, start_date, end_date, customer_id}, Me.retrieveCustomerStatsOperationCompleted, userState)
    End Sub
    
    Private Sub OnretrieveCustomerStatsOperationCompleted(ByVal arg As Object)
        If (Not (Me.retrieveCustomerStatsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent retrieveCustomerStatsCompleted(Me, New retrieveCustomerStatsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ParsingTools#ParsingTools#retrieveCurrentUsage", RequestNamespace:="urn:ParsingTools", ResponseNamespace:="urn:ParsingTools")>  _
    Public Function retrieveCurrentUsage(ByVal cid As String, ByVal pid As String) As <System.Xml.Serialization.SoapElementAttribute("outputStringSimple")> String
        ' Order here is cid then pid, the reverse of the pid, cid order that ParseDoc,
        ' retrieveCompletedDocs and others use. Arguments copied positionally from one of
        ' those calls would be swapped.
        Dim results() As Object = Me.Invoke("retrieveCurrentUsage", New Object() {cid, pid})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginretrieveCurrentUsage(ByVal cid As String, ByVal pid As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Keeps the same cid, pid order as the blocking form. Reordering only one of the two
        ' would make them disagree.
        Return Me.BeginInvoke("retrieveCurrentUsage", New Object() {cid, pid}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndretrieveCurrentUsage(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub retrieveCurrentUsageAsync(ByVal cid As String, ByVal pid As String)
        Me.retrieveCurrentUsageAsync(cid, pid, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub retrieveCurrentUsageAsync(ByVal cid As String, ByVal pid As String, ByVal userState As Object)
        If (Me.retrieveCurrentUsageOperationCompleted Is Nothing) Then
            Me.retrieveCurrentUsageOperationCompleted = AddressOf Me.OnretrieveCurrentUsageOperationCompleted
        End If
        ' The two-element array follows the cid, pid order of the parameters.
        Me.InvokeAsync("retrieveCurrentUsage", New Object() {cid, pid}, Me.retrieveCurrentUsageOperationCompleted, userState)
    End Sub
    
    Private Sub OnretrieveCurrentUsageOperationCompleted(ByVal arg As Object)
        If (Not (Me.retrieveCurrentUsageCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent retrieveCurrentUsageCompleted(Me, New retrieveCurrentUsageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ParsingTools#ParsingTools#retrieveCurrentUsageNew", RequestNamespace:="urn:ParsingTools", ResponseNamespace:="urn:ParsingTools")>  _
    Public Function retrieveCurrentUsageNew(ByVal product_code As String) As <System.Xml.Serialization.SoapElementAttribute("outputStringSimple")> String
        ' Single-argument usage query keyed by product_code, matching ParseDocNew rather than
        ' the cid and pid form above. Even one value must still be wrapped in an Object array
        ' for Invoke.
        Dim results() As Object = Me.Invoke("retrieveCurrentUsageNew", New Object() {product_code})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginretrieveCurrentUsageNew(ByVal product_code As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Begin form of the product_code usage query, finished by EndretrieveCurrentUsageNew.
        Return Me.BeginInvoke("retrieveCurrentUsageNew", New Object() {product_code}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndretrieveCurrentUsageNew(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub retrieveCurrentUsageNewAsync(ByVal product_code As String)
        Me.retrieveCurrentUsageNewAsync(product_code, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub retrieveCurrentUsageNewAsync(ByVal product_code As String, ByVal userState As Object)
        If (Me.retrieveCurrentUsageNewOperationCompleted Is Nothing) Then
            Me.retrieveCurrentUsageNewOperationCompleted = AddressOf Me.OnretrieveCurrentUsageNewOperationCompleted
        End If
        ' Raises retrieveCurrentUsageNewCompleted, not retrieveCurrentUsageCompleted, so
        ' handlers must subscribe to the event matching the form they call.
        Me.InvokeAsync("retrieveCurrentUsageNew", New Object() {product_code}, Me.retrieveCurrentUsageNewOperationCompleted, userState)
    End Sub
    
    Private Sub OnretrieveCurrentUsageNewOperationCompleted(ByVal arg As Object)
        If (Not (Me.retrieveCurrentUsageNewCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent retrieveCurrentUsageNewCompleted(Me, New retrieveCurrentUsageNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ParsingTools#ParsingTools#downloadDictionary", RequestNamespace:="urn:ParsingTools", ResponseNamespace:="urn:ParsingTools")>  _
    Public Function downloadDictionary(ByVal cid As String, ByVal hid As String, ByVal customer_id As String) As <System.Xml.Serialization.SoapElementAttribute("outputStringSimple")> String
        ' Sends cid, hid and customer_id. hid appears in no other operation. The dictionary
        ' arrives as one string held fully in memory before this method returns.
        Dim results() As Object = Me.Invoke("downloadDictionary", New Object() {cid, hid, customer_id})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BegindownloadDictionary(ByVal cid As String, ByVal hid As String, ByVal customer_id As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The non-blocking form avoids holding the calling thread while the dictionary is
        ' transferred.
        Return Me.BeginInvoke("downloadDictionary", New Object() {cid, hid, customer_id}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EnddownloadDictionary(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub downloadDictionaryAsync(ByVal cid As String, ByVal hid As String, ByVal customer_id As String)
        Me.downloadDictionaryAsync(cid, hid, customer_id, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub downloadDictionaryAsync(ByVal cid As String, ByVal hid As String, ByVal customer_id As String, ByVal userState As Object)
        If (Me.downloadDictionaryOperationCompleted Is Nothing) Then
            Me.downloadDictionaryOperationCompleted = AddressOf Me.OndownloadDictionaryOperationCompleted
        End If
        ' The dictionary text is handed to downloadDictionaryCompleted handlers on the
        ' caller's context.
        Me.InvokeAsync("downloadDictionary", New Object() {cid, hid, customer_id}, Me.downloadDictionaryOperationCompleted, userState)
    End Sub
    
    Private Sub OndownloadDictionaryOperationCompleted(ByVal arg As Object)
        If (Not (Me.downloadDictionaryCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent downloadDictionaryCompleted(Me, New downloadDictionaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ParsingTools#ParsingTools#systemStatus", RequestNamespace:="urn:ParsingTools", ResponseNamespace:="urn:ParsingTools")>  _
    Public Function systemStatus() As <System.Xml.Serialization.SoapElementAttribute("outputStringSimple")> String
        ' New Object(-1) {} is a zero-length array, since an upper bound of -1 gives no
        ' elements. That is how an operation without parameters passes its empty argument list
        ' to Invoke.
        Dim results() As Object = Me.Invoke("systemStatus", New Object(-1) {})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginsystemStatus(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Same empty argument list as the blocking form, so the request body carries only the
        ' operation element.
        Return Me.BeginInvoke("systemStatus", New Object(-1) {}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndsystemStatus(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub systemStatusAsync()
        Me.systemStatusAsync(Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub systemStatusAsync(ByVal userState As Object)
        If (Me.systemStatusOperationCompleted Is Nothing) Then
            Me.systemStatusOperationCompleted = AddressOf Me.OnsystemStatusOperationCompleted
        End If
        ' Needs no arguments, so callers can use it as a cheap reachability check. Its result
        ' still arrives through systemStatusCompleted on the caller's context.
        Me.InvokeAsync("systemStatus", New Object(-1) {}, Me.systemStatusOperationCompleted, userState)
    End Sub
    
    Private Sub OnsystemStatusOperationCompleted(ByVal arg As Object)
        If (Not (Me.systemStatusCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent systemStatusCompleted(Me, New systemStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        ' Shadows hides the base method with the same signature and only forwards to it, so
        ' the effect is the same whether it is called through this type or the base. It aborts
        ' the pending Async call registered under userState, whose completion then reports
        ' Cancelled.
        MyBase.CancelAsync(userState)
    End Sub
End Class
