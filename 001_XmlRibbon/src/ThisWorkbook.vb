' Hosts an Excel workbook customization. The constructor stores the runtime factory in shared
' globals. Initialize then obtains the host Application, publishes this instance globally,
' restores cached data and creates the actions pane, and FinishInitialization raises Startup. Data
' binding runs between paired BeginInit and EndInit calls on the workbook and the pane, and
' shutdown disposes the pane before the base shutdown. At startup the status bar is shown with a
' fixed message, and the ribbon comes from a new Ribbon1 returned by the extensibility hook.
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Excel.Controls
Imports System.Windows.Forms
Imports Microsoft.Office.Tools
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
<Global.Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObjectAttribute(0), _
 Global.System.Security.Permissions.PermissionSetAttribute(Global.System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Public NotInheritable Class ThisWorkbook
    Inherits Global.Microsoft.Office.Tools.Excel.WorkbookBase

    ''' <summary>
    ''' Created in InitializeControls. BeginInitialization, EndInitialization and OnShutdown all
    ''' dereference it without a null check, so they rely on that step having run first.
    ''' </summary>
    Friend WithEvents ActionsPane As Global.Microsoft.Office.Tools.ActionsPane

    ''' <summary>
    ''' Filled from the host in Initialize. WithEvents lets handlers in this class subscribe to the
    ''' Excel application's events.
    ''' </summary>
    Friend WithEvents ThisApplication As Global.Microsoft.Office.Interop.Excel.Application

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New(ByVal factory As Global.Microsoft.Office.Tools.Excel.Factory, ByVal serviceProvider As Global.System.IServiceProvider)
        MyBase.New(factory, serviceProvider, "ThisWorkbook", "ThisWorkbook")
        ' InitializeControls reads Globals.Factory to build the actions pane, so the factory must
        ' be stored here before Initialize runs.
        Global.XmlRibbon.Globals.Factory = factory
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        Me.ThisApplication = Me.GetHostItem(Of Global.Microsoft.Office.Interop.Excel.Application)(GetType(Global.Microsoft.Office.Interop.Excel.Application), "Application")
        ' Publishing this instance before the later steps lets code they reach find the workbook
        ' through Globals.
        Global.XmlRibbon.Globals.ThisWorkbook = Me
        Global.System.Windows.Forms.Application.EnableVisualStyles()
        ' Cached values are restored before controls are created, so the pane is not yet available
        ' at this point.
        Me.InitializeCachedData()
        Me.InitializeControls()
        Me.InitializeComponents()
        ' Runs last, after cached data, controls and components are all in place.
        Me.InitializeData()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Protected Overrides Sub FinishInitialization()
        ' OnStartup raises the Startup event, so ThisWorkbook_Startup runs only after Initialize
        ' has completed.
        Me.OnStartup()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Protected Overrides Sub InitializeDataBindings()
        ' Binding is wrapped in begin and end calls so the workbook and pane apply the changes as
        ' one batch.
        Me.BeginInitialization()
        Me.BindToData()
        Me.EndInitialization()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Private Sub InitializeCachedData()
        ' With no data host there is no cache to restore, so the method returns and members keep
        ' their defaults.
        If (Me.DataHost Is Nothing) Then
            Return
        End If
        ' FillCachedData is called only when the host reports an initialized cache; otherwise
        ' nothing is filled.
        If Me.DataHost.IsCacheInitialized Then
            Me.DataHost.FillCachedData(Me)
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Private Sub InitializeData()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Private Sub BindToData()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub StartCaching(ByVal MemberName As String)
        ' Forwards to DataHost with this workbook as the owner. MemberName names the member whose
        ' caching state changes, and no null check is made here.
        Me.DataHost.StartCaching(Me, MemberName)
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub StopCaching(ByVal MemberName As String)
        Me.DataHost.StopCaching(Me, MemberName)
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function IsCached(ByVal MemberName As String) As Boolean
        ' Reports the data host's caching state for the named member of this workbook.
        Return Me.DataHost.IsCached(Me, MemberName)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Private Sub BeginInitialization()
        Me.BeginInit()
        ' The workbook begins first and the pane second, so the pane's initialization nests inside
        ' the workbook's.
        Me.ActionsPane.BeginInit()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Private Sub EndInitialization()
        ' Ends in the reverse order of BeginInitialization, closing the pane before the workbook.
        Me.ActionsPane.EndInit()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Private Sub InitializeControls()
        ' The two Nothing arguments are passed as is. The names and the owner Me register the pane
        ' with this workbook.
        Me.ActionsPane = Global.XmlRibbon.Globals.Factory.CreateActionsPane(Nothing, Nothing, "ActionsPane", "ActionsPane", Me)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Private Sub InitializeComponents()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function NeedsFill(ByVal MemberName As String) As Boolean
        ' Asks DataHost whether the named member still needs filling for this workbook.
        Return Me.DataHost.NeedsFill(Me, MemberName)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Protected Overrides Sub OnShutdown()
        ' The pane is disposed before the base shutdown, while the workbook it belongs to is still
        ' active.
        Me.ActionsPane.Dispose()
        MyBase.OnShutdown()
    End Sub

    Private Sub ThisWorkbook_Startup() Handles Me.Startup
        ' Makes the status bar visible, so the message set on the next line can actually be seen.
        Application.CommandBars("Status Bar").Visible = True
        ' The text is a fixed literal and stays until other code changes Application.StatusBar.
        Application.StatusBar = "آزمایش ریبون ساخته شده با XML"
    End Sub

    Private Sub ThisWorkbook_Shutdown() Handles Me.Shutdown

    End Sub

    ''' <summary>
    ''' The Office host calls this to get the ribbon. Each call builds a new Ribbon1, which supplies
    ''' the ribbon's callbacks.
    ''' </summary>
    Protected Overrides Function CreateRibbonExtensibilityObject() As Microsoft.Office.Core.IRibbonExtensibility
        Return New Ribbon1()
    End Function

End Class
