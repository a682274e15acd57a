Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' Starts the add-in as the host stand-in does (register, load the mailbox, open the explorer
''' window) and drives its screens as a user would: clicks, typed text, answered dialogs.
''' </summary>
Public Module Addin

    Public ReadOnly KeysFile As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "/parsing_keys.txt"
    Public ReadOnly AddinDll As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TalreNex.dll")
    ''' <summary>The parsing service stand-in, started on the port that http_proxy names.</summary>
    Public ReadOnly Service As ParsingService = StartService()

    Private Function StartService() As ParsingService
        Dim started As New ParsingService(New Uri(Environment.GetEnvironmentVariable("http_proxy")).Port)
        started.Start()
        Return started
    End Function

    Public Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' A mailbox with one mail "Resume from Jane" holding jane.txt, the further contacts folder
    ''' Candidates, and extra mails given as subject and attachment count.
    ''' </summary>
    Public Function NewMailbox(Optional ByVal extraSubject As String = Nothing, Optional ByVal attachments As Integer = 0) As String
        Dim folder As String = NewFolder()
        Dim jane As String = Path.Combine(folder, "Inbox", "Resume from Jane")
        Directory.CreateDirectory(jane)
        File.WriteAllText(Path.Combine(jane, "jane.txt"), "Jane Doe" & vbLf & "jane.doe@example.com" & vbLf & "Home: (555) 222-0100" & vbLf & "Cell: 555 333 0199" & vbLf)
        Directory.CreateDirectory(Path.Combine(folder, "Contacts", "Candidates"))
        If extraSubject IsNot Nothing Then
            Dim extra As String = Path.Combine(folder, "Inbox", extraSubject)
            Directory.CreateDirectory(extra)
            For i As Integer = 1 To attachments
                File.WriteAllText(Path.Combine(extra, "cv" & i & ".txt"), "Person " & i)
            Next
        End If
        Return folder
    End Function

    ''' <summary>
    ''' Writes the keys file (or removes it for Nothing), registers the add-in and opens the host's
    ''' explorer window on the mailbox, once the add-in's contact-folder scan has run.
    ''' </summary>
    Public Function Open(ByVal keys As String, Optional ByVal mailbox As String = Nothing) As ExplorerWindow
        If keys Is Nothing Then File.Delete(KeysFile) Else File.WriteAllText(KeysFile, keys & vbLf)
        Host.CallComFunctions(AddinDll, GetType(ComRegisterFunctionAttribute))
        Dim window As New ExplorerWindow(Host.LoadMailbox(If(mailbox, NewMailbox())))
        window.Show()
        If window.Pane.Controls.Count > 0 Then
            Dim menu As ToolStripMenuItem = Part(Of ToolStripMenuItem)(Pane(window), "ChangeContactsGroupToolStripMenuItem")
            WaitFor(Function() menu.DropDownItems.Count > 1)
        End If
        Return window
    End Function

    Public Function Pane(ByVal window As ExplorerWindow) As TalreNex.BRARANIXMainForm
        Return CType(window.Pane.Controls(0), TalreNex.BRARANIXMainForm)
    End Function

    ''' <summary>A control or field of a form, by its name in the code.</summary>
    Public Function Part(Of T)(ByVal owner As Object, ByVal name As String) As T
        Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim type As Type = owner.GetType()
        Do While type.GetField(name, flags) Is Nothing AndAlso type.GetProperty(name, flags) Is Nothing
            type = type.BaseType
        Loop
        Dim prop As PropertyInfo = type.GetProperty(name, flags)
        If prop IsNot Nothing Then Return CType(prop.GetValue(owner), T)
        Return CType(type.GetField(name, flags).GetValue(owner), T)
    End Function

    Public Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        Do Until condition() OrElse DateTime.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Runs action and returns the texts of the message boxes it shows, each answered with OK.
    ''' Any other modal dialog is handed once to onDialog.
    ''' </summary>
    Public Function Messages(ByVal action As Action, Optional ByVal onDialog As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim handled As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        If handled.Add(f) Then
                            texts.Add(Part(Of String)(f, "msgbox_text"))
                            f.DialogResult = DialogResult.OK
                        End If
                    ElseIf f.Modal AndAlso onDialog IsNot Nothing AndAlso handled.Add(f) Then
                        f.BeginInvoke(onDialog, f)
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
        End Try
        Return texts
    End Function

    ''' <summary>Chooses files in the open-file dialog that action shows.</summary>
    Public Function ChooseFiles(ByVal action As Action, ByVal dialog As FileDialog, ByVal files As IEnumerable(Of String)) As List(Of String)
        Return Messages(action,
            Sub(f)
                Part(Of ComboBox)(dialog, "fileNameComboBox").Text = String.Join(" ", files.Select(Function(n) """" & n & """"))
                Part(Of Button)(dialog, "openSaveButton").PerformClick()
            End Sub)
    End Function

    ''' <summary>Selects the mails in the explorer and drops them on the attachment list.</summary>
    Public Sub DropMails(ByVal window As ExplorerWindow, ByVal ParamArray subjects() As String)
        For Each item As ListViewItem In window.Mails.Items
            item.Selected = subjects.Contains(item.Text)
        Next
        Dim list As ListView = Part(Of ListView)(Pane(window), "main_form_attachment_list_view")
        Dim drop As New DragEventArgs(New DataObject(String.Join(";", subjects)), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, New Object() {drop})
    End Sub

    Public Function Rows(ByVal window As ExplorerWindow) As ListView.ListViewItemCollection
        Return Part(Of ListView)(Pane(window), "main_form_attachment_list_view").Items
    End Function

    Public Function Output(ByVal window As ExplorerWindow) As String
        Return Part(Of RichTextBox)(Pane(window), "main_form_output_rtbox").Text.Replace(vbCr, "")
    End Function

    Public Function Store(ByVal window As ExplorerWindow) As Outlook.NameSpace
        Return Part(Of Outlook.Application)(Pane(window), "App").Session
    End Function

    ''' <summary>The contacts stored in a folder of the window's store.</summary>
    Public Function Contacts(ByVal folder As Outlook.MAPIFolder) As List(Of Outlook.ContactItem)
        Dim list As New List(Of Outlook.ContactItem)
        For i As Integer = 1 To folder.Items.Count
            list.Add(CType(folder.Items.Item(i), Outlook.ContactItem))
        Next
        Return list
    End Function
End Module
