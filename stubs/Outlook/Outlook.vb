' STAND-IN for Microsoft.Office.Interop.Outlook, which cannot be had here. It holds only the members
' that TalreNex calls (and the few the host stand-in needs to fill it), over a small in-memory store:
' folders with items, mails with attachment files, contacts. Each sent mail and each saved contact is
' also printed on standard output, so a run can be read.
Imports System.IO

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olContactItem = 2
    End Enum

    Public Enum OlDefaultFolders
        olFolderSentMail = 5
        olFolderInbox = 6
        olFolderContacts = 10
    End Enum

    Public Interface _Application
        ReadOnly Property Session As [NameSpace]
        Function ActiveExplorer() As Explorer
        Function CreateItem(ByVal ItemType As OlItemType) As Object
    End Interface

    Public Interface Application
        Inherits _Application
    End Interface

    ''' <summary>
    ''' One running Outlook: its session (the store) and its one explorer window.
    ''' </summary>
    Public Class ApplicationClass
        Implements Application

        Private ReadOnly _session As New NameSpaceClass()
        Private ReadOnly _explorer As New ExplorerClass()

        Public ReadOnly Property Session As [NameSpace] Implements _Application.Session
            Get
                Return _session
            End Get
        End Property

        Public Function ActiveExplorer() As Explorer Implements _Application.ActiveExplorer
            ' The same explorer is returned every time, so this never gives Nothing; Outlook
            ' returns Nothing when no explorer window is open.
            Return _explorer
        End Function

        ''' <summary>
        ''' ItemType is ignored and a mail is always created, so olContactItem still yields a
        ''' MailItemClass here; Outlook creates an item of the requested type.
        ''' </summary>
        Public Function CreateItem(ByVal ItemType As OlItemType) As Object Implements _Application.CreateItem
            Return New MailItemClass(_session)
        End Function
    End Class

    Public Class Recipient
        Public Sub New(ByVal name As String, ByVal address As String)
            Me.Name = name
            Me.Address = address
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Address As String
    End Class

    Public Interface _NameSpace
        ReadOnly Property Folders As Folders
        ReadOnly Property CurrentUser As Recipient
        Function GetDefaultFolder(ByVal FolderType As OlDefaultFolders) As MAPIFolder
        Function GetItemFromID(ByVal EntryIDItem As String) As Object
    End Interface

    Public Interface [NameSpace]
        Inherits _NameSpace
    End Interface

    ''' <summary>
    ''' The store: one top folder "Mailbox" holding Inbox, Contacts and Sent Items.
    ''' </summary>
    Public Class NameSpaceClass
        Implements [NameSpace]

        Private ReadOnly _defaults As New Dictionary(Of OlDefaultFolders, MAPIFolder)

        Public Sub New()
            Dim top As MAPIFolder = Folders.Add("Mailbox", OlItemType.olMailItem)
            _defaults(OlDefaultFolders.olFolderInbox) = top.Folders.Add("Inbox", OlItemType.olMailItem)
            _defaults(OlDefaultFolders.olFolderContacts) = top.Folders.Add("Contacts", OlItemType.olContactItem)
            _defaults(OlDefaultFolders.olFolderSentMail) = top.Folders.Add("Sent Items", OlItemType.olMailItem)
        End Sub

        Public ReadOnly Property Folders As New Folders() Implements _NameSpace.Folders

        ''' <summary>The store's owner: the user of this machine, with a local mail address.</summary>
        Public ReadOnly Property CurrentUser As New Recipient(Environment.UserName, Environment.UserName & "@" & Environment.MachineName) Implements _NameSpace.CurrentUser

        Public Function GetDefaultFolder(ByVal FolderType As OlDefaultFolders) As MAPIFolder Implements _NameSpace.GetDefaultFolder
            ' Only Inbox, Contacts and Sent Items exist here, so any other folder type throws
            ' KeyNotFoundException, where Outlook returns the matching default folder.
            Return _defaults(FolderType)
        End Function

        Public Function GetItemFromID(ByVal EntryIDItem As String) As Object Implements _NameSpace.GetItemFromID
            ' Only mail items are searched, so contacts, which carry no EntryID here, are never
            ' found. Outlook resolves any stored item by its EntryID and signals a miss with a COM
            ' error rather than ArgumentException.
            Dim found As Object = Find(Folders, EntryIDItem)
            If found Is Nothing Then Throw New ArgumentException("No item has the EntryID " & EntryIDItem)
            Return found
        End Function

        Private Shared Function Find(ByVal folders As Folders, ByVal id As String) As Object
            For i As Integer = 1 To folders.Count
                For Each item As Object In CType(folders.Item(i).Items, ItemsClass).List
                    Dim mail As _MailItem = TryCast(item, _MailItem)
                    If mail IsNot Nothing AndAlso mail.EntryID = id Then Return item
                Next
                Dim inner As Object = Find(folders.Item(i).Folders, id)
                If inner IsNot Nothing Then Return inner
            Next
            Return Nothing
        End Function
    End Class

    Public Class Folders
        Private ReadOnly _list As New List(Of MAPIFolder)

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>1-based, as in Outlook.</summary>
        Public Function Item(ByVal index As Integer) As MAPIFolder
            Return _list(index - 1)
        End Function

        Public Function Add(ByVal name As String, ByVal itemType As OlItemType) As MAPIFolder
            Dim folder As New MAPIFolder(name, itemType)
            _list.Add(folder)
            Return folder
        End Function
    End Class

    Public Class MAPIFolder
        Public Sub New(ByVal name As String, ByVal itemType As OlItemType)
            Me.Name = name
            DefaultItemType = itemType
            Items = New ItemsClass(Me)
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property DefaultItemType As OlItemType
        Public ReadOnly Property Folders As New Folders()
        Public ReadOnly Property Items As Items
    End Class

    Public Interface _Items
        ReadOnly Property Count As Integer
        Function Item(ByVal index As Integer) As Object
        Function Add(ByVal Type As Object) As Object
    End Interface

    Public Interface Items
        Inherits _Items
    End Interface

    Public Class ItemsClass
        Implements Items

        Private ReadOnly _folder As MAPIFolder
        Friend ReadOnly List As New List(Of Object)

        Public Sub New(ByVal folder As MAPIFolder)
            _folder = folder
        End Sub

        Public ReadOnly Property Count As Integer Implements _Items.Count
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>1-based, as in Outlook.</summary>
        Public Function Item(ByVal index As Integer) As Object Implements _Items.Item
            Return List(index - 1)
        End Function

        ''' <summary>
        ''' A new contact belongs to this folder but is stored only when it is saved.
        ''' </summary>
        Public Function Add(ByVal Type As Object) As Object Implements _Items.Add
            ' Type is ignored and a contact is always made, whatever the folder's DefaultItemType;
            ' Outlook's Items.Add creates the type asked for, or the folder's default type when
            ' none is given.
            Return New ContactItemClass() With {.Parent = _folder}
        End Function

        ''' <summary>Keeps an item in this folder (the host fills the Inbox with it).</summary>
        Public Sub Store(ByVal item As Object)
            If Not List.Contains(item) Then List.Add(item)
        End Sub
    End Class

    Public Interface _Explorer
        ReadOnly Property Selection As Selection
    End Interface

    Public Interface Explorer
        Inherits _Explorer
    End Interface

    Public Class ExplorerClass
        Implements Explorer

        Public ReadOnly Property Selection As New Selection() Implements _Explorer.Selection
    End Class

    ''' <summary>
    ''' The items selected in the explorer; the host sets it as the user selects.
    ''' </summary>
    Public Class Selection
        Public ReadOnly Items As New List(Of Object)

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>1-based, as in Outlook.</summary>
        Public Function Item(ByVal index As Integer) As Object
            Return Items(index - 1)
        End Function
    End Class

    Public Class Attachment
        Private ReadOnly _source As String

        ''' <param name="source">The file that holds the attachment's content.</param>
        Public Sub New(ByVal source As String)
            _source = source
            FileName = Path.GetFileName(source)
        End Sub

        Public ReadOnly Property FileName As String

        Public Sub SaveAsFile(ByVal path As String)
            File.Copy(_source, path, True)
        End Sub
    End Class

    Public Class Attachments
        Private ReadOnly _list As New List(Of Attachment)

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>1-based, as in Outlook.</summary>
        Public Function Item(ByVal index As Integer) As Attachment
            Return _list(index - 1)
        End Function

        Public Function Add(ByVal source As String) As Attachment
            Dim attachment As New Attachment(source)
            _list.Add(attachment)
            Return attachment
        End Function
    End Class

    Public Interface _MailItem
        ReadOnly Property EntryID As String
        Property Subject As String
        Property [To] As String
        Property BCC As String
        Property Body As String
        Property HTMLBody As String
        ReadOnly Property Attachments As Attachments
        Sub Send()
    End Interface

    Public Interface MailItem
        Inherits _MailItem
    End Interface

    Public Class MailItemClass
        Implements MailItem

        Private ReadOnly _session As NameSpaceClass

        Public Sub New(ByVal session As NameSpaceClass)
            _session = session
        End Sub

        ''' <summary>
        ''' Set as soon as the object is constructed; in Outlook a new item has no EntryID until it
        ''' is saved or sent.
        ''' </summary>
        Public ReadOnly Property EntryID As String = Guid.NewGuid().ToString("N") Implements _MailItem.EntryID
        Public Property Subject As String Implements _MailItem.Subject
        Public Property [To] As String Implements _MailItem.To
        Public Property BCC As String Implements _MailItem.BCC
        Public Property Body As String Implements _MailItem.Body
        ''' <summary>
        ''' Body and HTMLBody are stored separately here, while Outlook rewrites Body when HTMLBody
        ''' is set.
        ''' </summary>
        Public Property HTMLBody As String Implements _MailItem.HTMLBody
        Public ReadOnly Property Attachments As New Attachments() Implements _MailItem.Attachments

        ''' <summary>Delivers the mail to Sent Items.</summary>
        Public Sub Send() Implements _MailItem.Send
            ' Nothing is delivered to anyone: the same object is put in Sent Items and printed to
            ' standard output, whatever To and BCC hold. Outlook instead hands the mail to an
            ' account for delivery.
            CType(_session.GetDefaultFolder(OlDefaultFolders.olFolderSentMail).Items, ItemsClass).Store(Me)
            Console.WriteLine("Mail sent: To=" & [To] & "; BCC=" & BCC & "; Subject=" & Subject)
        End Sub
    End Class

    Public Interface _ContactItem
        Property FirstName As String
        Property LastName As String
        Property Email1Address As String
        Property CompanyName As String
        Property HomeAddressStreet As String
        Property HomeAddressCity As String
        Property HomeAddressState As String
        Property HomeAddressPostalCode As String
        Property HomeAddressCountry As String
        Property HomeTelephoneNumber As String
        Property MobileTelephoneNumber As String
        Property Body As String
        Sub Save()
        Function Move(ByVal DestFldr As MAPIFolder) As Object
    End Interface

    Public Interface ContactItem
        Inherits _ContactItem
    End Interface

    Public Class ContactItemClass
        Implements ContactItem

        Public Property FirstName As String Implements _ContactItem.FirstName
        Public Property LastName As String Implements _ContactItem.LastName
        Public Property Email1Address As String Implements _ContactItem.Email1Address
        Public Property CompanyName As String Implements _ContactItem.CompanyName
        Public Property HomeAddressStreet As String Implements _ContactItem.HomeAddressStreet
        Public Property HomeAddressCity As String Implements _ContactItem.HomeAddressCity
        Public Property HomeAddressState As String Implements _ContactItem.HomeAddressState
        Public Property HomeAddressPostalCode As String Implements _ContactItem.HomeAddressPostalCode
        Public Property HomeAddressCountry As String Implements _ContactItem.HomeAddressCountry
        Public Property HomeTelephoneNumber As String Implements _ContactItem.HomeTelephoneNumber
        Public Property MobileTelephoneNumber As String Implements _ContactItem.MobileTelephoneNumber
        Public Property Body As String Implements _ContactItem.Body
        Friend Property Parent As MAPIFolder

        ''' <summary>Stores the contact in the folder it was added to or moved to.</summary>
        Public Sub Save() Implements _ContactItem.Save
            CType(Parent.Items, ItemsClass).Store(Me)
            Console.WriteLine("Contact saved in " & Parent.Name & ": " & String.Join("; ", {
                "FirstName=" & FirstName, "LastName=" & LastName, "Email1Address=" & Email1Address,
                "CompanyName=" & CompanyName, "HomeAddressStreet=" & HomeAddressStreet,
                "HomeAddressCity=" & HomeAddressCity, "HomeAddressState=" & HomeAddressState,
                "HomeAddressPostalCode=" & HomeAddressPostalCode, "HomeAddressCountry=" & HomeAddressCountry,
                "HomeTelephoneNumber=" & HomeTelephoneNumber, "MobileTelephoneNumber=" & MobileTelephoneNumber,
                "Body=" & Body}))
        End Sub

        Public Function Move(ByVal DestFldr As MAPIFolder) As Object Implements _ContactItem.Move
            CType(Parent.Items, ItemsClass).List.Remove(Me)
            Parent = DestFldr
            Save()
            Return Me
        End Function
    End Class
End Namespace
