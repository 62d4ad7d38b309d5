' Adds notes to worksheet cells in an Excel workbook customization and restyles them as
' AutoShapes. The constructor stores the factory in Globals, and Initialize then wires up the host
' application, creates the actions pane and registers the workbook in Globals. After that,
' FinishInitialization raises Startup, which runs TestCommentAutoShape: it gives column B of the
' active workbook's first sheet up to 94 notes, sets a different shape on most of them, and writes
' each shape's enum name into its cell. The public Comment methods and ChangeShape work on fixed
' cells of Globals.Sheet1, and nothing in this class calls them. ActionsPane is shared state:
' InitializeControls creates it, BeginInitialization and EndInitialization use it, and OnShutdown
' disposes it.
Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

''' <summary>
''' The FullTrust demand is checked against callers when the class is used, so code running with
''' less than full trust gets a security exception instead of an instance.
''' </summary>
<Global.Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObjectAttribute(0), _
 Global.System.Security.Permissions.PermissionSetAttribute(Global.System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Public NotInheritable Class ThisWorkbook
    Inherits Global.Microsoft.Office.Tools.Excel.WorkbookBase

    ''' <summary>
    ''' Stays Nothing until InitializeControls runs, and BeginInitialization, EndInitialization and
    ''' OnShutdown all dereference it without a check, so they must run after InitializeControls.
    ''' </summary>
    Friend WithEvents ActionsPane As Global.Microsoft.Office.Tools.ActionsPane

    ''' <summary>
    ''' Filled in Initialize from the host item named "Application"; the methods further down reach
    ''' Excel through Me.Application rather than this field.
    ''' </summary>
    Friend WithEvents ThisApplication As Global.Microsoft.Office.Interop.Excel.Application

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New(ByVal factory As Global.Microsoft.Office.Tools.Excel.Factory, ByVal serviceProvider As Global.System.IServiceProvider)
        ' The two strings give the host item its name, and the base class uses that name to look
        ' the item up.
        MyBase.New(factory, serviceProvider, "ThisWorkbook", "ThisWorkbook")
        ' InitializeControls later calls Globals.Factory.CreateActionsPane, so the factory must be
        ' stored here before Initialize runs.
        Globals.Factory = factory
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        ' GetHostItem returns the host's Excel Application object, typed by the generic argument,
        ' for the item named "Application".
        Me.ThisApplication = Me.GetHostItem(Of Global.Microsoft.Office.Interop.Excel.Application)(GetType(Global.Microsoft.Office.Interop.Excel.Application), "Application")
        ' Code elsewhere reaches this instance through Globals.ThisWorkbook, so the reference is
        ' published before controls and data are set up.
        Globals.ThisWorkbook = Me
        Global.System.Windows.Forms.Application.EnableVisualStyles()
        ' Cached data is restored before the controls are created. Members filled from the cache
        ' therefore hold their saved values before anything reads them.
        Me.InitializeCachedData()
        ' After this call ActionsPane is non-null, which every later use of the pane relies on.
        Me.InitializeControls()
        Me.InitializeComponents()
        Me.InitializeData()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Overrides Sub FinishInitialization()
        ' OnStartup raises Startup, which runs ThisWorkbook_Startup and so TestCommentAutoShape
        ' once initialization is done.
        Me.OnStartup()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Sub InitializeDataBindings()
        ' Wraps BindToData in a Begin/End pair; the pair is nested, so the workbook begins first
        ' and ends last around the pane.
        Me.BeginInitialization()
        ' BindToData has an empty body, so this bracket currently encloses no binding work.
        Me.BindToData()
        Me.EndInitialization()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub InitializeCachedData()
        ' With no data host there is nothing to restore, so the method returns quietly instead of
        ' failing.
        If (Me.DataHost Is Nothing) Then
            Return
        End If
        ' The fill runs only when the host reports an initialized cache; otherwise members keep
        ' their default values.
        If Me.DataHost.IsCacheInitialized Then
            Me.DataHost.FillCachedData(Me)
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Private Sub InitializeData()
    End Sub

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub BindToData()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub StartCaching(ByVal MemberName As String)
        ' StartCaching, StopCaching, IsCached and NeedsFill all pass Me and the member name
        ' straight to DataHost. Unlike InitializeCachedData, none of them checks DataHost for
        ' Nothing, so each one throws if no data host exists.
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
        Return Me.DataHost.IsCached(Me, MemberName)
    End Function

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Private Sub BeginInitialization()
        ' The workbook is put into init mode before the pane, and EndInitialization undoes this in
        ' reverse order.
        Me.BeginInit()
        Me.ActionsPane.BeginInit()
    End Sub

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub EndInitialization()
        ' The pane ends first and the workbook last, mirroring BeginInitialization.
        Me.ActionsPane.EndInit()
        Me.EndInit()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub InitializeControls()
        ' The workbook is passed as the pane's owner, and the two name strings match the field
        ' name.
        Me.ActionsPane = Globals.Factory.CreateActionsPane(Nothing, Nothing, "ActionsPane", "ActionsPane", Me)
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub InitializeComponents()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Function NeedsFill(ByVal MemberName As String) As Boolean
        ' Asks the data host whether the named member still has to be filled from the cache.
        Return Me.DataHost.NeedsFill(Me, MemberName)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Protected Overrides Sub OnShutdown()
        ' The pane is disposed before the base shutdown runs; afterwards ActionsPane still holds
        ' the disposed object, so nothing may use it after this point.
        Me.ActionsPane.Dispose()
        MyBase.OnShutdown()
    End Sub

    Private Sub ThisWorkbook_Startup() Handles Me.Startup
        ' Runs every time the Startup event fires; it has no guard against notes that were already
        ' styled.
        TestCommentAutoShape()
    End Sub

    Private Sub ThisWorkbook_Shutdown() Handles Me.Shutdown

    End Sub

    ''' <summary>
    ''' The caller must pass a range whose cell already holds a note; otherwise Comment is Nothing
    ''' and the property access throws.
    ''' </summary>
    Public Sub ChangeShape(ByVal Rng As Excel.Range)
        Rng.Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShape16pointStar
    End Sub

    Public Sub Comment1()
        Dim Rng As Excel.Range
        ' Works on cell D3 of Sheet1 through Globals, whatever workbook happens to be active.
        Rng = Globals.Sheet1.Range("D3")
        ' Per the note rule stated in TestCommentAutoShape, this call fails if D3 already holds a
        ' note, for example when the method runs a second time.
        Rng.AddComment("Test Comment1")
        Rng.Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShape16pointStar

        ' When this point is reached, AddComment has just succeeded, so Comment is set and the
        ' Else branch replaces the text with "Test Comment2".
        If Rng.Comment Is Nothing Then
            Rng.AddComment("Test Comment1")
        Else
            Rng.Comment.Text("Test Comment2")
        End If

    End Sub

    Public Sub Comment2()
        Dim Rng As Excel.Range
        ' Writes to D4, the same cell that Comment4_Remove clears, so running this method again
        ' needs that removal first or AddComment fails.
        Rng = Globals.Sheet1.Range("D4")
        Rng.AddComment("Test Comment1")
        With Rng.Comment.Shape
            .AutoShapeType = MsoAutoShapeType.msoShape16pointStar
            ' The VB RGB function packs the colour as R + G*256 + B*65536, so RGB(0, 200, 0) is
            ' 200*256 = 51200, a pure green fill.
            .Fill.ForeColor.RGB = RGB(0, 200, 0)
        End With


    End Sub

    Public Sub comment3_Shape()
        Dim Rng As Excel.Range

        Rng = Globals.Sheet1.Range("E5")
        ' The cell gets a value so that it shows text next to its note; the value does not affect
        ' the note.
        Rng.Value2 = "Test"

        ' As with the other Add calls, this one fails if E5 already holds a note.
        Rng.AddComment("This is a comment.This is a comment.This is a comment.This is a comment.This is a comment.")
        With Rng.Comment.Shape
            .AutoShapeType = MsoAutoShapeType.msoShapeHorizontalScroll
            ' Height and Width are in points, so the note box becomes a 150 by 150 point square
            ' once its shape is the horizontal scroll.
            .Height = 150
            .Width = 150

            ' 255 + 200*256 + 255*65536 = 16763135, giving red and blue at full strength with
            ' green at 200.
            .Fill.ForeColor.RGB = RGB(255, 200, 255)

            ' Characters() with no arguments covers the whole note text, so the font name, size
            ' and colour index apply to every character.
            .TextFrame.Characters().Font.Name = "Arial"
            .TextFrame.Characters().Font.Size = 12
            .TextFrame.Characters().Font.ColorIndex = 11
            ' InchesToPoints converts at 72 points per inch, so each of the four margins is 36
            ' points.
            .TextFrame.MarginBottom = Me.Application.InchesToPoints(0.5)
            .TextFrame.MarginLeft = Me.Application.InchesToPoints(0.5)
            .TextFrame.MarginRight = Me.Application.InchesToPoints(0.5)
            .TextFrame.MarginTop = Me.Application.InchesToPoints(0.5)

            ' RGB(255, 0, 0) is 255, red only; weight 1 and the round-dot style together make a
            ' thin dotted red border.
            .Line.ForeColor.RGB = RGB(255, 0, 0)
            .Line.Weight = 1
            .Line.DashStyle = MsoLineDashStyle.msoLineRoundDot
        End With

    End Sub

    Public Sub Comment4_Remove()
        ' D4 must hold a note when this runs, for example one added by Comment2; otherwise Comment
        ' is Nothing and Delete throws.
        Globals.Sheet1.Range("D4").Comment.Delete()

    End Sub

    Private Sub TestCommentAutoShape()
        Dim Wb As Excel.Workbook
        Dim Ws As Excel.Worksheet
        Dim Rng As Excel.Range

        ' The workbook is taken from Application.ActiveWorkbook rather than Me, so the notes land
        ' in whichever workbook is active when Startup fires.
        Wb = Me.Application.ActiveWorkbook
        ' Sheets(1) is the first sheet by position and comes back as Object. Assigning it to a
        ' Worksheet variable only works if that sheet is a worksheet.
        Ws = Wb.Sheets(1)

        ' 0 To 93 is inclusive: 94 cells, B1 through B94. AddComment fails on a cell that already
        ' holds a note, so a note kept from an earlier open is left in place.
        For i = 0 To 93
            If Ws.Range("B1").Offset(i, 0).Comment Is Nothing Then Ws.Range("B1").Offset(i, 0).AddComment("Comment")
        Next

        ' Every offset below is measured from B1, so Offset(n, 0) is the cell in row n + 1 of
        ' column B.
        Rng = Ws.Range("B1")

        ' Each line needs the note that the loop above made sure exists; B1 gets the 16-point
        ' star.
        Rng.Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShape16pointStar
        Rng.Offset(1, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeBevel
        Rng.Offset(2, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeBlockArc
        Rng.Offset(3, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeCan
        Rng.Offset(4, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeChevron
        Rng.Offset(6, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeCircularArrow
        Rng.Offset(7, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeCloudCallout
        Rng.Offset(8, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeCross
        Rng.Offset(9, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeCube
        Rng.Offset(10, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeCurvedDownArrow
        Rng.Offset(11, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeCurvedDownRibbon
        Rng.Offset(12, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeCurvedLeftArrow
        Rng.Offset(13, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeCurvedRightArrow
        Rng.Offset(14, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeCurvedUpRibbon
        Rng.Offset(15, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeDiamond
        Rng.Offset(16, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeDonut
        Rng.Offset(17, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeDoubleBrace
        Rng.Offset(18, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeDoubleBracket
        Rng.Offset(19, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeDoubleWave
        Rng.Offset(20, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeDownArrow
        Rng.Offset(21, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeDownArrowCallout
        Rng.Offset(22, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeDownRibbon
        Rng.Offset(23, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeExplosion1
        Rng.Offset(24, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeExplosion2
        Rng.Offset(25, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartAlternateProcess
        Rng.Offset(26, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartCard
        Rng.Offset(27, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartCollate
        Rng.Offset(28, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartConnector
        Rng.Offset(29, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartData
        Rng.Offset(30, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartDecision
        Rng.Offset(31, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartDelay
        Rng.Offset(32, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartDirectAccessStorage
        Rng.Offset(33, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartDisplay
        Rng.Offset(34, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartDocument
        Rng.Offset(35, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartExtract
        Rng.Offset(36, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartInternalStorage
        Rng.Offset(37, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartMagneticDisk
        Rng.Offset(38, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartManualInput
        Rng.Offset(39, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartManualOperation
        Rng.Offset(40, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartMerge
        Rng.Offset(41, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartMultidocument
        Rng.Offset(42, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartOffpageConnector
        Rng.Offset(43, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartOr
        Rng.Offset(44, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartPredefinedProcess
        Rng.Offset(45, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartPreparation
        Rng.Offset(46, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartProcess
        Rng.Offset(47, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartPunchedTape
        Rng.Offset(48, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartSequentialAccessStorage
        Rng.Offset(49, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartSort
        Rng.Offset(50, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartStoredData
        Rng.Offset(51, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartSummingJunction
        Rng.Offset(52, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFlowchartTerminator
        Rng.Offset(53, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeFoldedCorner
        Rng.Offset(54, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeHeart
        Rng.Offset(55, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeHexagon
        Rng.Offset(56, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeHorizontalScroll
        Rng.Offset(57, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeIsoscelesTriangle
        Rng.Offset(58, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLeftArrow
        Rng.Offset(59, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLeftArrowCallout
        Rng.Offset(60, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLeftBrace
        Rng.Offset(61, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLeftBracket
        Rng.Offset(62, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLeftRightArrow
        Rng.Offset(63, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLeftRightArrowCallout
        Rng.Offset(64, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLeftRightUpArrow
        Rng.Offset(65, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLeftUpArrow
        Rng.Offset(66, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLightningBolt
        Rng.Offset(67, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout1
        Rng.Offset(68, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout1AccentBar
        Rng.Offset(69, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout1BorderandAccentBar
        Rng.Offset(70, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout1NoBorder
        Rng.Offset(71, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout2
        Rng.Offset(72, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout2AccentBar
        Rng.Offset(73, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout2BorderandAccentBar
        Rng.Offset(74, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout2NoBorder
        Rng.Offset(75, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout3
        Rng.Offset(76, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout3AccentBar
        Rng.Offset(77, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout3BorderandAccentBar
        Rng.Offset(78, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout3NoBorder
        Rng.Offset(79, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout4
        Rng.Offset(80, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout4AccentBar
        Rng.Offset(81, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout4BorderandAccentBar
        Rng.Offset(82, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeLineCallout4NoBorder
        Rng.Offset(83, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeMoon
        Rng.Offset(84, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeNoSymbol
        Rng.Offset(85, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeNotchedRightArrow
        Rng.Offset(86, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeOctagon
        Rng.Offset(87, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeOval
        Rng.Offset(88, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeOvalCallout
        Rng.Offset(89, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeParallelogram
        Rng.Offset(90, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapePentagon
        Rng.Offset(91, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapePlaque
        ' Offset 92 is B93, the last cell given an explicit shape in this list.
        Rng.Offset(92, 0).Comment.Shape.AutoShapeType = MsoAutoShapeType.msoShapeQuadArrow

        For i = 0 To 93
            ' ToString on the enum gives the member name, so B1 receives the text
            ' "msoShape16pointStar" and each other cell gets the name of its own shape.
            Ws.Range("B1").Offset(i, 0).Value2 = Ws.Range("B1").Offset(i, 0).Comment.Shape.AutoShapeType.ToString
            ' Both fits run after the cell's text is written, so column B widens to the longest
            ' name written so far and each row fits its own text. Column B is refitted on every
            ' pass, so its width after the loop fits all 94 names.
            Ws.Range("B1").Offset(i, 0).EntireColumn.AutoFit()
            Ws.Range("B1").Offset(i, 0).EntireRow.AutoFit()
        Next

    End Sub
End Class
