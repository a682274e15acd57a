' Drives the application's internals directly, without a service round trip. interpretXML turns an
' XML reply into a ResultsDataType, and the main form's private createVcard is called through
' reflection to turn that into a contact and an output message. Other tests check ReadSkin colours
' and version, a keys file with two parts, and the credits report after one parse. Load and
' CreateVcard are shared helpers, and each window comes from Open with a keys-file text.
Imports System.IO
Imports System.Reflection
Imports System.Xml

''' <summary>
''' R1 and the rules the jobs rest on: the interpreter and contact creation, ReadSkin, the keys
''' file and the credits report.
''' </summary>
Public Class RulesTests

    Private Shared Function Load(ByVal xml As String) As XmlDocument
        Dim doc As New XmlDocument()
        doc.LoadXml(xml)
        Return doc
    End Function

    Private Shared Function CreateVcard(ByVal window As ExplorerWindow, ByVal result As ResultsNS.ResultsDataType) As Outlook.ContactItem
        ' createVcard is non-public, so it is invoked by reflection on the form in the window's
        ' pane. The new contact is then taken as the last item of the default contacts folder.
        GetType(TalreNex.BRARANIXMainForm).GetMethod("createVcard", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Pane(window), New Object() {result})
        ' LastOrDefault returns Nothing when that folder is empty, and the error test relies on
        ' this.
        Return Contacts(Store(window).GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)).LastOrDefault()
    End Function

    Public Shared Sub R1_ResultsFromInterpreterMakeTheContact()
        Dim doc As XmlDocument = Load("<CalteNixXMLResults><PersonalData><GivenName>Ann</GivenName><FamilyName>Lee</FamilyName><Email>ann@example.com</Email>" &
            "<PostalAddress><AddressLines><AddressLine>1 Main St</AddressLine><AddressLine>Flat 2</AddressLine></AddressLines>" &
            "<Municipality>Springfield</Municipality><Region>ST</Region><PostalCode>00001</PostalCode><CountryCode>US</CountryCode></PostalAddress>" &
            "<VoiceNumbers><PhoneNumber><Label>Work</Label><AreaCode>555</AreaCode><TelNumber>0000</TelNumber></PhoneNumber>" &
            "<PhoneNumber><Label>Cell</Label><AreaCode>555</AreaCode><TelNumber>0101</TelNumber></PhoneNumber></VoiceNumbers>" &
            "<EmploymentHistories><EmployerName>Acme</EmployerName></EmploymentHistories></PersonalData><PlainText>Ann Lee CV</PlainText></CalteNixXMLResults>")
        Dim interpreter As New TalreNex.ALEXinterpreter.interpretXML()
        Dim result As ResultsNS.ResultsDataType = interpreter.process(doc)
        Same(0, result.ErrCode)
        ' Index 1 is the second AddressLine, so lists keep document order.
        Same("Flat 2", result.PersonalData.PostalAddress.AddressLines(1).AddressLine)
        Same("Cell", result.PersonalData.VoiceNumbers(1).Label)
        Using window As ExplorerWindow = Open("code")
            ' The private plain_text field must be set before createVcard runs. The expected Body
            ' equals the PlainText element, so the body is read from this field.
            GetType(TalreNex.BRARANIXMainForm).GetField("plain_text", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Pane(window), interpreter.getPlainText(doc))
            Dim contact As Outlook.ContactItem = CreateVcard(window, result)
            ' Only the first address line reaches the street. The Cell entry becomes "(555) 0101"
            ' as the mobile number, the home number stays empty, and the Work number appears
            ' nowhere.
            Same("Ann|Lee|ann@example.com|Acme|1 Main St|Springfield|ST|00001|US||(555) 0101|Ann Lee CV", String.Join("|", {
                contact.FirstName, contact.LastName, contact.Email1Address, contact.CompanyName, contact.HomeAddressStreet, contact.HomeAddressCity,
                contact.HomeAddressState, contact.HomeAddressPostalCode, contact.HomeAddressCountry, contact.HomeTelephoneNumber, contact.MobileTelephoneNumber, contact.Body}))
            Check(Output(window).EndsWith("Contact (vCard) created for: Ann Lee" & vbLf), Output(window))
        End Using
    End Sub

    Public Shared Sub ErrorReplyAndNamelessResultReportedWithoutOrWithContact()
        Dim interpreter As New TalreNex.ALEXinterpreter.interpretXML()
        ' An error reply carries an ErrorCode and ErrorMessage instead of PersonalData.
        Dim failed As XmlDocument = Load("<?xml version=""1.0"" encoding=""UTF-8""?><CalteNixXMLResults><processingErrors><Error><ErrorCode>701</ErrorCode><ErrorMessage>STATUS: none left</ErrorMessage></Error></processingErrors></CalteNixXMLResults>")
        Dim result As ResultsNS.ResultsDataType = interpreter.process(failed)
        Same("701|STATUS: none left", result.ErrCode & "|" & result.ErrText)
        ' With no PlainText element, getPlainText returns Nothing.
        Same(Nothing, interpreter.getPlainText(failed))
        Using window As ExplorerWindow = Open("code")
            ' An error result must add no contact and must report the message text on its own
            ' line.
            Same(Nothing, CreateVcard(window, result))
            Check(Output(window).EndsWith("No vCard was created due to the following error:" & vbLf & "STATUS: none left" & vbLf), Output(window))
            ' An empty PersonalData still yields a contact, which is logged with the fallback name
            ' text.
            Check(CreateVcard(window, interpreter.process(Load("<CalteNixXMLResults><PersonalData/></CalteNixXMLResults>"))) IsNot Nothing, "contact without name")
            Check(Output(window).EndsWith("Contact (vCard) created for: No name found in resume." & vbLf), Output(window))
        End Using
    End Sub

    Public Shared Sub SkinColoursVersionAndSignup()
        Dim skin As New TalreNex.ReadSkin(Load("<Skin><Version><AppName>A</AppName><Description>D</Description></Version>" &
            "<Forms><FormColorBG>1,2,3</FormColorBG><TextColor>4,5,6</TextColor><TextAreaColorBG>7,8,9</TextAreaColorBG></Forms></Skin>"))
        ' getVersion yields four items: AppName first and Description last. The two middle items
        ' are empty because the skin lacks those elements.
        Same("A||" & "|D", String.Join("|", skin.getVersion()))
        ' The skin has no signup element, yet getSignup still yields "ha".
        Same("ha", skin.getSignup())
        Using asLabel As New TextBox(), asInput As New TextBox()
            skin.skinTextBox(asLabel, True)
            skin.skinTextBox(asInput, False)
            ' Colours are compared with ToArgb because Color equality also compares names. True
            ' means label style: FormColorBG behind TextColor.
            Same(Color.FromArgb(1, 2, 3).ToArgb() & "/" & Color.FromArgb(4, 5, 6).ToArgb(), asLabel.BackColor.ToArgb() & "/" & asLabel.ForeColor.ToArgb())
            ' False means input style: TextAreaColorBG with black text, whatever TextColor says.
            Same(Color.FromArgb(7, 8, 9).ToArgb() & "/" & Color.Black.ToArgb(), asInput.BackColor.ToArgb() & "/" & asInput.ForeColor.ToArgb())
        End Using
    End Sub

    Public Shared Sub KeysFileWithTwoPartsShowsKeyScreen()
        ' A keys file with two comma parts leaves product_code unset and shows the key button. The
        ' file itself must stay unchanged.
        Using window As ExplorerWindow = Open("a,b")
            Same(Nothing, Part(Of String)(Pane(window), "product_code"))
            Check(Part(Of Button)(Pane(window), "key_form_button").Visible, "key screen")
            Same("a,b", File.ReadAllLines(KeysFile)(0))
        End Using
    End Sub

    Public Shared Sub CreditsReportCountsUsedCredits()
        ' With 2 credits and one ParseDocNew call, the report must say 1 used and 1 remaining.
        ' Single also demands exactly one message from the menu click.
        Service.Credits("used-code") = 2
        Service.ParseDocNew("used-code", Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("Ann Lee")))
        Using window As ExplorerWindow = Open("used-code")
            Same("You have used 1 of 2 purchased credits." & vbCrLf & "You have 1 credits remaining." & vbCrLf & vbCrLf,
                 Messages(Sub() Part(Of ToolStripMenuItem)(Pane(window), "CreditsRemainingToolStripMenuItem").PerformClick()).Single())
        End Using
    End Sub
End Class
