Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO

''' <summary>
''' T1 to T15: one test a job, through the add-in as the host stand-in loads it.
''' </summary>
Public Class AddinTests

    Public Shared Sub T1_RegisteredAddinIsLoadedUnregisteredIsNot()
        ' Unregistering first leaves the next window with no add-in to load, so its pane holds
        ' zero controls; Open registers again, so the second window gets the pane.
        Host.CallComFunctions(AddinDll, GetType(ComUnregisterFunctionAttribute))
        Using window As New ExplorerWindow(Host.LoadMailbox(NewMailbox()))
            Same(0, window.Pane.Controls.Count)
        End Using
        Using window As ExplorerWindow = Open("code")
            Check(TypeOf window.Pane.Controls(0) Is TalreNex.BRARANIXMainForm, "pane shown")
        End Using
    End Sub

    Public Shared Sub T2_LoadShowsSkinnedPaneScansContactFoldersAndKeepsHost()
        Using window As ExplorerWindow = Open("code")
            Dim form As TalreNex.BRARANIXMainForm = Pane(window)
            ' The colours are compared as ARGB integers, so only the colour value counts and not
            ' how each Color was made.
            Same(Color.FromArgb(109, 109, 109).ToArgb(), form.BackColor.ToArgb())
            Dim groups As ToolStripItemCollection = Part(Of ToolStripMenuItem)(form, "ChangeContactsGroupToolStripMenuItem").DropDownItems
            ' NewMailbox makes Contacts with the single subfolder Candidates, so the scan lists
            ' the default folder first and then the subfolder; Open has already waited until more
            ' than one entry appeared.
            Same("Contacts|Candidates", String.Join("|", groups.Cast(Of ToolStripItem)().Select(Function(i) i.Text)))
            Dim addin As TalreNex.AddinModule = CType(ADXAddinModule.CurrentInstance, TalreNex.AddinModule)
            ' This is a reference comparison, so it holds only if the pane and the add-in module
            ' share one host application object.
            Check(addin.OutlookApp Is Part(Of Object)(form, "App"), "OutlookApp is the host")
        End Using
    End Sub

    Public Shared Sub T3_ProductCodeFromKeysFile()
        Using window As ExplorerWindow = Open("a,b,c")
            ' From the comma-separated keys text "a,b,c" the form keeps this fixed code, and the
            ' first line of the keys file is rewritten to match it.
            Same("900150983cd24fb0d6963f7d28e17f72", Part(Of String)(Pane(window), "product_code"))
            Same("900150983cd24fb0d6963f7d28e17f72", File.ReadAllLines(KeysFile)(0))
        End Using
        Using window As ExplorerWindow = Open("plain-code")
            ' A code without commas is kept as written and leads straight to the main screen.
            Same("plain-code", Part(Of String)(Pane(window), "product_code"))
            Check(Part(Of Button)(Pane(window), "main_form_convert_button").Visible, "main screen")
        End Using
        ' Open(Nothing) deletes the keys file, so with no code the key screen is shown and the
        ' main screen is hidden.
        Using window As ExplorerWindow = Open(Nothing)
            Check(Part(Of Button)(Pane(window), "key_form_button").Visible, "key screen")
            Check(Not Part(Of Button)(Pane(window), "main_form_convert_button").Visible, "no main screen")
        End Using
    End Sub

    Public Shared Sub T4_KeyScreenRegistersCodeOrGoesBack()
        Using window As ExplorerWindow = Open("old-code")
            Dim form As TalreNex.BRARANIXMainForm = Pane(window)
            Dim code As TextBox = Part(Of TextBox)(form, "key_form_product_code_text_box")
            ' The key manager item opens the key screen even while a code is already registered.
            Part(Of ToolStripMenuItem)(form, "KeyManagerToolStripMenuItem").PerformClick()
            Check(Part(Of Button)(form, "key_form_button").Visible, "key screen")
            code.Text = "typed"
            Part(Of Button)(form, "key_form_back_button").PerformClick()
            Check(Part(Of Button)(form, "main_form_convert_button").Visible, "back on main screen")
            ' Going back throws away the typed text: the keys file still holds the code that Open
            ' wrote.
            Same("old-code", File.ReadAllLines(KeysFile)(0))
            Part(Of ToolStripMenuItem)(form, "KeyManagerToolStripMenuItem").PerformClick()
            code.Text = ""
            ' A blank code brings exactly one message box, and the key screen stays open, so the
            ' next click below can register a code.
            Same("You must enter in your product code.", Messages(Sub() Part(Of Button)(form, "key_form_button").PerformClick()).Single())
            code.Text = "new-code"
            Part(Of Button)(form, "key_form_button").PerformClick()
            ' Registering writes the new code as the first line of the keys file and returns to
            ' the main screen.
            Same("new-code", File.ReadAllLines(KeysFile)(0))
            Check(Part(Of Button)(form, "main_form_convert_button").Visible, "main screen after register")
        End Using
    End Sub

    Public Shared Sub T6_AboutShowsSkinVersion()
        Using window As ExplorerWindow = Open("code")
            ' The About box is one message whose lines are joined by CRLF, with a blank line after
            ' the first line.
            Same("ALEX Desktop for Outlook - 1.0" & vbCrLf & vbCrLf & "CalteNix" & vbCrLf & "Turns resume attachments into Outlook contacts.",
                 Messages(Sub() Part(Of ToolStripMenuItem)(Pane(window), "AboutToolStripMenuItem").PerformClick()).Single())
        End Using
    End Sub

    Public Shared Sub T7_ConvertFromDesktopAddsDocRows()
        Dim folder As String = NewFolder()
        Dim files As New List(Of String)
        ' Fifty-one files is one more than the 50 the add-in allows in a single pick.
        For i As Integer = 1 To 51
            files.Add(Path.Combine(folder, "cv" & i & ".txt"))
            File.WriteAllText(files.Last(), "Person " & i)
        Next
        Using window As ExplorerWindow = Open(Nothing)
            ' Without a registered code the menu refuses at once with a message, so no file dialog
            ' opens.
            Same("You must register your version of ALEX Desktop for Outlook to continue.",
                 Messages(Sub() Part(Of ToolStripMenuItem)(Pane(window), "PaseResumeFromToolStripMenuItem").PerformClick()).Single())
        End Using
        Using window As ExplorerWindow = Open("code")
            Dim menu As ToolStripMenuItem = Part(Of ToolStripMenuItem)(Pane(window), "PaseResumeFromToolStripMenuItem")
            Dim dialog As OpenFileDialog = Part(Of OpenFileDialog)(Pane(window), "ResumeFileOpener")
            ' ChooseFiles types all 51 names, each in quotes, into the dialog and presses Open;
            ' the whole pick is refused, so no row is added.
            Same("You have select more than 50 resumes to convert. Please select 50 or fewer at a time.",
                 ChooseFiles(Sub() menu.PerformClick(), dialog, files).Single())
            Same(0, Rows(window).Count)
            ChooseFiles(Sub() menu.PerformClick(), dialog, files.Take(2))
            ' Each desktop row holds the file name, then the full path, then the kind DOC.
            Same("cv1.txt|" & files(0) & "|DOC", String.Join("|", Rows(window)(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(3).Select(Function(c) c.Text)))
            Same("cv2.txt", Rows(window)(1).Text)
        End Using
    End Sub

    Public Shared Sub T8_DroppedMailsAddEmailRowsPerAttachment()
        Using window As ExplorerWindow = Open("code", NewMailbox("Two resumes", 2))
            DropMails(window, "Resume from Jane", "Two resumes")
            ' Rows follow the order of the mails and then the order of their attachments: jane.txt
            ' from the first mail, then cv1 and cv2 from the second.
            Same("jane.txt|cv1.txt|cv2.txt", String.Join("|", Rows(window).Cast(Of ListViewItem)().Select(Function(r) r.Text)))
            Same("EMAIL", Rows(window)(0).SubItems(2).Text)
            ' For a mail row the second column holds the mail's EntryID instead of a path, and the
            ' check proves it by looking the mail up in the store.
            Check(Store(window).GetItemFromID(Rows(window)(0).SubItems(1).Text) IsNot Nothing, "row holds the mail's EntryID")
        End Using
    End Sub

    Public Shared Sub T9_ConvertUnpaidShowsStatusError()
        ' No test gives credits to unpaid-code, and the service's STATUS reply is shown under the
        ' error line.
        Using window As ExplorerWindow = Open("unpaid-code")
            DropMails(window, "Resume from Jane")
            Rows(window)(0).Selected = True
            Part(Of Button)(Pane(window), "main_form_convert_button").PerformClick()
            Check(Output(window).Contains("No vCard was created due to the following error:" & vbLf & "STATUS: no credits remain"), Output(window))
            ' The rows are cleared even though the conversion failed, and no contact is saved.
            Same(0, Rows(window).Count)
            Same(0, Contacts(Store(window).GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)).Count)
        End Using
    End Sub

    Public Shared Sub T9_ConvertPaidCreatesContactsFromDocAndEmailRows()
        ' Five credits cover the three rows converted below.
        Service.Credits("paid-code") = 5
        Dim resumeFile As String = Path.Combine(NewFolder(), "john.txt"), emptyFile As String = Path.Combine(NewFolder(), "empty.txt")
        ' The text opens with a blank line and writes the number with dashes; the checks below
        ' expect the name John / Q Public and the number (555) 444-0123.
        File.WriteAllText(resumeFile, vbLf & "John Q Public" & vbLf & "Mobile 555-444-0123, john@example.com" & vbLf)
        ' The empty file produces one error line but does not stop the other rows from converting.
        File.WriteAllText(emptyFile, "")
        ' A results file left from an earlier failure does not stop the conversions.
        File.WriteAllText(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "alex_results.xml"), "")
        Using window As ExplorerWindow = Open("paid-code")
            ChooseFiles(Sub() Part(Of ToolStripMenuItem)(Pane(window), "PaseResumeFromToolStripMenuItem").PerformClick(), Part(Of OpenFileDialog)(Pane(window), "ResumeFileOpener"), {resumeFile, emptyFile})
            DropMails(window, "Resume from Jane")
            For Each row As ListViewItem In Rows(window)
                row.Selected = True
            Next
            Part(Of Button)(Pane(window), "main_form_convert_button").PerformClick()
            ' The output follows row order: the two desktop rows picked in the dialog come first,
            ' then the mail row, so the error line sits between the two successes.
            Check(Output(window).Contains("Contact (vCard) created for: John Q Public" & vbLf & "ERROR: Could not convert attachment empty.txt" & vbLf & "Contact (vCard) created for: Jane Doe"), Output(window))
            ' Every selected row is removed after converting, the failed one too.
            Same(0, Rows(window).Count)
            Dim saved As List(Of Outlook.ContactItem) = Contacts(Store(window).GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts))
            ' John's home number stays empty; Jane's Home and Cell lines fill the home and mobile
            ' fields, and the cell number keeps its spaces as (555) 333 0199.
            Same("John|Q Public|john@example.com|(555) 444-0123|", saved(0).FirstName & "|" & saved(0).LastName & "|" & saved(0).Email1Address & "|" & saved(0).MobileTelephoneNumber & "|" & saved(0).HomeTelephoneNumber)
            Same("Jane|Doe|jane.doe@example.com|(555) 222-0100|(555) 333 0199", saved(1).FirstName & "|" & saved(1).LastName & "|" & saved(1).Email1Address & "|" & saved(1).HomeTelephoneNumber & "|" & saved(1).MobileTelephoneNumber)
            ' The contact body is the resume text exactly as it was in the file.
            Same(File.ReadAllText(resumeFile), saved(0).Body)
        End Using
    End Sub

    Public Shared Sub T9_ConvertHarmlessMistakes()
        Using window As ExplorerWindow = Open("code", NewMailbox("Many resumes", 51))
            Dim convert As Button = Part(Of Button)(Pane(window), "main_form_convert_button")
            ' With an empty list the add-in gives a different message than with rows that are not
            ' selected.
            Same("You must select atleast one attachment to create a vCard.", Messages(Sub() convert.PerformClick()).Single())
            DropMails(window, "Many resumes")
            ' The mail's 51 attachments are now rows, but none of them is selected.
            Same("You have selected zero attachments to convert. Please select up to 50.", Messages(Sub() convert.PerformClick()).Single())
            For Each row As ListViewItem In Rows(window)
                row.Selected = True
            Next
            ' With 51 selected the add-in refuses, and all rows stay in the list, as the next
            ' check shows.
            Same("You have selected more than 50 attachments to convert. Please select 50 or fewer at a time.", Messages(Sub() convert.PerformClick()).Single())
            Same(51, Rows(window).Count)
        End Using
    End Sub

    Public Shared Sub T10_RemoveTakesSelectedRowsOnly()
        Using window As ExplorerWindow = Open("code", NewMailbox("Two resumes", 2))
            DropMails(window, "Two resumes")
            ' Only the first row is selected, so the remove button leaves cv2.txt alone.
            Rows(window)(0).Selected = True
            Part(Of Button)(Pane(window), "main_form_remove_button").PerformClick()
            Same("cv2.txt", Rows(window).Cast(Of ListViewItem)().Single().Text)
        End Using
    End Sub

    Public Shared Sub T11_ChosenContactsGroupReceivesNextContact()
        Service.Credits("group-code") = 5
        Using window As ExplorerWindow = Open("group-code")
            Dim groups As ToolStripItemCollection = Part(Of ToolStripMenuItem)(Pane(window), "ChangeContactsGroupToolStripMenuItem").DropDownItems
            ' Item(1) is Candidates, the only subfolder that NewMailbox creates under Contacts.
            Dim candidates As Outlook.MAPIFolder = Store(window).GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts).Folders.Item(1)
            For Each choice As String In {"Candidates", "Contacts"}
                groups.Cast(Of ToolStripItem)().First(Function(i) i.Text = choice).PerformClick()
                ' Exactly one group is checked after each click, so picking a group clears the
                ' check on the other one.
                Same(choice, groups.Cast(Of ToolStripMenuItem)().Single(Function(i) i.Checked).Text)
                ' Jane's mail is dropped again on each pass because a conversion empties the list.
                DropMails(window, "Resume from Jane")
                Rows(window)(0).Selected = True
                Part(Of Button)(Pane(window), "main_form_convert_button").PerformClick()
            Next
            ' One contact lands in each folder, one per pass, in the group chosen just before that
            ' conversion.
            Same(1, Contacts(candidates).Count)
            Same(1, Contacts(Store(window).GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)).Count)
        End Using
    End Sub

    Public Shared Sub T12_CreditsRemainingReportsUsage()
        Using window As ExplorerWindow = Open(Nothing)
            Same("You must register your version of ALEX Desktop for Outlook to continue.",
                 Messages(Sub() Part(Of ToolStripMenuItem)(Pane(window), "CreditsRemainingToolStripMenuItem").PerformClick()).Single())
        End Using
        Using window As ExplorerWindow = Open("unpaid-code")
            ' The usage message is built from the service's 0 limit and 0 usage, and it ends with
            ' two CRLF.
            Same("You have used 0 of 0 purchased credits." & vbCrLf & "You have 0 credits remaining." & vbCrLf & vbCrLf,
                 Messages(Sub() Part(Of ToolStripMenuItem)(Pane(window), "CreditsRemainingToolStripMenuItem").PerformClick()).Single())
        End Using
    End Sub

    Public Shared Sub T13_InviteSendsOneMailPerAddress()
        Using window As ExplorerWindow = Open("code")
            Dim log As String = Nothing
            Dim shown As List(Of String) = Messages(
                Sub() Part(Of ToolStripMenuItem)(Pane(window), "InviteAFriendToolStripMenuItem1").PerformClick(),
                Sub(dialog)
                    Dim box As RichTextBox = Part(Of RichTextBox)(dialog, "to_box")
                    ' Sending with an empty box brings up the only message box this test expects.
                    Part(Of Button)(dialog, "button1").PerformClick()
                    ' Addresses are separated by semicolons, and one mail is sent for each
                    ' address.
                    box.Text = "ann@example.com;bob@example.com"
                    Part(Of Button)(dialog, "button1").PerformClick()
                    ' After sending, the recipient box holds the log: one line for each address,
                    ' marked SENT.
                    log = box.Text.Replace(vbCr, "")
                    ' Closing the dialog ends its modal loop, so the menu click inside Messages
                    ' can return.
                    dialog.Close()
                End Sub)
            Same("Please enter an email address into the text box.", shown.Single())
            Same("Sending ALEX Desktop invitations to:" & vbLf & "ann@example.com - SENT" & vbLf & "bob@example.com - SENT" & vbLf, log)
            Dim sent As Outlook.Items = Store(window).GetDefaultFolder(Outlook.OlDefaultFolders.olFolderSentMail).Items
            Same(2, sent.Count)
            ' The second sent mail goes to bob alone, carrying the same subject and the fixed BCC
            ' list.
            Dim second As Outlook.MailItem = CType(sent.Item(2), Outlook.MailItem)
            Same("bob@example.com|Invitation to try ALEX Desktop for Outlook|invites@caltenix.example, sales@caltenix.example", second.To & "|" & second.Subject & "|" & second.BCC)
            Check(second.HTMLBody.Contains("bob@example.com was invited"), "HTML invitation names the invitee")
        End Using
    End Sub

    Public Shared Sub T14_EmailSupportSendsVersionAndText()
        Using window As ExplorerWindow = Open("code")
            Dim shown As List(Of String) = Messages(
                Sub() Part(Of ToolStripMenuItem)(Pane(window), "EmailSupportToolStripMenuItem").PerformClick(),
                Sub(dialog)
                    ' The first click, with an empty message, shows the prompt; the second click
                    ' sends the mail.
                    Part(Of Button)(dialog, "button1").PerformClick()
                    Part(Of RichTextBox)(dialog, "support_msg").Text = "It does not start."
                    Part(Of Button)(dialog, "button1").PerformClick()
                End Sub)
            Same("Please enter a message into the textbox.|Your support email has been sent.", String.Join("|", shown))
            Dim mail As Outlook.MailItem = CType(Store(window).GetDefaultFolder(Outlook.OlDefaultFolders.olFolderSentMail).Items.Item(1), Outlook.MailItem)
            Same("support@caltenix.example|ALEX Desktop Support", mail.To & "|" & mail.Subject)
            ' The body has the product lines read from the skin file, then two blank lines, then
            ' the user's text.
            Same("ALEX Desktop for Outlook" & vbCrLf & "1.0" & vbCrLf & "CalteNix" & vbCrLf & "Turns resume attachments into Outlook contacts." & vbCrLf & vbCrLf & vbCrLf & "It does not start.", mail.Body)
            ' Without a skin file the dialog shows the error, then still sends the text.
            Dim skin As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "skin_xml.xml")
            ' The skin file is moved back in Finally, so the next tests find it even if this part
            ' throws.
            File.Move(skin, skin & ".away")
            Try
                shown = Messages(
                    Sub() Part(Of ToolStripMenuItem)(Pane(window), "EmailSupportToolStripMenuItem").PerformClick(),
                    Sub(dialog)
                        Part(Of RichTextBox)(dialog, "support_msg").Text = "No skin."
                        Part(Of Button)(dialog, "button1").PerformClick()
                    End Sub)
            Finally
                File.Move(skin & ".away", skin)
            End Try
            ' Last is used because the error box comes before the sent notice.
            Same("Your support email has been sent.", shown.Last())
            ' With no skin file the product lines are missing, so the body begins with the two
            ' line breaks.
            Same(vbCrLf & vbCrLf & "No skin.", CType(Store(window).GetDefaultFolder(Outlook.OlDefaultFolders.olFolderSentMail).Items.Item(2), Outlook.MailItem).Body)
        End Using
    End Sub

    Public Shared Sub T15_ProxyCallsReachTheService()
        Service.Credits("proxy-code") = 3
        Dim proxy As New TalreNex.ParsingToolsService()
        Same("<usage usageLimit=""3"" currentUsage=""0"" remainingUsage=""3""/>", proxy.retrieveCurrentUsageNew("proxy-code"))
        ' The document goes as Base64 of its UTF-8 bytes, with the remaining arguments left empty.
        Check(proxy.ParseDocNew("proxy-code", "a.txt", Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("Ann Lee")), "", "", "", "").Contains("<GivenName>Ann</GivenName>"), "parsed reply")
        Try
            proxy.systemStatus()
            ' This Exception is not a SoapException, so the Catch below lets it through and the
            ' test fails if no fault came.
            Throw New Exception("a fault was expected")
        Catch ex As Web.Services.Protocols.SoapException
        End Try
    End Sub

    Public Shared Sub T5_LinksOpenSignupRefuelAndFaqPages()
        ' The child run opens the two link menu items and the key screen's link, and nothing more.
        If Environment.GetEnvironmentVariable("T5_CHILD") IsNot Nothing Then
            Using window As ExplorerWindow = Open("code")
                Part(Of ToolStripMenuItem)(Pane(window), "PurchaseCreditsToolStripMenuItem").PerformClick()
                Part(Of ToolStripMenuItem)(Pane(window), "FAQsToolStripMenuItem").PerformClick()
                Part(Of ToolStripMenuItem)(Pane(window), "KeyManagerToolStripMenuItem").PerformClick()
                Dim link As LinkLabel = Part(Of LinkLabel)(Pane(window), "key_form_link_label")
                ' The link's first entry is clicked through the protected OnLinkClicked method,
                ' because the link cannot be clicked directly here.
                GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, New Object() {New LinkLabelLinkClickedEventArgs(link.Links(0))})
            End Using
            Return
        End If
        ' Mono cannot open a URL here; its process log shows each URL the add-in asked to open.
        Dim info As New ProcessStartInfo("mono", """" & Assembly.GetExecutingAssembly().Location & """ T5_LinksOpenSignupRefuelAndFaqPages") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        info.EnvironmentVariables("T5_CHILD") = "1"
        info.EnvironmentVariables("http_proxy") = "http://127.0.0.1:18098"
        ' Debug logging of the process layer writes each program the child tries to start into its
        ' output.
        info.EnvironmentVariables("MONO_LOG_LEVEL") = "debug"
        info.EnvironmentVariables("MONO_LOG_MASK") = "io-layer-process"
        Dim log As String
        Using child As Process = Process.Start(info)
            ' Standard error is read in the background while standard output is read to the end,
            ' so a full pipe cannot stall the child.
            Dim errors As Threading.Tasks.Task(Of String) = child.StandardError.ReadToEndAsync()
            log = child.StandardOutput.ReadToEnd() & errors.Result
            child.WaitForExit()
        End Using
        For Each url As String In {"https://www.caltenix.example/desktop/refuel.html?pver=alexdesktop", "http://www.caltenix.example/desktop/faq.html",
                                   "https://www.caltenix.example/desktop/signup.html?show=alex_desktop&ss=true&pver=alexdesktop"}
            ' Each of the three pages must appear in the log as a launch the child tried.
            Check(log.Contains("Couldn't find executable " & url), url)
        Next
        ' The child must report its single test as passed, so a failure inside the child also
        ' fails this test.
        Check(log.Contains("1 passed, 0 failed"), log)
    End Sub
End Class
