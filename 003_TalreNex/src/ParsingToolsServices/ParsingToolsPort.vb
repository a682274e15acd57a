Imports System.ServiceModel

Namespace ParsingToolsServices

    ''' <summary>
    ''' The parsing service's operations as a WCF contract, SOAP rpc/encoded in the urn:ParsingTools
    ''' namespace with the same actions as ParsingToolsService. ParsingToolsPortClient implements it.
    ''' </summary>
    <ServiceContract([Namespace]:="urn:ParsingTools", ConfigurationName:="ParsingToolsServices.ParsingToolsPort")>
    <XmlSerializerFormat(Style:=OperationFormatStyle.Rpc, Use:=OperationFormatUse.Encoded)>
    Public Interface ParsingToolsPort

        ''' <summary>
        ''' ReplyAction "*" lets WCF accept a reply carrying any action header, so the service need
        ''' not echo a matching one; every operation below repeats this.
        ''' </summary>
        <OperationContract(Action:="urn:ParsingTools#ParsingTools#ParseDoc", ReplyAction:="*")>
        Function ParseDoc(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String) As <MessageParameter(Name:="outputStringSimple")> String

        <OperationContract(Action:="urn:ParsingTools#ParsingTools#ParseDocNew", ReplyAction:="*")>
        Function ParseDocNew(ByVal product_code As String, ByVal document_title As String, ByVal document_data As String, ByVal rid As String, ByVal customer_id As String, ByVal URL As String, ByVal rd As String) As <MessageParameter(Name:="outputStringSimple")> String

        ''' <summary>
        ''' The parameters come in a different order from ParseDoc: URL comes fourth and there is no
        ''' document_data. Parts are sent in this declared order.
        ''' </summary>
        <OperationContract(Action:="urn:ParsingTools#ParsingTools#ParseDoc_fromURL", ReplyAction:="*")>
        Function ParseDoc_fromURL(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal URL As String, ByVal document_title As String, ByVal rid As String, ByVal customer_id As String, ByVal rd As String) As <MessageParameter(Name:="outputStringSimple")> String

        <OperationContract(Action:="urn:ParsingTools#ParsingTools#checkDocStatus", ReplyAction:="*")>
        Function checkDocStatus(ByVal did As String, ByVal rid As String, ByVal id As String) As <MessageParameter(Name:="outputStringSimple")> String

        <OperationContract(Action:="urn:ParsingTools#ParsingTools#retrieveCompletedDocs", ReplyAction:="*")>
        Function retrieveCompletedDocs(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String) As <MessageParameter(Name:="outputStringSimple")> String

        <OperationContract(Action:="urn:ParsingTools#ParsingTools#deleteDocuments", ReplyAction:="*")>
        Function deleteDocuments(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal rid As String, ByVal id As String) As <MessageParameter(Name:="outputStringSimple")> String

        <OperationContract(Action:="urn:ParsingTools#ParsingTools#retrieveCustomerStats", ReplyAction:="*")>
        Function retrieveCustomerStats(ByVal did As String, ByVal pid As String, ByVal cid As String, ByVal date_format As String, ByVal start_date As String, ByVal end_date As String, ByVal customer_id As String) As <MessageParameter(Name:="outputStringSimple")> String

        <OperationContract(Action:="urn:ParsingTools#ParsingTools#retrieveCurrentUsageNew", ReplyAction:="*")>
        Function retrieveCurrentUsageNew(ByVal product_code As String) As <MessageParameter(Name:="outputStringSimple")> String

        <OperationContract(Action:="urn:ParsingTools#ParsingTools#retrieveCurrentUsage", ReplyAction:="*")>
        Function retrieveCurrentUsage(ByVal cid As String, ByVal pid As String) As <MessageParameter(Name:="outputStringSimple")> String

        <OperationContract(Action:="urn:ParsingTools#ParsingTools#downloadDictionary", ReplyAction:="*")>
        Function downloadDictionary(ByVal cid As String, ByVal hid As String, ByVal customer_id As String) As <MessageParameter(Name:="outputStringSimple")> String

        ''' <summary>
        ''' Takes no arguments, so its rpc body is the bare operation element.
        ''' </summary>
        <OperationContract(Action:="urn:ParsingTools#ParsingTools#systemStatus", ReplyAction:="*")>
        Function systemStatus() As <MessageParameter(Name:="outputStringSimple")> String
    End Interface
End Namespace
