Imports System
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Xml
Imports System.IO
Imports System.Web.Services

Partial Public Class BRARANIXMainForm
    Inherits AddinExpress.OL.ADXOlForm
    ''' <summary>
    ''' Outlook application object taken from the add-in host. Every Outlook call in this form
    ''' (session, explorer selection, item lookup) goes through it, which is why the constructor
    ''' sets it first.
    ''' </summary>
    Dim App As Outlook.Application
    Dim BRARANIXEmailForm As BRARANIXEmailForm
    Dim BRARANIXSupportForm As BRARANIXSupportForm
    ''' <summary>
    ''' Web-service proxy shared by every handler for the life of the form. It serves both the
    ''' credit lookups and the document parsing.
    ''' </summary>
    Dim calteNix As New ParsingToolsService
    ''' <summary>
    ''' Holds either "Key Form" or "Main Form". loadForm compares it exactly, so any other value
    ''' leaves every control's visibility as it was.
    ''' </summary>
    Dim current_form As String
    ''' <summary>
    ''' product_code is sent with every service request. did, pid and cid are filled only when the
    ''' keys file holds three comma-separated parts.
    ''' </summary>
    Dim product_code, did, pid, cid As String
    Dim uploaded_path As New List(Of String)
    Dim uploaded_short As New List(Of String)
    ''' <summary>
    ''' Name of the contacts folder picked in the Change Contacts Group menu. The value "Contacts"
    ''' means the session's default contacts folder is used.
    ''' </summary>
    Dim default_contacts_folder As String = "Contacts"
    ''' <summary>
    ''' Plain text of the most recently parsed résumé. The convert handler sets it just before
    ''' calling createVcard, which copies it into the contact body, so those two steps must stay in
    ''' that order.
    ''' </summary>
    Dim plain_text As String = ""
    ''' <summary>
    ''' Every contact-type folder found by the background scan, including those named "Contacts".
    ''' createVcard searches it by name when a non-default folder has been chosen.
    ''' </summary>
    Dim folder_names As New List(Of Outlook.MAPIFolder)
    ''' <summary>
    ''' The UI thread's context, taken as the form is created. The background scan records each
    ''' folder through it, so folder_names and the menu are changed on the UI thread alone.
    ''' </summary>
    Dim ui_context As System.Threading.SynchronizationContext = System.Threading.SynchronizationContext.Current
    ''' <summary>
    ''' Application-data folder used as scratch space for saved attachments and for the temporary
    ''' results XML file.
    ''' </summary>
    Dim file_path As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    Dim white_list() As String = {".file", ".doc", ".docx", ".txt", ".html", ".htm", ".asp", ".php", ".dot", ".url", ".mht", ".mhtml", ".pab", ".rtf", ".asc", ".ans", ".mcw", ".wps", ".wk1", ".wk3", ".wk4", ".olk", ".scd", ".wri", ".wpd", ".xhtml", ".rtx", ".sgml", ".sgm", ".pdf", ".otf"}

    ''' <summary>
    ''' The constructor reads the stored product code, and that code decides whether the
    ''' registration controls or the attachment list are shown. It then starts the contact-folder
    ''' scan on a separate thread so that Outlook's folder tree is walked without holding up the
    ''' form.
    ''' </summary>
    Public Sub New()
        Me.App = DirectCast(AddinExpress.MSO.ADXAddinModule.CurrentInstance.HostApplication, Outlook.Application)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        product_code = getParsingKeys()
        ' In VB, a String compared with Nothing also matches the empty string, so an empty stored
        ' code also leads to the key form.
        If product_code = Nothing Then
            current_form = "Key Form"
        Else
            current_form = "Main Form"
            key_form_product_code_text_box.Text = product_code
        End If
        Try
            ' The scan fills the contacts-group menu while the form is already showing. Its
            ' results are needed only when the user opens that menu or converts a résumé.
            Dim bg_thread As New System.Threading.Thread(AddressOf BackgroundProcess)
            bg_thread.Start()
        Catch ex As Exception

        End Try

        ' A missing or malformed skin file throws here and the exception is swallowed, so the form
        ' keeps the designer's default look.
        Try
            loadSkin(AppDomain.CurrentDomain.BaseDirectory)
        Catch ex As Exception

        End Try
        Dim colHeader As ColumnHeader = New ColumnHeader
        colHeader.Text = "Attachment File"
        ' A width of 299 keeps the single column inside the list view's fixed width of 303 pixels.
        colHeader.Width = 299
        colHeader.AutoResize(ColumnHeaderAutoResizeStyle.None)
        Me.main_form_attachment_list_view.Columns.Add(colHeader)
        ' Visibility is applied last, after the column exists and the skin has been applied.
        loadForm(current_form)
    End Sub

    ''' <summary>
    ''' Entry point of the scan thread. It starts from the session's top-level folders and recurses
    ''' from there.
    ''' </summary>
    Private Sub BackgroundProcess()
        GetAllContactFolders(App.Session.Folders)
    End Sub
    ''' <summary>
    ''' Outlook collections are 1-based, hence the loop from 1 to Count. Each contact-type folder is
    ''' recorded in folder_names. Those not named "Contacts" also get an unchecked entry under
    ''' Change Contacts Group, with the folder name as its text.
    ''' </summary>
    Private Sub GetAllContactFolders(ByVal folders As Outlook.Folders)
        For int As Integer = 1 To folders.Count
            Try
                If folders.Item(int).DefaultItemType = Outlook.OlItemType.olContactItem Then
                    Dim folder As Outlook.MAPIFolder = folders.Item(int)
                    ui_context.Send(Sub(state)
                        ' Folders named "Contacts" get no menu entry because the designer's Contacts
                        ' entry already stands for the default folder. The Contains check keeps the
                        ' same folder object from being listed twice.
                        If folder.Name <> "Contacts" And Not folder_names.Contains(folder) Then
                            Dim addToolStripMenuItem As New ToolStripMenuItem()

                            addToolStripMenuItem.Checked = False
                            addToolStripMenuItem.CheckOnClick = False
                            addToolStripMenuItem.CheckState = CheckState.Unchecked
                            addToolStripMenuItem.Name = "ContactsToolStripMenuItem" & folder.Name
                            addToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
                            addToolStripMenuItem.Text = folder.Name
                            ChangeContactsGroupToolStripMenuItem.DropDownItems.Add(addToolStripMenuItem)
                        End If
                        ' Added even for folders named "Contacts", so folder_names can hold several
                        ' folders with the same name. createVcard takes the first match.
                        folder_names.Add(folder)
                    End Sub, Nothing)
                End If

            Catch ex As Exception

            End Try
            ' A separate Try, so a failure while reading one folder's item type still lets its
            ' subfolders be scanned. A failure in either block only skips that folder.
            Try
                If folders.Item(int).Folders.Count > 0 Then
                    GetAllContactFolders(folders.Item(int).Folders)
                End If
            Catch e As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Joins location and file name directly, so location must already end in a path separator, as
    ''' AppDomain.BaseDirectory does. Each control is then handed to the skin reader built from the
    ''' loaded document.
    ''' </summary>
    Private Sub loadSkin(ByVal location As String)
        Dim skin_xml As String = "skin_xml.xml"

        Using fs As New System.IO.FileStream(location + skin_xml, FileMode.Open, FileAccess.Read)

            Dim doc As New XmlDocument()

            ' Throws on XML that is not well formed before any control is touched, so a bad file
            ' leaves the whole form unskinned.
            doc.Load(fs)

            Dim skin As New ReadSkin(doc)
            skin.skinForm(Me)
            skin.skinLogo(ad_browser)
            skin.skinMenu(MenuStrip1)
            skin.skinMenuItem(ALEXToolStripMenuItem)
            skin.skinMenuItem(InviteAFriendToolStripMenuItem1)
            skin.skinMenuItem(HelpToolStripMenuItem)
            skin.skinTextArea(main_form_output_rtbox)
            skin.skinLabel(main_form_attachments_label)
            skin.skinListView(main_form_attachment_list_view)
            skin.skinButton(main_form_convert_button)
            skin.skinButton(main_form_remove_button)
            skin.skinTextBox(key_form_text_box, True)
            skin.skinTextBox(key_form_product_code_text_box, False)
            skin.skinLink(key_form_link_label)
            skin.skinLabel(key_form_product_code_label)
            skin.skinButton(key_form_button)
            skin.skinButton(key_form_back_button)

        End Using

    End Sub
    ''' <summary>
    ''' Switches between the two screens by visibility alone. Both screens share key_form_text_box,
    ''' whose text is rewritten with the instructions for the active screen. No controls are created
    ''' or destroyed, so going back and forth keeps the attachment list and the output text.
    ''' </summary>
    Private Sub loadForm(ByRef current As String)
        If current = "Key Form" Then
            Me.key_form_text_box.Visible = True
            Me.key_form_text_box.Text = "Enter the product code found in your signup email. Or, click on the link below to signup and get your product code:"
            Me.key_form_product_code_text_box.Visible = True
            Me.key_form_link_label.Visible = True
            Me.key_form_product_code_label.Visible = True
            Me.key_form_button.Visible = True
            Me.key_form_back_button.Visible = True

            Me.main_form_output_rtbox.Visible = False
            Me.main_form_attachments_label.Visible = False
            Me.main_form_attachment_list_view.Visible = False
            Me.main_form_convert_button.Visible = False
            Me.main_form_remove_button.Visible = False
        End If
        If current = "Main Form" Then
            Me.key_form_text_box.Visible = True
            Me.key_form_text_box.Text = "Drag and drop emails from your active folder into the attachments list to the right. Select the attachments you wish to convert and press the button."
            Me.key_form_product_code_text_box.Visible = False
            Me.key_form_link_label.Visible = False
            Me.key_form_product_code_label.Visible = False
            Me.key_form_button.Visible = False
            Me.key_form_back_button.Visible = False

            Me.main_form_output_rtbox.Visible = True
            Me.main_form_attachments_label.Visible = True
            Me.main_form_attachment_list_view.Visible = True
            Me.main_form_convert_button.Visible = True
            Me.main_form_remove_button.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Hashes the ASCII bytes of the input and returns 32 lowercase hex characters, two per byte of
    ''' the 16-byte digest via "x2". Characters outside ASCII are encoded as "?" before hashing.
    ''' </summary>
    Public Function getMD5Hash(ByVal strToHash As String) As String
        ' First we need to convert the string into bytes, which
        ' means using a text encoder.
        Dim hashProvider As New System.Security.Cryptography.MD5CryptoServiceProvider()

        Dim bytesToHash() As Byte = System.Text.Encoding.ASCII.GetBytes(strToHash)
        Dim strResult As String
        strResult = ""

        ' And take a hash.
        bytesToHash = hashProvider.ComputeHash(bytesToHash)

        ' MD5 is, by design, 128-bits, or 16 bytes (each byte representing two
        ' hexadecimal digits) in length.  Therefore, we can simply take each byte
        ' value, and convert it to Hexadecimal to build a hash string.
        Dim b As Byte
        For Each b In bytesToHash
            strResult += b.ToString("x2")
        Next
        Return strResult
    End Function
    ''' <summary>
    ''' Reads only the first line of parsing_keys.txt in My Documents. Three comma-separated parts,
    ''' e.g. "a,b,c", are joined as "abc" and hashed into the product code. Any other part count
    ''' except one leaves product_code as it was, which on the constructor's call is Nothing.
    ''' Returns Nothing when the file does not exist.
    ''' </summary>
    Private Function getParsingKeys() As String
        Dim temp_text As String = Nothing
        Dim path As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "/parsing_keys.txt"
        If File.Exists(path) Then
            Dim fs = New FileStream(path, FileMode.Open, FileAccess.Read)
            Dim sr As New StreamReader(fs)
            Dim cache As Boolean = False
            Try
                Dim s As String = sr.ReadLine()
                ' An empty first line also equals Nothing here, so it is treated like a missing
                ' code.
                If s <> Nothing Then
                    Dim keys() = s.Split(","c)
                    If keys.Length = 3 Then

                        did = keys(0)
                        pid = keys(1)
                        cid = keys(2)
                        product_code = getMD5Hash(did + pid + cid)
                        cache = True
                    ElseIf keys.Length = 1 Then
                        product_code = keys(0)
                    End If
                    temp_text = product_code
                    sr.Close()
                    fs.Close()
                    ' The file is rewritten only after the reader and stream are closed, because
                    ' FileMode.Truncate needs the read handle released. The file then holds just
                    ' the hashed code, so later starts take the one-part branch and use the line
                    ' as it is. A failed rewrite is ignored, and the code is still returned for
                    ' this session.
                    If cache = True Then
                        Try
                            Dim fs_cache = New FileStream(path, FileMode.Truncate, FileAccess.Write)
                            Dim sw As New StreamWriter(fs_cache)
                            Dim cached_text As String = product_code + vbCrLf
                            sw.WriteLine(cached_text)
                            sw.Close()
                            fs_cache.Close()
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Catch ex As IOException
                MessageBox.Show("Error reading from file. Please enter in the keys manually.", "ALEX Desktop")
            End Try
        End If
        Return temp_text
    End Function
    ''' <summary>
    ''' Returns the whole file as one Base64 string of four characters per three bytes, rounded up;
    ''' a 3,000-byte file gives 4,000 characters. When the file does not exist, the path itself is
    ''' returned unchanged. The length goes through CInt, which throws OverflowException for files
    ''' of 2 GB or more.
    ''' </summary>
    Private Function ConvertFileToBase64(ByRef fn As String) As String
        Dim sReturnString As String = fn
        'First make sure the file exists, then open up a
        'FileStream to it.
        If File.Exists(fn) Then
            Dim oFileStream As FileStream = _
                New FileStream(fn, _
                    FileMode.Open, FileAccess.Read)
            ' Now, place the enire file into a binary reader.
            Dim bytes() As Byte
            Dim oBinaryReader As New BinaryReader(oFileStream)
            ' Read the bytes from the file into the byte array.
            bytes = oBinaryReader.ReadBytes(CInt(oFileStream.Length))
            'Now convert binary array to base64 string.
            sReturnString = Convert.ToBase64String(bytes)
            oBinaryReader.Close()
            oFileStream.Close()
        End If
        Return sReturnString
    End Function
    ''' <summary>
    ''' An ErrCode above zero means the parse failed, and only its text is reported. Otherwise a
    ''' contact is created in the chosen folder and filled from the parsed personal data.
    ''' </summary>
    Private Sub createVcard(ByVal resultset As ResultsNS.ResultsDataType)
        If resultset.ErrCode > 0 Then
            Me.main_form_output_rtbox.Text &= "No vCard was created due to the following error:" + vbCrLf + resultset.ErrText + vbCrLf
        Else
            Dim f As Outlook.MAPIFolder = Me.App.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
            ' When no scanned folder has the chosen name, e.g. because the scan has not finished,
            ' f stays the default contacts folder.
            If default_contacts_folder <> "Contacts" Then
                For Each folder As Outlook.MAPIFolder In folder_names
                    If folder.Name = default_contacts_folder Then
                        f = folder
                        Exit For
                    End If
                Next
            End If
            ' Items.Add creates the contact inside folder f.
            Dim new_card As Outlook.ContactItem = CType(f.Items.Add(Outlook.OlItemType.olContactItem), Outlook.ContactItem)
            new_card.FirstName = resultset.PersonalData.GivenName
            new_card.LastName = resultset.PersonalData.FamilyName
            new_card.Email1Address = resultset.PersonalData.Email
            new_card.CompanyName = resultset.PersonalData.EmploymentHistories.EmployerName
            ' Only the first address line is used. With no lines at all, the street stays unset.
            Dim address_lines_length As Integer = resultset.PersonalData.PostalAddress.AddressLines.Count
            If address_lines_length > 0 Then
                new_card.HomeAddressStreet = resultset.PersonalData.PostalAddress.AddressLines(0).AddressLine
            End If
            new_card.HomeAddressCity = resultset.PersonalData.PostalAddress.Municipality
            new_card.HomeAddressState = resultset.PersonalData.PostalAddress.Region
            new_card.HomeAddressPostalCode = resultset.PersonalData.PostalAddress.PostalCode
            new_card.HomeAddressCountry = resultset.PersonalData.PostalAddress.CountryCode
            Try
                ' Only the labels "Home" and "Cell" are copied, formatted as "(area) number"; area
                ' 555 and number 0100 give "(555) 0100". A later number with the same label
                ' overwrites an earlier one. Any failure skips the remaining numbers, but the
                ' contact is still saved.
                For i As Integer = 0 To resultset.PersonalData.VoiceNumbers.Count - 1
                    Dim label As String = resultset.PersonalData.VoiceNumbers(i).Label
                    If label = "Home" Then
                        new_card.HomeTelephoneNumber = "(" + resultset.PersonalData.VoiceNumbers(i).AreaCode + ") " + resultset.PersonalData.VoiceNumbers(i).TelNumber
                    ElseIf label = "Cell" Then
                        new_card.MobileTelephoneNumber = "(" + resultset.PersonalData.VoiceNumbers(i).AreaCode + ") " + resultset.PersonalData.VoiceNumbers(i).TelNumber
                    End If
                Next
            Catch ex As Exception

            End Try
            new_card.Body = plain_text
            ' Save and move failures are swallowed, and the success message below is still
            ' appended.
            Try
                new_card.Save()
                If default_contacts_folder <> "Contacts" Then
                    new_card = CType(new_card.Move(f), Outlook.ContactItem)
                End If
            Catch ex As Exception

            End Try

            ' An empty or Nothing given name falls to the no-name message.
            If resultset.PersonalData.GivenName <> Nothing Then
                Me.main_form_output_rtbox.Text &= "Contact (vCard) created for: " + resultset.PersonalData.GivenName + " " + resultset.PersonalData.FamilyName + vbCrLf
            Else
                Me.main_form_output_rtbox.Text &= "Contact (vCard) created for: No name found in resume." + vbCrLf
            End If
        End If
    End Sub
   
    ''' <summary>
    ''' Takes the signup code from the skin file and opens the purchase page in the browser, passing
    ''' that code as the pver parameter. Only Process.Start is guarded, so a missing skin file
    ''' throws out of this handler.
    ''' </summary>
    Private Sub PurchaseCreditsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseCreditsToolStripMenuItem.Click
        Dim fileLocation As String
        fileLocation = System.AppDomain.CurrentDomain.BaseDirectory()
        Dim skin_xml As String = "skin_xml.xml"

        Using fs As New System.IO.FileStream(fileLocation + skin_xml, FileMode.Open, FileAccess.Read)

            Dim doc As New XmlDocument()

            doc.Load(fs)

            Dim skin As New ReadSkin(doc)
            Dim fuelPurchaseCode As String = skin.getSignup()
            Try
                System.Diagnostics.Process.Start("https://www.caltenix.example/desktop/refuel.html?pver=" + fuelPurchaseCode)
            Catch ex As Exception
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Opens the FAQ page in the default browser. A failure to launch is ignored.
    ''' </summary>
    Private Sub FAQsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FAQsToolStripMenuItem.Click
        Try
            System.Diagnostics.Process.Start("http://www.caltenix.example/desktop/faq.html")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Works like the purchase handler, but opens the signup page with the same pver code.
    ''' </summary>
    Private Sub key_form_link_label_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles key_form_link_label.LinkClicked
        Dim fileLocation As String
        fileLocation = System.AppDomain.CurrentDomain.BaseDirectory()
        Dim skin_xml As String = "skin_xml.xml"

        Using fs As New System.IO.FileStream(fileLocation + skin_xml, FileMode.Open, FileAccess.Read)

            Dim doc As New XmlDocument()

            doc.Load(fs)

            Dim skin As New ReadSkin(doc)
            Dim fuelPurchaseCode As String = skin.getSignup()
            Try
                System.Diagnostics.Process.Start("https://www.caltenix.example/desktop/signup.html?show=alex_desktop&ss=true&pver=" + fuelPurchaseCode)
            Catch ex As Exception
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Shows the registration controls. The stored code is still in the text box because the
    ''' constructor copied it there.
    ''' </summary>
    Private Sub KeyManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyManagerToolStripMenuItem.Click
        current_form = "Key Form"
        loadForm(current_form)
    End Sub
    ''' <summary>
    ''' Needs a product code. It asks the service for a usage XML string and parses it with the
    ''' resolver turned off, so no external entities are fetched. Any service or parsing failure is
    ''' caught and no report is shown.
    ''' </summary>
    Private Sub CreditsRemainingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreditsRemainingToolStripMenuItem.Click
        If product_code = Nothing Then
            MessageBox.Show("You must register your version of ALEX Desktop for Outlook to continue.", "ALEX Desktop for Outlook")
        Else

            Try
                Dim credits_xml As String = calteNix.retrieveCurrentUsageNew(product_code)

                Dim credits_document As New Xml.XmlDocument()
                credits_document.XmlResolver = Nothing
                credits_document.InnerXml = credits_xml
                Dim credits_root = credits_document.DocumentElement
                Dim current_usage_text As String
                ' CBool turns "0" into False, which displays "0", and any other number into True,
                ' which displays the number as given. A missing or non-numeric attribute throws,
                ' and no report appears.
                If CBool(credits_root.GetAttribute("currentUsage")) Then
                    current_usage_text = credits_root.GetAttribute("currentUsage")
                Else
                    current_usage_text = "0"
                End If
                ' With currentUsage 12, usageLimit 50 and remainingUsage 38, this reads "You have
                ' used 12 of 50 purchased credits." followed by "You have 38 credits remaining."
                Dim credit_report As String = "You have used " + current_usage_text + " of " + credits_root.GetAttribute("usageLimit") + " purchased credits." + vbCrLf _
                + "You have " + credits_root.GetAttribute("remainingUsage") + " credits remaining." + vbCrLf + vbCrLf
                MessageBox.Show(credit_report, "ALEX Desktop - Current Usage Report")
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Replaces the keys file with the typed code as a single line, so the next getParsingKeys
    ''' takes the one-part branch. product_code is also updated in memory, so conversions use the
    ''' new code at once.
    ''' </summary>
    Private Sub key_form_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles key_form_button.Click
        Dim path As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "/parsing_keys.txt"
        If key_form_product_code_text_box.Text <> Nothing Then
            If File.Exists(path) Then
                File.Delete(path)
            End If
            Try
                Dim fs = New FileStream(path, FileMode.Create, FileAccess.Write)
                Dim sw As New StreamWriter(fs)
                Dim codes As String = key_form_product_code_text_box.Text
                product_code = key_form_product_code_text_box.Text
                sw.WriteLine(codes)
                sw.Close()
                fs.Close()
                current_form = "Main Form"
                loadForm(current_form)
            Catch ex As Exception
                MessageBox.Show("Error writting to the file.", "CalteNix Resume Parsing")
            End Try
        Else
            MessageBox.Show("You must enter in your product code.", "CalteNix Resume Parsing")
        End If
    End Sub
    ''' <summary>
    ''' Each chosen file becomes a row holding its short name, its full path and "DOC". The convert
    ''' handler reads that third column to take the file path instead of the email path. A choice of
    ''' more than 50 files is rejected whole and nothing is added.
    ''' </summary>
    Private Sub PaseResumeFromToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaseResumeFromToolStripMenuItem.Click
        If product_code = Nothing Then
            MessageBox.Show("You must register your version of ALEX Desktop for Outlook to continue.", "ALEX Desktop for Outlook")
        Else
            ResumeFileOpener.ShowDialog()
            If ResumeFileOpener.FileNames.Length > 50 Then
                MessageBox.Show("You have select more than 50 resumes to convert. Please select 50 or fewer at a time.", "ALEX Desktop")
            Else
                ' Four slots, with index 3 left as Nothing. The array is reused on every pass,
                ' which works because the ListViewItem constructor copies the strings into new
                ' subitems.
                Dim full_list(3) As String
                For int As Integer = 0 To ResumeFileOpener.FileNames.Length - 1
                    full_list(0) = CStr(ResumeFileOpener.SafeFileNames.GetValue(int)) 'attachment_label
                    full_list(1) = CStr(ResumeFileOpener.FileNames.GetValue(int)) 'file path 
                    full_list(2) = "DOC" ' file type
                    Dim theList As New ListViewItem(full_list)
                    Me.main_form_attachment_list_view.Items.Add(theList)
                Next
            End If

        End If


    End Sub
    ''' <summary>
    ''' Opens the invite dialog modally and hands it the Outlook application.
    ''' </summary>
    Private Sub InviteAFriendToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InviteAFriendToolStripMenuItem1.Click
        BRARANIXEmailForm = New BRARANIXEmailForm(App)
        Try
            BRARANIXEmailForm.ShowDialog()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds the About box from four strings supplied by the skin file: the first two joined by "
    ''' - ", a blank line, then the third and fourth on separate lines.
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim fileLocation As String
        fileLocation = System.AppDomain.CurrentDomain.BaseDirectory()
        Dim skin_xml As String = "skin_xml.xml"

        Using fs As New System.IO.FileStream(fileLocation + skin_xml, FileMode.Open, FileAccess.Read)

            Dim doc As New XmlDocument()

            doc.Load(fs)

            Dim skin As New ReadSkin(doc)
            Dim versionText As String() = skin.getVersion()
            MessageBox.Show(versionText(0) + " - " + versionText(1) + vbCrLf + vbCrLf + versionText(2) + vbCrLf + versionText(3), "ALEX Desktop for Outlook")
        End Using
    End Sub
    ''' <summary>
    ''' Opens the support dialog modally with the Outlook application.
    ''' </summary>
    Private Sub EmailSupportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailSupportToolStripMenuItem.Click
        BRARANIXSupportForm = New BRARANIXSupportForm(App)
        Try
            BRARANIXSupportForm.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Accepts any drag as a copy, because the drop handler ignores the dropped data.
    ''' </summary>
    Private Sub main_form_attachment_list_view_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles main_form_attachment_list_view.DragEnter
        e.Effect = DragDropEffects.Copy

    End Sub
    ''' <summary>
    ''' Reads the active explorer's current selection instead of the dropped data. Every attachment
    ''' of every selected mail adds a row holding the file name, the mail's EntryID and "EMAIL".
    ''' Mails without attachments add nothing. A selected item that is not a mail makes the cast
    ''' throw, the error is shown, and rows already added stay in the list.
    ''' </summary>
    Private Sub main_form_attachment_list_view_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles main_form_attachment_list_view.DragDrop
        Try
            Dim selected_email As Outlook.MailItem = Nothing
            Dim email_information(3) As String
            For int As Integer = 1 To App.ActiveExplorer.Selection.Count
                selected_email = CType(App.ActiveExplorer.Selection.Item(int), Outlook.MailItem)
                For atch_int As Integer = 1 To selected_email.Attachments.Count
                    email_information(0) = selected_email.Attachments.Item(atch_int).FileName
                    email_information(1) = selected_email.EntryID
                    email_information(2) = "EMAIL"


                    Dim theNewList As New ListViewItem(email_information)

                    Me.main_form_attachment_list_view.Items.Add(theNewList)

                Next        
            Next                    
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Converts only the selected rows, one at a time, through the web service. The form is
    ''' disabled for the whole run and re-enabled at the end, after the selected rows are removed.
    ''' </summary>
    Private Sub main_form_convert_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles main_form_convert_button.Click
        Dim error_flag As Boolean = False
        ' Checks the total row count before the selection count, so an empty list gets its own
        ' message.
        If Me.main_form_attachment_list_view.Items.Count = 0 Then
            MessageBox.Show("You must select atleast one attachment to create a vCard.", "ALEX Desktop")
        Else
            Me.Enabled = False
            Dim attachment_name As String
            Dim saved_path As String ' path to where the file is written
            Dim current_file_stream As FileStream ' current file stream of where the file is written (used to open the file)
            Try
                Dim selected As ListView.SelectedListViewItemCollection = Me.main_form_attachment_list_view.SelectedItems
                If selected.Count > 50 Then
                    MessageBox.Show("You have selected more than 50 attachments to convert. Please select 50 or fewer at a time.", "ALEX Desktop")
                    Me.Enabled = True
                    Exit Sub
                ElseIf selected.Count = 0 Then
                    MessageBox.Show("You have selected zero attachments to convert. Please select up to 50.", "ALEX Desktop")
                    Me.Enabled = True
                    Exit Sub

                End If
                Me.main_form_output_rtbox.Text = "Converting documents(s) this may take a moment" + vbCrLf
                Dim int As Integer
                Dim current_email As Outlook.MailItem = Nothing
                For int = 0 To selected.Count - 1
                    ' For EMAIL rows, column 1 holds the EntryID. The mail is only fetched here;
                    ' the block after this If does the conversion.
                    If selected.Item(int).SubItems(2).Text = "EMAIL" Then
                        current_email = CType(Me.App.Session.GetItemFromID(selected.Item(int).SubItems(1).Text), Outlook.MailItem)
                    Else
                        error_flag = False
                        attachment_name = selected.Item(int).SubItems(0).Text
                        saved_path = file_path + "/" + selected.Item(int).SubItems(0).Text
                        Dim converted_64bit As String = Me.ConvertFileToBase64(selected.Item(int).SubItems(1).Text)
                        Try
                            ' Sends the product code, the display name and the Base64 content; the
                            ' four remaining arguments are empty strings.
                            Dim xml As String = Me.calteNix.ParseDocNew(Me.product_code, selected.Item(int).SubItems(0).Text, converted_64bit, "", "", "", "")

                            ' A reply starting with STATUS is plain text, not XML. It is wrapped
                            ' in an error document with code 701 and the reply as the message, so
                            ' the interpreter receives an XML document either way.
                            If xml.StartsWith("STATUS") Then
                                xml = "<?xml version=" + Chr(34) + "1.0" + Chr(34) + " encoding=" + Chr(34) + "UTF-8" + Chr(34) + "?><CalteNixXMLResults><processingErrors><Error><ErrorCode>701</ErrorCode><ErrorMessage>" + xml + "</ErrorMessage></Error></processingErrors></CalteNixXMLResults>"
                            End If
                            Dim xmlFilePath As String = file_path + "/alex_results.xml"

                            ' Every row uses the same fixed file name; a file left from an earlier
                            ' failure is overwritten.
                            Dim fs = New FileStream(xmlFilePath, FileMode.Create, FileAccess.ReadWrite)
                            Dim sw As New StreamWriter(fs)
                            sw.Write(xml)
                            sw.Close()
                            fs.Close()
                            Dim myInterpreter As New ALEXinterpreter.interpretXML
                            Dim myResultset As New ResultsNS.ResultsDataType
                            Try
                                current_file_stream = New FileStream(xmlFilePath, FileMode.Open, FileAccess.Read)
                                Dim xmlDoc As New XmlDocument()
                                ' The resolver is turned off, so the reply's XML cannot pull in
                                ' external resources while loading.
                                xmlDoc.XmlResolver = Nothing
                                xmlDoc.Load(current_file_stream)

                                myResultset = myInterpreter.process(xmlDoc)
                                ' The plain text is captured here for createVcard, which copies it
                                ' into the contact body.
                                plain_text = myInterpreter.getPlainText(xmlDoc)
                                current_file_stream.Close()
                                System.IO.File.Delete(xmlFilePath)

                            Catch ex As Exception

                                main_form_output_rtbox.Text &= "ERROR: Could not convert attachment " + attachment_name + vbCrLf
                                error_flag = True
                            End Try
                            ' On failure, the stream is closed and the temporary file deleted, so
                            ' the next row can create the same file again.
                            If error_flag = False Then
                                createVcard(myResultset)
                            Else
                                current_file_stream.Close()
                                System.IO.File.Delete(xmlFilePath)
                            End If
                        Catch ex As Exception
                            main_form_output_rtbox.Text &= "ERROR: Could not convert attachment " + attachment_name + vbCrLf
                        End Try
                    End If
                    ' current_email is set only for EMAIL rows and reset at the end of this block,
                    ' so file rows never reach it.
                    If Not (current_email Is Nothing) Then
                        For i As Integer = 1 To current_email.Attachments.Count
                            ' Attachments are matched by file name. An email holding two
                            ' attachments with the same name has both converted for one row.
                            If current_email.Attachments.Item(i).FileName = selected.Item(int).SubItems(0).Text Then
                                error_flag = False
                                attachment_name = current_email.Attachments.Item(i).FileName
                                ' Path.GetFileName strips any directory parts from the attachment
                                ' name, so the save stays in the scratch folder. The saved copy is
                                ' deleted right after encoding, before the upload.
                                saved_path = file_path + "/" + Path.GetFileName(current_email.Attachments.Item(i).FileName)
                                current_email.Attachments.Item(i).SaveAsFile(saved_path)
                                Dim converted_64bit As String = Me.ConvertFileToBase64(saved_path)
                                System.IO.File.Delete(saved_path)
                                Try
                                    Dim xml As String = Me.calteNix.ParseDocNew(Me.product_code, current_email.Attachments.Item(i).FileName, converted_64bit, "", "", "", "")

                                    If xml.StartsWith("STATUS") Then
                                        xml = "<?xml version=" + Chr(34) + "1.0" + Chr(34) + " encoding=" + Chr(34) + "UTF-8" + Chr(34) + "?><CalteNixXMLResults><processingErrors><Error><ErrorCode>701</ErrorCode><ErrorMessage>" + xml + "</ErrorMessage></Error></processingErrors></CalteNixXMLResults>"
                                    End If
                                    Dim xmlFilePath As String = file_path + "/alex_results.xml"

                                    Dim fs = New FileStream(xmlFilePath, FileMode.Create, FileAccess.ReadWrite)
                                    Dim sw As New StreamWriter(fs)
                                    sw.Write(xml)
                                    sw.Close()
                                    fs.Close()
                                    Dim myInterpreter As New ALEXinterpreter.interpretXML
                                    Dim myResultset As New ResultsNS.ResultsDataType
                                    Try
                                        current_file_stream = New FileStream(xmlFilePath, FileMode.Open, FileAccess.Read)
                                        Dim xmlDoc As New XmlDocument()
                                        xmlDoc.XmlResolver = Nothing
                                        xmlDoc.Load(current_file_stream)

                                        myResultset = myInterpreter.process(xmlDoc)
                                        plain_text = myInterpreter.getPlainText(xmlDoc)
                                        current_file_stream.Close()
                                        System.IO.File.Delete(xmlFilePath)

                                    Catch ex As Exception

                                        main_form_output_rtbox.Text &= "ERROR: Could not convert attachment " + attachment_name + vbCrLf
                                        error_flag = True
                                    End Try
                                    If error_flag = False Then
                                        createVcard(myResultset)
                                    Else
                                        current_file_stream.Close()
                                        System.IO.File.Delete(xmlFilePath)
                                    End If
                                Catch ex As Exception
                                    main_form_output_rtbox.Text &= "ERROR: Could not convert attachment " + attachment_name + vbCrLf
                                End Try
                            End If
                        Next
                        ' Cleared so that the following row, if it is a file row, skips this
                        ' block.
                        current_email = Nothing
                    End If
                Next
            Catch ex As Exception
                ' Stops all remaining rows. The message names the last attachment reached before
                ' the failure.
                main_form_output_rtbox.Text &= "Could not open attachment " + attachment_name + " for conversion" + vbCrLf
            End Try
            ' Selected rows are removed whether or not they converted. This step is always reached
            ' because errors above are caught.
            For Each Item As ListViewItem In Me.main_form_attachment_list_view.SelectedItems()
                Item.Remove()
            Next
            Me.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Works like a radio group: the entry whose text matches the clicked one is checked and all
    ''' the others unchecked. default_contacts_folder takes that text, and createVcard reads it on
    ''' the next conversion; picking "Contacts" returns to the default folder.
    ''' </summary>
    Private Sub toolStripDropDownItem_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ChangeContactsGroupToolStripMenuItem.DropDownItemClicked
        For Each menu_item As ToolStripMenuItem In Me.ChangeContactsGroupToolStripMenuItem.DropDownItems
            If menu_item.Text = e.ClickedItem.Text Then
                menu_item.Checked = True
                menu_item.CheckState = CheckState.Checked
                default_contacts_folder = menu_item.Text
            Else
                menu_item.Checked = False
                menu_item.CheckState = CheckState.Unchecked
            End If
        Next
    End Sub
    ''' <summary>
    ''' Removes the selected rows from the list only. No files or mails are touched.
    ''' </summary>
    Private Sub main_form_remove_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles main_form_remove_button.Click
        For Each Item As System.Windows.Forms.ListViewItem In Me.main_form_attachment_list_view.SelectedItems()
            Item.Remove()
        Next
    End Sub
    ''' <summary>
    ''' Returns to the attachment screen without saving, leaving product_code unchanged.
    ''' </summary>
    Private Sub key_form_back_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles key_form_back_button.Click
        current_form = "Main Form"
        loadForm(current_form)
    End Sub
End Class
