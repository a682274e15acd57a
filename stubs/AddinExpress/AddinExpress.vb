' STAND-IN for Add-in Express (namespaces AddinExpress.MSO and AddinExpress.OL), which cannot be had
' here. It holds only the members that TalreNex calls, plus the two that the host stand-in calls to
' connect a module and to open its forms in an explorer window. ADXRegister records a module per user
' (a line in ~/.config/AddinExpress/addins.txt, where Windows would use the registry), and the host
' loads the modules recorded there.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms

Namespace AddinExpress.MSO

    Public Enum ADXOfficeHostApp
        ohaOutlook = 1
    End Enum

    Public Class ADXAddinModule
        Inherits Component

        Private Shared _current As ADXAddinModule
        Private _hostApplication As Object
        Friend ReadOnly FormsManagers As New List(Of AddinExpress.OL.ADXOlFormsManager)

        Public Sub New()
            _current = Me
        End Sub

        ''' <summary>The module the host created last.</summary>
        Public Shared ReadOnly Property CurrentInstance As ADXAddinModule
            Get
                Return _current
            End Get
        End Property

        Public ReadOnly Property HostApplication As Object
            Get
                Return _hostApplication
            End Get
        End Property

        Public Property AddinName As String
        Public Property SupportedApps As ADXOfficeHostApp

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function

        Public Overridable Sub UninstallControls()
        End Sub

        Private Shared ReadOnly Property RegistryFile As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "AddinExpress", "addins.txt")
            End Get
        End Property

        ''' <summary>
        ''' The registered modules, one "assembly path|type name" line each.
        ''' </summary>
        Public Shared Function RegisteredModules() As List(Of String)
            If Not File.Exists(RegistryFile) Then Return New List(Of String)
            Return New List(Of String)(File.ReadAllLines(RegistryFile))
        End Function

        Public Shared Sub ADXRegister(ByVal t As Type)
            Dim lines As List(Of String) = RegisteredModules()
            Dim entry As String = t.Assembly.Location & "|" & t.FullName
            If Not lines.Contains(entry) Then lines.Add(entry)
            Directory.CreateDirectory(Path.GetDirectoryName(RegistryFile))
            File.WriteAllLines(RegistryFile, lines)
        End Sub

        Public Shared Sub ADXUnregister(ByVal t As Type)
            Dim lines As List(Of String) = RegisteredModules()
            lines.RemoveAll(Function(line) line.EndsWith("|" & t.FullName))
            If File.Exists(RegistryFile) Then File.WriteAllLines(RegistryFile, lines)
        End Sub

        ''' <summary>Called by the host once it has created the module.</summary>
        Public Sub OnConnection(ByVal application As Object)
            _hostApplication = application
        End Sub

        ''' <summary>Called by the host when it opens an explorer window; the forms go into pane.</summary>
        Public Sub OnExplorerOpened(ByVal pane As Control)
            For Each manager As AddinExpress.OL.ADXOlFormsManager In FormsManagers
                manager.ShowForms(pane)
            Next
        End Sub
    End Class
End Namespace

Namespace AddinExpress.OL

    Public Enum ADXOlCachingStrategy
        None = 0
    End Enum

    Public Enum ADXRegionState
        Normal = 0
    End Enum

    Public Enum ADXOlExplorerAllowedDropRegions
        None = 0
    End Enum

    Public Enum ADXOlExplorerItemTypes
        None = 0
    End Enum

    Public Enum ADXOlExplorerLayout
        None = 0
    End Enum

    ''' <summary>A form that the forms manager embeds in an Outlook window.</summary>
    Public Class ADXOlForm
        Inherits Form
    End Class

    Public Class ADXOlFormsCollectionItem
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property AlwaysShowHeader As Boolean
        Public Property Cached As ADXOlCachingStrategy
        Public Property DefaultRegionState As ADXRegionState
        Public Property ExplorerAllowedDropRegions As ADXOlExplorerAllowedDropRegions
        Public Property ExplorerItemTypes As ADXOlExplorerItemTypes
        Public Property ExplorerLayout As ADXOlExplorerLayout
        ''' <summary>Full name of the ADXOlForm class, in the owner module's assembly.</summary>
        Public Property FormClassName As String
        Public Property IsDragDropAllowed As Boolean
        Public Property IsHiddenStateAllowed As Boolean
    End Class

    Public Class ADXOlFormsManager
        Inherits Component

        Private _owner As AddinExpress.MSO.ADXAddinModule

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Items As New List(Of ADXOlFormsCollectionItem)

        Public Sub SetOwner(ByVal owner As AddinExpress.MSO.ADXAddinModule)
            _owner = owner
            owner.FormsManagers.Add(Me)
        End Sub

        ''' <summary>Creates each item's form and shows it in pane, at the form's own size.</summary>
        Friend Sub ShowForms(ByVal pane As Control)
            For Each item As ADXOlFormsCollectionItem In Items
                Dim form As ADXOlForm = CType(Activator.CreateInstance(_owner.GetType().Assembly.GetType(item.FormClassName, True)), ADXOlForm)
                form.TopLevel = False
                form.FormBorderStyle = FormBorderStyle.None
                pane.Controls.Add(form)
                form.Show()
            Next
        End Sub
    End Class
End Namespace
