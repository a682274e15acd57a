Imports System
Imports System.IO
Imports System.Xml
Imports System.Windows.Forms.VisualStyles
Imports System.Windows.Forms

Imports Outlook = Microsoft.Office.Interop.Outlook

Partial Public Class BRARANIXEmailForm
#Region "Create form BRARANIXEmailForm"

    ''' <summary>
    ''' A reference to the Outlook application. Assigned in the constructor method.
    ''' </summary>
    ''' <remarks>Do not assign this variable yourself.</remarks>
    Private App As Outlook.Application

    ''' <summary>
    ''' A reference to the current message. Assigned while sending invitations.
    ''' </summary>
    ''' <remarks>Do not assign this variable yourself.</remarks>
    Private _message As Outlook.MailItem

    ''' <summary>
    ''' Creates an <see langword="BRARANIXEmailForm"/> form.
    ''' </summary>
    Public Sub New(ByRef _app As Outlook.Application)

        MyBase.New()

        ' Stored before InitializeComponent so the reference is in place for button1_Click; the
        ' caller's Outlook.Application is only read here, never reassigned, despite being passed
        ' ByRef.
        App = _app

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Skinning runs after InitializeComponent because it restyles the controls created there;
        ' any failure, including a missing skin file, is shown in a message box and the form keeps
        ' whatever styling was applied before the failure.
        Try
            ' The skin file name is appended straight onto this path, so it must end with a
            ' directory separator, which the application base directory normally does.
            loadSkin(AppDomain.CurrentDomain.BaseDirectory)
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "CalteNix Resume Parsing")
        End Try
    End Sub

    ''' <summary>
    ''' Loads a skin from those stored in XML file.
    ''' </summary>
    Private Sub loadSkin(ByVal location As String)
        'This method will load a skin defined in an XML file.
        Dim file_name As String = "skin_xml.xml"
        'open a new file stream reader
        Using FS As New System.IO.FileStream(location + file_name, IO.FileMode.Open, FileAccess.Read)

            'create the XMLDocument to hole the XML and load the contents
            Dim _doc As New XmlDocument()
            ' With no resolver, loading does not fetch external resources such as DTDs or entities
            ' referenced from the skin file.
            _doc.XmlResolver = Nothing
            _doc.Load(FS)

            ' One ReadSkin wraps the loaded document and is applied to each control in turn; the
            ' file stream stays open until all of them are done, or one of them fails.
            Dim skinner As New ReadSkin(_doc)
            skinner.skinLogo(add_browser)
            skinner.skinForm(Me)
            skinner.skinTextBox(textBox1, True)
            skinner.skinTextArea(to_box)
            skinner.skinButton(button1)
        End Using
    End Sub

#End Region

#Region "Form events and code"

    ''' <summary>
    ''' Sends an invitation to each entered email address.
    ''' </summary>
    Private Sub button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button1.Click
        ' Only an exactly empty box is rejected; whitespace passes through to the send loop, and
        ' empty entries between semicolons are dropped.
        If to_box.Text = "" Then
            MessageBox.Show("Please enter an email address into the text box.", "ALEX Desktop")
            Return
        End If

        Try
            ' The sender's display name fills the header link text and the footer; its first word,
            ' taken by the split below, signs the letter, so 'Jane Doe' signs as 'Jane', and a
            ' name with no space is used whole.
            Dim user As String = App.Session.CurrentUser.Name
            Dim fname_lname() As String = user.Split(" "c)
            ' The sender's address is what the header mailto link points at.
            Dim email As String = App.Session.CurrentUser.Address
            Dim recipients() As String = to_box.Text.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
            ' The box is reused as a progress log; recipients were already captured above, so
            ' overwriting the typed text does not affect the loop.
            to_box.Text = "Sending ALEX Desktop invitations to:" & vbNewLine
            ' Disabling the form blocks another click while messages go out; it is re-enabled only
            ' after the loop completes.
            Me.Enabled = False
            For Each email_addr As String In recipients
                ' Each recipient has its own Try, so one failing address marks only its own line
                ' ERROR and the loop moves on to the next.
                Try
                    ' A new mail item is created for every recipient so each message carries a
                    ' single To address; the field only ever holds the most recent one.
                    _message = CType(App.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)
                    ' NOTE: Do not modify the subject field.
                    _message.Subject = "Invitation to try ALEX Desktop for Outlook"
                    ' Every invitation is also blind-copied to both fixed addresses.
                    _message.BCC = "invites@caltenix.example, sales@caltenix.example"
                    ' The body is rebuilt for each recipient because the footer names that
                    ' invitee; the header and signature come from the values read before the loop.
                    _message.HTMLBody = "<html>" & vbCrLf & _
                                      "<head>" & vbCrLf & _
                                        "<title>ALEX Desktop Invite</title>" & vbCrLf & _
                                        "<meta http-equiv='Content-Type' content='text/html; charset=utf-8'>" & vbCrLf & _
                                      "</head>" & vbCrLf & _
                                  "<body style='margin: 0px; padding:0px;' bgcolor='#ebebeb'>" & vbCrLf & _
                                    "<table width='98%' cellpadding='0' cellspacing='0' border='0'>" & vbCrLf & _
                                      "<tr>" & vbCrLf & _
                                        "<td colspan='2' style='padding: 10px 10px 10px 10px; background-color: 336699; font-family: Verdana, Geneva, Arial, Helvetica, sans-serif; font-size: 15px; font-weight: 600; color: ffffff;'>ALEX Desktop Invite from <a style='font-family: Verdana, Geneva, Arial, Helvetica, sans-serif; font-size: 15px; font-weight: 600; color: ffffff;' href='mailto:" & email & "'>" & user & "</a></td>" & vbCrLf & _
                                      "</tr>" & vbCrLf & _
                                      "<tr>" & vbCrLf & _
                                        "<td valign='top' style='padding: 10px 10px 10px 10px; text-align: center; font-family: Verdana, Geneva, Arial, Helvetica, sans-serif; font-size: 12px; background-color: 808080;'><a href='http://www.caltenix.example/desktop/'><img src='http://www.caltenix.example/alex_desktop_234x60.jpg' width='234' height='60' border='0' alt='ALEX Desktop' title='ALEX Dekstop'></a></td><td style='padding: 10px 10px 10px 10px; background-color: ffffff; font-family: Verdana, Geneva, Arial, Helvetica, sans-serif; font-size: 12px;'>I have invited you to try out this great software from CalteNix called <a href='http://www.caltenix.example/desktop/'>ALEX Desktop</a>.&nbsp;<br><br>" & _
                                            "<a href='http://www.caltenix.example/desktop/'>ALEX Desktop</a> enables you to use Microsoft Outlook as a completely searchable ATS. Sync Outlook to your Blackberry or iPhone and now you’re good to go. And right now, you can only use it if you're invited. And right now it is free! So I’m inviting you.&nbsp;<br><br>" & _
                                            "The <a href='http://www.caltenix.example/desktop/'>ALEX Desktop</a> is an add-on for Outlook. And with a click you can take resumes in email attachments and add them to your Outlook Contacts Folder (as standard vCards).&nbsp;<br><br>" & _
                                            "The new Outlook Contact vCard contains the first and last name, address, phone numbers, and email address; plus the entire resume text is entered into the notes field for that contact. This means it’s completely searchable using Outlook’s existing search functions.&nbsp;<br><br>" & _
                                            "And since just about every mobile device syncs with Outlook (Blackbery, iPhone, even Gmail) you can access your stuff from anywhere.&nbsp;<br><br>" & _
                                            "It only takes a few minutes to set up. Give it a try!&nbsp;<br><br>Thanks,&nbsp;<br>" & fname_lname(0) & "<table width='100%' style='padding-top: 20px; padding-bottom: 20px;'>" & _
                                            "<tr><td style='background: #c0c0c0; font-family: Verdana, Geneva, Arial, Helvetica, sans-serif; font-size: 12px; color: #000000; font-weight: 1000; padding: 12px; border-color: #336699; border-style: solid; border-width: 2px; border-color: #336699;'>To download the program, click the link below:&nbsp;<br><a href='http://www.caltenix.example/desktop/downloads.html'>http://www.caltenix.example/desktop/downloads.html</a></td></tr></table>To find out more about CalteNix.example's ALEX Desktop, <a href='http://www.caltenix.example/desktop/'>visit them online</a> or watch the <a href='http://www.caltenix.example/alex-desktop/alex_desktop_demo.html'>demo</a>&nbsp;<br><br></td>" & vbCrLf & _
                                      "</tr>" & vbCrLf & _
                                      "<tr>" & vbCrLf & _
                                        "<td colspan='2' style='padding: 10px 10px 10px 10px; background-color: ebebeb; font-family: Verdana, Geneva, Arial, Helvetica, sans-serif; font-size: 10px; font-weight: 400; color: 808080;'>" & email_addr & " was invited to try out CalteNix.example's ALEX Desktop by " & user & ".&nbsp;<br>CalteNix.example's offices are located at 100 Example Rd, Suite 1, Springfield, ST 00000.</td>" & vbCrLf & _
                                      "</tr>" & vbCrLf & _
                                    "</table>" & vbCrLf & _
                                  "</body>" & vbCrLf & _
                                  "</html>"
                    _message.To = email_addr
                    _message.Send()
                    ' Appends one status line per address, giving the user a running log of SENT
                    ' or ERROR results.
                    to_box.Text &= email_addr & " - SENT" & vbNewLine
                Catch ex As Exception
                    to_box.Text &= email_addr & " - ERROR" & vbNewLine
                End Try
            Next
            Me.Enabled = True
        Catch ex As Exception
            ' Failures before or outside the per-recipient handler, such as reading the current
            ' user, land here and show the full exception text.
            MessageBox.Show(ex.ToString())
        End Try
    End Sub
#End Region
End Class
