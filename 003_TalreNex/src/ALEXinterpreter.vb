' Turns a parsing-service reply, already loaded as an XmlDocument, into a
' ResultsNS.ResultsDataType, or pulls the résumé's plain text out of it. process looks for an
' error node first and, if one is there, returns only its code and message. Otherwise it copies
' each known PersonalData child through ReadText, which yields Nothing for an absent element, so a
' partial reply gives a partly filled result rather than an error. Both public methods start from
' the document element and change nothing in the document, so they can be called on the same reply
' in either order.
Imports System.Xml

Namespace ALEXinterpreter
    ''' <summary>
    ''' Reads the parsing service's CalteNixXMLResults reply. An error reply holds
    ''' processingErrors/Error with ErrorCode and ErrorMessage; a result holds PersonalData, whose
    ''' children are named and nested as the ResultsNS fields, and PlainText, the résumé's text.
    ''' </summary>
    Public Class interpretXML

        Public Function process(ByVal doc As XmlDocument) As ResultsNS.ResultsDataType
            Dim result As New ResultsNS.ResultsDataType
            Dim root As XmlElement = doc.DocumentElement
            Dim errorNode As XmlNode = root.SelectSingleNode("processingErrors/Error")
            If errorNode IsNot Nothing Then
                ' Both ErrorCode and ErrorMessage must be present under Error, and ErrorCode's
                ' text must convert with CInt (for example "42" gives 42); non-numeric text raises
                ' InvalidCastException.
                result.ErrCode = CInt(errorNode.SelectSingleNode("ErrorCode").InnerText)
                result.ErrText = errorNode.SelectSingleNode("ErrorMessage").InnerText
                Return result
            End If
            Dim person As XmlNode = root.SelectSingleNode("PersonalData")
            ' A reply with neither an error node nor PersonalData comes back as a result that this
            ' method has not filled in at all.
            If person Is Nothing Then Return result

            ' Writes go through result.PersonalData and its PostalAddress, EmploymentHistories,
            ' AddressLines and VoiceNumbers members, so these must already exist when a
            ' ResultsDataType is constructed; nothing here creates them.
            Dim data As ResultsNS.PersonalDataType = result.PersonalData
            data.GivenName = ReadText(person, "GivenName")
            data.FamilyName = ReadText(person, "FamilyName")
            data.Email = ReadText(person, "Email")
            ' SelectSingleNode takes the first match in document order, so with several
            ' EmploymentHistories elements only the first EmployerName is kept.
            data.EmploymentHistories.EmployerName = ReadText(person, "EmploymentHistories/EmployerName")
            ' Each AddressLine becomes its own AddressLines entry, in document order; with none,
            ' the list is left as it was.
            For Each line As XmlNode In person.SelectNodes("PostalAddress/AddressLines/AddressLine")
                data.PostalAddress.AddressLines.Add(New ResultsNS.AddressLines With {.AddressLine = line.InnerText})
            Next
            data.PostalAddress.Municipality = ReadText(person, "PostalAddress/Municipality")
            data.PostalAddress.Region = ReadText(person, "PostalAddress/Region")
            data.PostalAddress.PostalCode = ReadText(person, "PostalAddress/PostalCode")
            data.PostalAddress.CountryCode = ReadText(person, "PostalAddress/CountryCode")
            ' Label, AreaCode and TelNumber are read relative to each PhoneNumber node, so one
            ' missing part leaves only that property Nothing on that phone.
            For Each phone As XmlNode In person.SelectNodes("VoiceNumbers/PhoneNumber")
                data.VoiceNumbers.Add(New ResultsNS.PhoneNumber With {
                    .Label = ReadText(phone, "Label"),
                    .AreaCode = ReadText(phone, "AreaCode"),
                    .TelNumber = ReadText(phone, "TelNumber")})
            Next
            Return result
        End Function

        ''' <summary>
        ''' The résumé's plain text, or Nothing when the reply holds none (as an error reply).
        ''' </summary>
        Public Function getPlainText(ByVal doc As XmlDocument) As String
            Return ReadText(doc.DocumentElement, "PlainText")
        End Function

        ''' <summary>
        ''' path is an XPath relative to node, and only its first match is read. InnerText joins the
        ''' text of all descendants. An element that is present but empty gives an empty string, so
        ''' callers can tell it apart from an absent element, which gives Nothing.
        ''' </summary>
        Private Shared Function ReadText(ByVal node As XmlNode, ByVal path As String) As String
            Dim found As XmlNode = node.SelectSingleNode(path)
            If found Is Nothing Then Return Nothing
            Return found.InnerText
        End Function
    End Class
End Namespace
