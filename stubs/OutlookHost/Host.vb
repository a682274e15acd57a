' STAND-IN for Outlook, the program that hosts the add-in. It plays Outlook's part and no more:
'   OutlookHost.exe register <TalreNex.dll>     calls the assembly's COM registration functions
'   OutlookHost.exe unregister <TalreNex.dll>   calls its COM unregistration functions
'   OutlookHost.exe <mailbox folder>            loads the folder as the store, creates each registered
'                                               add-in module and opens the explorer window
' Mailbox folder: each folder in Inbox/ is one mail, named as its subject, whose files are its
' attachments; Contacts/ is the default contacts folder, and each folder in it a further one.
' Run it from the add-in's folder (out/addin), where the add-in finds skin_xml.xml.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Outlook

Public Module Host

    <STAThread>
    Public Sub Main(ByVal args() As String)
        Select Case args(0)
            Case "register"
                CallComFunctions(args(1), GetType(ComRegisterFunctionAttribute))
            Case "unregister"
                CallComFunctions(args(1), GetType(ComUnregisterFunctionAttribute))
            Case Else
                System.Windows.Forms.Application.Run(New ExplorerWindow(LoadMailbox(args(0))))
        End Select
    End Sub

    ''' <summary>As COM registration does: each such static method is called with its type.</summary>
    Public Sub CallComFunctions(ByVal assemblyPath As String, ByVal attribute As Type)
        For Each t As Type In Assembly.LoadFrom(Path.GetFullPath(assemblyPath)).GetExportedTypes()
            For Each method As MethodInfo In t.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static)
                If method.IsDefined(attribute, False) Then method.Invoke(Nothing, New Object() {t})
            Next
        Next
    End Sub

    Public Function LoadMailbox(ByVal folder As String) As ApplicationClass
        Dim app As New ApplicationClass()
        Dim session As NameSpaceClass = CType(app.Session, NameSpaceClass)
        Dim inbox As ItemsClass = CType(session.GetDefaultFolder(OlDefaultFolders.olFolderInbox).Items, ItemsClass)
        For Each mailFolder As String In Sorted(Directory.GetDirectories(Path.Combine(folder, "Inbox")))
            Dim mail As New MailItemClass(session) With {.Subject = Path.GetFileName(mailFolder)}
            For Each attachment As String In Sorted(Directory.GetFiles(mailFolder))
                mail.Attachments.Add(attachment)
            Next
            inbox.Store(mail)
        Next
        Dim contacts As MAPIFolder = session.GetDefaultFolder(OlDefaultFolders.olFolderContacts)
        For Each contactsFolder As String In Sorted(Directory.GetDirectories(Path.Combine(folder, "Contacts")))
            contacts.Folders.Add(Path.GetFileName(contactsFolder), OlItemType.olContactItem)
        Next
        Return app
    End Function

    Private Function Sorted(ByVal paths() As String) As String()
        Array.Sort(paths, StringComparer.Ordinal)
        Return paths
    End Function

    ''' <summary>Creates each registered add-in module and connects it, as Outlook does at start.</summary>
    Public Function LoadAddins(ByVal app As ApplicationClass) As List(Of ADXAddinModule)
        Dim modules As New List(Of ADXAddinModule)
        For Each entry As String In ADXAddinModule.RegisteredModules()
            Dim parts() As String = entry.Split("|"c)
            Dim addin As ADXAddinModule = CType(Activator.CreateInstance(Assembly.LoadFrom(parts(0)).GetType(parts(1), True)), ADXAddinModule)
            addin.OnConnection(app)
            modules.Add(addin)
        Next
        Return modules
    End Function
End Module

''' <summary>
''' The explorer window: the Inbox mails on the left, to select and drag, and the add-ins' pane.
''' </summary>
Public Class ExplorerWindow
    Inherits Form

    Public ReadOnly Mails As New ListView With {.View = View.Details, .FullRowSelect = True, .Dock = DockStyle.Left, .Width = 300}
    Public ReadOnly Pane As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True}

    Public Sub New(ByVal app As ApplicationClass)
        Text = "Inbox - Outlook"
        Size = New System.Drawing.Size(1250, 320)
        Mails.Columns.Add("Inbox", 280)
        Dim inbox As Items = app.Session.GetDefaultFolder(OlDefaultFolders.olFolderInbox).Items
        For i As Integer = 1 To inbox.Count
            Dim mail As MailItem = CType(inbox.Item(i), MailItem)
            Mails.Items.Add(New ListViewItem(mail.Subject) With {.Tag = mail})
        Next
        Dim selection As Selection = app.ActiveExplorer().Selection
        AddHandler Mails.SelectedIndexChanged,
            Sub()
                selection.Items.Clear()
                For Each item As ListViewItem In Mails.SelectedItems
                    selection.Items.Add(item.Tag)
                Next
            End Sub
        AddHandler Mails.ItemDrag, Sub() Mails.DoDragDrop(String.Join(";", selection.Items.Select(Function(m) CType(m, MailItem).Subject)), DragDropEffects.Copy)
        Controls.Add(Pane)
        Controls.Add(Mails)
        For Each addin As ADXAddinModule In LoadAddins(app)
            addin.OnExplorerOpened(Pane)
        Next
    End Sub
End Class
