Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports AddinExpress.OL

Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
'''   Add-in Express Outlook Add-in Module
''' </summary>
<System.Runtime.InteropServices.ProgIdAttribute("TalreNex.AddinModule"),  _
 System.Runtime.InteropServices.GuidAttribute("9D2CD7A8-8535-4913-A2C9-F6BA7DC78BD7")>  _
Public Class AddinModule
	Inherits AddinExpress.MSO.ADXAddinModule
	
	''' <summary>
	''' Forms manager that hosts the add-in's docked pane; InitializeComponent adds the collection
	''' item below to its Items and makes this module its owner.
	''' </summary>
	Friend WithEvents BRARANIXFormManager As AddinExpress.OL.ADXOlFormsManager
	''' <summary>
	''' Describes the pane itself: it names TalreNex.BRARANIXMainForm as the form class the
	''' manager creates in Outlook explorer windows.
	''' </summary>
	Friend WithEvents BRARANIXFormsCollectionItemMainForm As AddinExpress.OL.ADXOlFormsCollectionItem
	Private components As System.ComponentModel.IContainer
    
    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.
    ' Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.BRARANIXFormManager = New AddinExpress.OL.ADXOlFormsManager(Me.components)
        Me.BRARANIXFormsCollectionItemMainForm = New AddinExpress.OL.ADXOlFormsCollectionItem(Me.components)
        '
        'BRARANIXFormManager
        '
        Me.BRARANIXFormManager.Items.Add(Me.BRARANIXFormsCollectionItemMainForm)
        Me.BRARANIXFormManager.SetOwner(Me)
        '
        'BRARANIXFormsCollectionItemMainForm
        '
        Me.BRARANIXFormsCollectionItemMainForm.AlwaysShowHeader = True
        Me.BRARANIXFormsCollectionItemMainForm.Cached = CType(2, AddinExpress.OL.ADXOlCachingStrategy)
        Me.BRARANIXFormsCollectionItemMainForm.DefaultRegionState = CType(3, AddinExpress.OL.ADXRegionState)
        Me.BRARANIXFormsCollectionItemMainForm.ExplorerAllowedDropRegions = CType(5004, AddinExpress.OL.ADXOlExplorerAllowedDropRegions)
        Me.BRARANIXFormsCollectionItemMainForm.ExplorerItemTypes = CType(1, AddinExpress.OL.ADXOlExplorerItemTypes)
        Me.BRARANIXFormsCollectionItemMainForm.ExplorerLayout = CType(11, AddinExpress.OL.ADXOlExplorerLayout)
        Me.BRARANIXFormsCollectionItemMainForm.FormClassName = "TalreNex.BRARANIXMainForm"
        Me.BRARANIXFormsCollectionItemMainForm.IsDragDropAllowed = True
        Me.BRARANIXFormsCollectionItemMainForm.IsHiddenStateAllowed = False
        '
        'AddinModule
        '
        Me.AddinName = "ALEX Desktop for Outlook"
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook

    End Sub
	
    ''' <summary>
    ''' Creates the component container on first request if InitializeComponent has not yet done so,
    ''' so callers never receive Nothing.
    ''' </summary>
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        If components Is Nothing Then
            components = New System.ComponentModel.Container
        End If
        GetContainer = components
    End Function
    
    ''' <summary>
    ''' Runs when the assembly is registered for COM and hands the type to Add-in Express, which
    ''' performs the add-in registration; AddinUnregister below mirrors it on unregistration.
    ''' </summary>
    <System.Runtime.InteropServices.ComRegisterFunctionAttribute()>  _
    Public Shared Sub AddinRegister(ByVal t As Type)
        AddinExpress.MSO.ADXAddinModule.ADXRegister(t)
    End Sub
    
    <System.Runtime.InteropServices.ComUnregisterFunctionAttribute()>  _
    Public Shared Sub AddinUnregister(ByVal t As Type)
        AddinExpress.MSO.ADXAddinModule.ADXUnregister(t)
    End Sub
    
    Public Overrides Sub UninstallControls()
        MyBase.UninstallControls
    End Sub
    
#Region "Add-in Express automatic code"
    ' Required by Add-in Express - do not modify
    ' the methods within this region

    
    Public Sub New()
        MyBase.New()
        
        'This call is required by the Add-in Express Add-in Module.
        InitializeComponent
        
        'Please add any initialization code to the AddinInitialize event handler
    End Sub
#End Region
    
#Region "Add-in Express automatic code: Outlook Object"
    
    ''' <summary>
    ''' Host application cast to the Outlook interface; the cast throws if the module is hosted by
    ''' anything other than Outlook.
    ''' </summary>
    Public ReadOnly Property OutlookApp() As Outlook._Application
        Get
            OutlookApp = CType(Me.HostApplication, Outlook._Application)
        End Get
    End Property
#End Region
End Class
