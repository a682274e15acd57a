Imports System.Xml

Public Class BRARANIXSupportForm

    ''' <summary>
    ''' Outlook application passed to the constructor; the click handler creates the outgoing mail
    ''' item from it.
    ''' </summary>
    Private App As Outlook.Application
    Private _message As Outlook.MailItem
    ''' <summary>
    ''' Filled only by loadSkin from the skin XML, and empty when skinning fails; the click handler
    ''' writes each entry on its own line at the top of the mail body.
    ''' </summary>
    Private version As String() = {}

    ''' <summary>
    ''' InitializeComponent must run before loadSkin because the skin styles the designer controls.
    ''' If skinning fails, the error is shown in a message box and the form still opens with its
    ''' designer look.
    ''' </summary>
    Public Sub New(ByRef _app As Outlook.Application)
        App = _app
        InitializeComponent()
        Try
            loadSkin(AppDomain.CurrentDomain.BaseDirectory())
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "CalteNix Resume Parsing")
        End Try


    End Sub

    Private Sub loadSkin(location As String)

        Dim filename As String = "skin_xml.xml"
        ' The path is built by plain concatenation, so location must end with a directory
        ' separator. The file name is fixed.
        Using stream As New IO.FileStream(location & filename, IO.FileMode.Open, IO.FileAccess.Read)
            Dim myXMLDoc As New XmlDocument()


            myXMLDoc.Load(stream)
            Dim skin As New ReadSkin(myXMLDoc)
            skin.skinLogo(add_browser)
            skin.skinForm(Me)
            skin.skinTextBox(textBox1, True)
            skin.skinTextArea(support_msg)
            version = skin.getVersion()
            skin.skinButton(button1)
        End Using

    End Sub

    Private Sub button1_Click(sender As Object, e As EventArgs) Handles button1.Click
        ' Only a completely empty box is rejected; text made of spaces alone is sent.
        If support_msg.Text = "" Then
            MessageBox.Show("Please enter a message into the textbox.", "ALEX Desktop")
        Else
            Try
                Dim version_message As String = ""
                ' Body layout: each version line, then the OS name, then a blank line, then the
                ' user's text. For example, versions "A" and "B" on XP give A, B and WinXP on
                ' separate lines before the question.
                For Each line As String In version
                    version_message &= line & vbCrLf
                Next
                version_message &= GetOSVersion() & vbCrLf & vbCrLf
                _message = CType(App.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)
                _message.Subject = "ALEX Desktop Support"
                _message.Body = version_message & support_msg.Text()
                _message.To = "support@caltenix.example"
                _message.Send()
            Catch ex2 As Exception
                MessageBox.Show(ex2.ToString(), "ALEX Desktop")
                Exit Sub
            End Try
            MessageBox.Show("Your support email has been sent.", "ALEX Desktop")
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Maps the platform and version numbers to a display name. Under Win32NT, major 6 returns one
    ''' name whatever the minor, so 6.1 also gives "Vista/Win2008Server".
    ''' </summary>
    Private Function GetOSVersion() As String
        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32S
                Return "Win 3.1"
            Case PlatformID.Win32Windows
                Select Case Environment.OSVersion.Version.Minor
                    Case 0
                        Return "Win95"
                    Case 10
                        Return "Win98"
                    Case 90
                        Return "WinME"
                    Case Else
                        Return "Unknown"
                End Select
            Case PlatformID.Win32NT
                Select Case Environment.OSVersion.Version.Major
                    Case 3
                        Return "NT 3.51"
                    Case 4
                        Return "NT 4.0"
                    Case 5
                        Select Case Environment.OSVersion.Version.Minor
                            Case 0
                                Return "Win2000"
                            Case 1
                                Return "WinXP"
                            Case 2
                                Return "Win2003"
                        End Select
                    Case 6
                        Return "Vista/Win2008Server"
                    Case Else
                        Return "Unknown"
                End Select
            Case PlatformID.WinCE
                Return "Win CE"
        End Select
        ' Reached for platforms not listed and for NT 5.x with a minor other than 0 to 2.
        Return ""
    End Function
End Class
