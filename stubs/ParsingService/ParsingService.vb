' STAND-IN for the remote SOAP parsing service (urn:ParsingTools), which cannot be reached from here.
'   ParsingService.exe <port>    serves on 127.0.0.1:<port>
' The add-in reaches it through its proxy setting: start the host with http_proxy=http://127.0.0.1:<port>.
' It answers ParseDocNew and retrieveCurrentUsageNew (SOAP 1.1 rpc/encoded); other operations get a
' SOAP fault. It is metered and answers unpaid: a product code has no purchased credits unless code
' among the tests sets some in Credits. For a paid code each ParseDocNew uses one credit and parses the
' document as text: the name from its first non-empty line, the e-mail address and phone numbers by
' pattern, answered in the CalteNixXMLResults format with the plain text.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml

Public Class ParsingService

    Private Const SoapNamespace As String = "http://schemas.xmlsoap.org/soap/envelope/"

    ''' <summary>Purchased credits by product code; only tests add to it.</summary>
    Public ReadOnly Credits As New Dictionary(Of String, Integer)
    Private ReadOnly _used As New Dictionary(Of String, Integer)
    Private ReadOnly _listener As TcpListener

    Public Shared Sub Main(ByVal args() As String)
        Dim service As New ParsingService(CInt(args(0)))
        Console.WriteLine("Parsing service stand-in on 127.0.0.1:" & args(0))
        service.Serve()
    End Sub

    Public Sub New(ByVal port As Integer)
        _listener = New TcpListener(IPAddress.Loopback, port)
        _listener.Start()
    End Sub

    ''' <summary>Serves on a background thread.</summary>
    Public Sub Start()
        Dim thread As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        thread.Start()
    End Sub

    Public Sub Serve()
        Do
            Using client As TcpClient = _listener.AcceptTcpClient()
                Try
                    Answer(client.GetStream())
                Catch ex As Exception
                    Console.WriteLine("Request failed: " & ex.Message)
                End Try
            End Using
        Loop
    End Sub

    ''' <summary>Reads one HTTP POST and writes its SOAP reply.</summary>
    Private Sub Answer(ByVal stream As NetworkStream)
        Dim length As Integer = 0
        Dim line As String = ReadLine(stream)
        Do While line <> ""
            Dim header() As String = line.Split(New Char() {":"c}, 2)
            If header(0).Trim().ToLowerInvariant() = "content-length" Then length = CInt(header(1).Trim())
            If line.ToLowerInvariant().StartsWith("expect:") Then Send(stream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            line = ReadLine(stream)
        Loop
        Dim body(length - 1) As Byte
        Dim read As Integer = 0
        Do While read < length
            read += stream.Read(body, read, length - read)
        Loop

        Dim request As New XmlDocument()
        request.LoadXml(Encoding.UTF8.GetString(body))
        Dim call_ As XmlElement = Nothing
        For Each node As XmlNode In request.GetElementsByTagName("Body", SoapNamespace)(0).ChildNodes
            If TypeOf node Is XmlElement Then call_ = CType(node, XmlElement) : Exit For
        Next
        Dim status As String = "200 OK"
        Dim content As String
        Select Case call_.LocalName
            Case "ParseDocNew"
                content = Reply(call_.LocalName, ParseDocNew(call_("product_code").InnerText, call_("document_data").InnerText))
            Case "retrieveCurrentUsageNew"
                content = Reply(call_.LocalName, RetrieveCurrentUsageNew(call_("product_code").InnerText))
            Case Else
                status = "500 Internal Server Error"
                content = "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>" & call_.LocalName & " is not served by this stand-in</faultstring></soap:Fault>"
        End Select
        Dim envelope As Byte() = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?>" &
            "<soap:Envelope xmlns:soap=""" & SoapNamespace & """ xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:tns=""urn:ParsingTools"">" &
            "<soap:Body soap:encodingStyle=""http://schemas.xmlsoap.org/soap/encoding/"">" & content & "</soap:Body></soap:Envelope>")
        Send(stream, "HTTP/1.1 " & status & vbCrLf & "Content-Type: text/xml; charset=utf-8" & vbCrLf &
             "Content-Length: " & envelope.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(envelope, 0, envelope.Length)
    End Sub

    Private Shared Function Reply(ByVal operation As String, ByVal output As String) As String
        Return "<tns:" & operation & "Response><outputStringSimple xsi:type=""xsd:string"">" &
            System.Security.SecurityElement.Escape(output) & "</outputStringSimple></tns:" & operation & "Response>"
    End Function

    Private Shared Function ReadLine(ByVal stream As Stream) As String
        Dim line As New StringBuilder()
        Dim b As Integer = stream.ReadByte()
        Do While b >= 0 AndAlso b <> 10
            If b <> 13 Then line.Append(ChrW(b))
            b = stream.ReadByte()
        Loop
        Return line.ToString()
    End Function

    Private Shared Sub Send(ByVal stream As Stream, ByVal text As String)
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub

    Private Function Purchased(ByVal code As String) As Integer
        Return If(Credits.ContainsKey(code), Credits(code), 0)
    End Function

    Private Function Used(ByVal code As String) As Integer
        Return If(_used.ContainsKey(code), _used(code), 0)
    End Function

    Public Function RetrieveCurrentUsageNew(ByVal code As String) As String
        Return "<usage usageLimit=""" & Purchased(code) & """ currentUsage=""" & Used(code) &
            """ remainingUsage=""" & (Purchased(code) - Used(code)) & """/>"
    End Function

    Public Function ParseDocNew(ByVal code As String, ByVal documentData As String) As String
        If Used(code) >= Purchased(code) Then Return "STATUS: no credits remain for this product code."
        _used(code) = Used(code) + 1
        Dim text As String = Encoding.UTF8.GetString(Convert.FromBase64String(documentData))
        Dim lines() As String = text.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim name() As String = lines.First(Function(l) l.Trim() <> "").Trim().Split(New Char() {" "c}, 2)

        Dim output As New StringBuilder()
        Using xml As XmlWriter = XmlWriter.Create(output, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            xml.WriteStartElement("CalteNixXMLResults")
            xml.WriteStartElement("PersonalData")
            xml.WriteElementString("GivenName", name(0))
            xml.WriteElementString("FamilyName", If(name.Length > 1, name(1), ""))
            Dim email As Match = Regex.Match(text, "[\w.+-]+@[\w-]+(\.[\w-]+)+")
            If email.Success Then xml.WriteElementString("Email", email.Value)
            xml.WriteStartElement("VoiceNumbers")
            For Each line As String In lines
                For Each phone As Match In Regex.Matches(line, "\(?(\d{3})\)?[ .-]*(\d{3}[ .-]?\d{4})")
                    xml.WriteStartElement("PhoneNumber")
                    xml.WriteElementString("Label", If(Regex.IsMatch(line, "cell|mobile", RegexOptions.IgnoreCase), "Cell", "Home"))
                    xml.WriteElementString("AreaCode", phone.Groups(1).Value)
                    xml.WriteElementString("TelNumber", phone.Groups(2).Value)
                    xml.WriteEndElement()
                Next
            Next
            xml.WriteEndElement()
            xml.WriteEndElement()
            xml.WriteElementString("PlainText", text)
            xml.WriteEndElement()
        End Using
        Return output.ToString()
    End Function
End Class
