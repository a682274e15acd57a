Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.ServiceModel

Namespace ParsingToolsServices
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class ParsingToolsPortClient
        Inherits System.ServiceModel.ClientBase(Of ParsingToolsServices.ParsingToolsPort)
        Implements ParsingToolsServices.ParsingToolsPort
        
        ''' <summary>
        ''' Serves as the client for the ParsingToolsPort contract. Every operation below passes its
        ''' arguments unchanged to the channel that ClientBase opens on first use, blocks until the
        ''' reply arrives, and returns the service's string. This parameterless form takes its
        ''' endpoint from the application's configuration, which must then define exactly one
        ''' endpoint for this contract. Call Close when done. After a communication failure the
        ''' client is faulted and should be aborted and replaced, not reused.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint element from configuration, needed when several endpoints exist
        ''' for the contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the named endpoint's binding and behaviours but sends to remoteAddress instead of
        ''' the configured address. The string must parse as an absolute URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Works like the string overload, except that an EndpointAddress can also carry identity
        ''' and headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration at all, because the caller builds the binding and address in
        ''' code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Sends the document body as text in document_data. Arguments go out in declaration order:
        ''' did, pid, cid, document_title, document_data, rid, customer_id, URL, rd. The reply
        ''' string is returned as received and is not parsed here.
        ''' </summary>
        Public Function ParseDoc(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String) As String Implements ParsingToolsServices.ParsingToolsPort.ParseDoc
            Return MyBase.Channel.ParseDoc(did, pid, cid, document_title, document_data, rid, customer_id, URL, rd)
        End Function
        
        ''' <summary>
        ''' Replaces the did, pid and cid trio of ParseDoc with a single product_code. The remaining
        ''' six arguments keep ParseDoc's order.
        ''' </summary>
        Public Function ParseDocNew(ByVal product_code As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String) As String Implements ParsingToolsServices.ParsingToolsPort.ParseDocNew
            Return MyBase.Channel.ParseDocNew(product_code, document_title, document_data, rid, customer_id, URL, rd)
        End Function
        
        ''' <summary>
        ''' The order here differs from ParseDoc: URL comes fourth, ahead of document_title, and
        ''' there is no document_data. Every parameter is a String, so swapped arguments still
        ''' compile; check positions at each call site.
        ''' </summary>
        Public Function ParseDoc_fromURL(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal URL As String, ByVal document_title As String, ByVal rid As String, ByVal customer_id As String, ByVal rd As String) As String Implements ParsingToolsServices.ParsingToolsPort.ParseDoc_fromURL
            Return MyBase.Channel.ParseDoc_fromURL(did, pid, cid, URL, document_title, rid, customer_id, rd)
        End Function
        
        ''' <summary>
        ''' Asks about one submission by did, rid and id. The answer comes back as the service's raw
        ''' string.
        ''' </summary>
        Public Function checkDocStatus(ByVal did As String, ByVal rid As String, ByVal id As String) As String Implements ParsingToolsServices.ParsingToolsPort.checkDocStatus
            Return MyBase.Channel.checkDocStatus(did, rid, id)
        End Function
        
        ''' <summary>
        ''' Takes the same five keys, in the same order, as deleteDocuments. The two calls differ
        ''' only in which operation reaches the service.
        ''' </summary>
        Public Function retrieveCompletedDocs(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String) As String Implements ParsingToolsServices.ParsingToolsPort.retrieveCompletedDocs
            Return MyBase.Channel.retrieveCompletedDocs(did, pid, cid, rid, id)
        End Function
        
        ''' <summary>
        ''' Passes did, pid, cid, rid and id through unchanged; nothing here confirms the deletion
        ''' beyond returning the reply string.
        ''' </summary>
        Public Function deleteDocuments(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String) As String Implements ParsingToolsServices.ParsingToolsPort.deleteDocuments
            Return MyBase.Channel.deleteDocuments(did, pid, cid, rid, id)
        End Function
        
        ''' <summary>
        ''' Dates travel as plain strings. date_format goes alongside start_date and end_date, and
        ''' nothing on this side checks that they agree.
        ''' </summary>
        Public Function retrieveCustomerStats(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal date_format As String, ByVal start_date As String, ByVal end_date As String, ByVal customer_id As String) As String Implements ParsingToolsServices.ParsingToolsPort.retrieveCustomerStats
            Return MyBase.Channel.retrieveCustomerStats(did, pid, cid, date_format, start_date, end_date, customer_id)
        End Function
        
        ''' <summary>
        ''' Keyed by product_code alone, mirroring ParseDocNew.
        ''' </summary>
        Public Function retrieveCurrentUsageNew(ByVal product_code As String) As String Implements ParsingToolsServices.ParsingToolsPort.retrieveCurrentUsageNew
            Return MyBase.Channel.retrieveCurrentUsageNew(product_code)
        End Function
        
        ''' <summary>
        ''' Takes cid before pid, the reverse of the pid, cid order in the other operations; mind
        ''' this when moving arguments between calls.
        ''' </summary>
        Public Function retrieveCurrentUsage(ByVal cid As String, ByVal pid As String) As String Implements ParsingToolsServices.ParsingToolsPort.retrieveCurrentUsage
            Return MyBase.Channel.retrieveCurrentUsage(cid, pid)
        End Function
        
        ''' <summary>
        ''' Sends cid, hid and customer_id; the dictionary content comes back as one string.
        ''' </summary>
        Public Function downloadDictionary(ByVal cid As String, ByVal hid As String, ByVal customer_id As String) As String Implements ParsingToolsServices.ParsingToolsPort.downloadDictionary
            Return MyBase.Channel.downloadDictionary(cid, hid, customer_id)
        End Function
        
        ''' <summary>
        ''' Needs no arguments, so it exercises only the endpoint and binding.
        ''' </summary>
        Public Function systemStatus() As String Implements ParsingToolsServices.ParsingToolsPort.systemStatus
            Return MyBase.Channel.systemStatus
        End Function
    End Class
End Namespace
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ParseDocCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Holds the operation's return values; Result reads only the first slot.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Declared Friend, so only code in this assembly can create these arguments. The results
    ''' array is kept by reference, not copied.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Reading Result rethrows any failure. If the call was cancelled it throws
    ''' InvalidOperationException, and if it failed it throws a TargetInvocationException
    ''' wrapping Error.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' A Nothing element yields Nothing; a non-string element throws
            ' InvalidCastException under CType.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ParseDocNewCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Only the first element is ever read; any others are held but unused by this class.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Result is guarded the same way: no value is handed out for a cancelled or failed call.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ParseDoc_fromURLCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Carries the reply of a URL-based submission once the call completes.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Checking Error or Cancelled first avoids the exception this getter raises for those
    ''' cases.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class checkDocStatusCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Stores the values handed in at completion; the status text sits at index 0.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' The status string is returned as received, so any interpretation is left to the handler.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class retrieveCompletedDocsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The array must hold at least one element, or Result fails on the index.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Exceptions surface here, when Result is read, not when these arguments are created.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class deleteDocumentsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Carries the deletion reply; the other values handed in are ignored.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Result passes the cancellation and error checks before casting slot 0.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class retrieveCustomerStatsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Holds the statistics reply returned by the service.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' The statistics come back as one undivided string for the handler to split.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class retrieveCurrentUsageCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Completion values for the cid, pid usage query are held here.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Throws instead of returning when the usage query failed or was cancelled.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class retrieveCurrentUsageNewCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Completion values for the product_code usage query are held here.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Guards and returns slot 0 the same way as the other Result getters.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class downloadDictionaryCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Stores the dictionary reply delivered at completion.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Reading Result after a failure rethrows the original error wrapped in
    ''' TargetInvocationException.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class systemStatusCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Holds the status reply of the argument-free check.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' A cancelled check raises InvalidOperationException here instead of returning a status.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Handlers receive the sender and a ParseDocCompletedEventArgs, and must read e.Result to get
''' the reply.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
Public Delegate Sub ParseDocCompletedEventHandler(ByVal sender As Object, ByVal e As ParseDocCompletedEventArgs)

''' <summary>
''' Handler signature paired with ParseDocNewCompletedEventArgs.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
Public Delegate Sub ParseDocNewCompletedEventHandler(ByVal sender As Object, ByVal e As ParseDocNewCompletedEventArgs)

''' <summary>
''' Handler signature paired with ParseDoc_fromURLCompletedEventArgs.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
Public Delegate Sub ParseDoc_fromURLCompletedEventHandler(ByVal sender As Object, ByVal e As ParseDoc_fromURLCompletedEventArgs)

''' <summary>
''' A handler for the status result should test e.Error before reading e.Result, which would
''' throw.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
Public Delegate Sub checkDocStatusCompletedEventHandler(ByVal sender As Object, ByVal e As checkDocStatusCompletedEventArgs)

''' <summary>
''' Handler signature paired with retrieveCompletedDocsCompletedEventArgs.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
Public Delegate Sub retrieveCompletedDocsCompletedEventHandler(ByVal sender As Object, ByVal e As retrieveCompletedDocsCompletedEventArgs)

''' <summary>
''' Handler signature paired with deleteDocumentsCompletedEventArgs.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
Public Delegate Sub deleteDocumentsCompletedEventHandler(ByVal sender As Object, ByVal e As deleteDocumentsCompletedEventArgs)

''' <summary>
''' Handler signature paired with retrieveCustomerStatsCompletedEventArgs.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
Public Delegate Sub retrieveCustomerStatsCompletedEventHandler(ByVal sender As Object, ByVal e As retrieveCustomerStatsCompletedEventArgs)

''' <summary>
''' Handler signature for the cid, pid usage query's completion.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
Public Delegate Sub retrieveCurrentUsageCompletedEventHandler(ByVal sender As Object, ByVal e As retrieveCurrentUsageCompletedEventArgs)

''' <summary>
''' Handler signature for the product_code usage query's completion.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
Public Delegate Sub retrieveCurrentUsageNewCompletedEventHandler(ByVal sender As Object, ByVal e As retrieveCurrentUsageNewCompletedEventArgs)

''' <summary>
''' Handler signature paired with downloadDictionaryCompletedEventArgs.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
Public Delegate Sub downloadDictionaryCompletedEventHandler(ByVal sender As Object, ByVal e As downloadDictionaryCompletedEventArgs)

''' <summary>
''' Handler signature paired with systemStatusCompletedEventArgs.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
Public Delegate Sub systemStatusCompletedEventHandler(ByVal sender As Object, ByVal e As systemStatusCompletedEventArgs)
