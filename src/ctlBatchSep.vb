' Provides a COM-visible Windows Forms user control that shows a tree of input and result pages
' for a batch separation model and keeps those pages in step with a late-bound host context. The
' constructor builds every page through CreateDataPanelControls. Each ctlABSForm is registered in
' mUserControls (inputs) or mResults (results) under its node text, and its tree node is tagged
' with it, so selecting a node brings that page forward. Assigning ControlContext does the real
' start-up: it checks the host, attaches an ACMEventHandler when the host is not the application
' named in the AppName test, prunes nodes, then runs CompleteControlContext to hand the context to
' every page and load the thermal fluid library and unit tables. After that, host events and a
' three-second timer drive input enabling, result refreshes and result icons, while the shared
' Utils instance and static Utilities flags such as IsStandAlone and SigFig carry state between
' pages.
Option Explicit On 
Imports RxnXML
Imports System.IO
Imports Microsoft.Win32
Imports System.Resources
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Xml
Imports System.Xml.XPath

''' <summary>
''' The Guid and ProgId attributes give the class a fixed COM class id and ProgId, so a host that
''' creates the control by either identifier depends on them staying unchanged.
''' </summary>
<System.Runtime.InteropServices.Guid("EDB6FC43-910B-4FE4-B2F6-95A48389767B"), _
 System.Runtime.InteropServices.ProgId("BatchSep380.ctlBatchSep")> _
Public Class ctlBatchSep
  Inherits System.Windows.Forms.UserControl
    Public Const EventsId As String = "15E18EA5-7FB2-4be4-BFC6-5BA59C62503D" 'used for ALL events.
    ''' <summary>
    ''' One Utilities instance is shared by the whole control. CompleteControl and CompleteResult
    ''' hand it to every page, and it receives BatchSep, ControlContext and ACMEvents, so all pages
    ''' see the same context through it.
    ''' </summary>
    Private Utils As New Utilities
    ''' <summary>
    ''' Late-bound host object. Members such as InitMode.value, ComponentList and resolve are looked
    ''' up only at run time, so a misspelt member fails when that line runs, not at build time.
    ''' </summary>
    Private mControlContext As Object
    ''' <summary>
    ''' Created only when the host is not the application named in the AppName test. Otherwise it
    ''' stays Nothing, which is why CompleteControlContext and CacheSigFig check it before use.
    ''' </summary>
    Private WithEvents mACMEvents As ACMEventHandler
    ''' <summary>
    ''' Host window handle written by both OCXhWnd and WHandle. Zero means no window has been given,
    ''' and tvwNodeTree_BeforeSelect then leaves the window title alone.
    ''' </summary>
    Private mHwnd As Integer
    Private WithEvents mDataSet As New System.Data.DataSet("BatchSep")
    Private mValid As Boolean
    ''' <summary>
    ''' Input pages keyed by their tree node text. The keys are case-sensitive, so "Solver Options"
    ''' and "Solver options" are two separate entries.
    ''' </summary>
    Private mUserControls As New Hashtable
    ''' <summary>
    ''' Result pages keyed by node text. ACMUpdateResults relies on this: it calls UpdateResults
    ''' only when the selected node's text is a key here.
    ''' </summary>
    Private mResults As New Hashtable
    Private isInitialising As Boolean = False

    Private sysFont As Font
    Public NormalFont As Font
    Public boldFont As Font

    ''' <summary>
    ''' Filled by CalculateScale as screen DPI divided by 96, so they stay 1.0 on a 96 DPI screen
    ''' and become 1.25 at 120 DPI.
    ''' </summary>
    Public XScale As Single = 1.0
    Public YScale As Single = 1.0
    Const LOGPIXELSX = 88
    Const LOGPIXELSY = 90

    ''' <summary>
    ''' Passed by reference to the ANSI GetMenuItemInfoA, so the fields must keep the order and
    ''' sizes of the Win32 structure they are marshalled into.
    ''' </summary>
    Structure MENUITEMINFO
        Dim cbSize As Integer
        Dim fMask As Integer
        Dim fType As Integer
        Dim fState As Integer
        Dim wID As Integer
        Dim hSubMenu As Integer
        Dim hbmpChecked As Integer
        Dim hbmpUnchecked As Integer
        Dim dwItemData As Integer
        Dim dwTypeData As String
        Dim cch As Integer
    End Structure
    Public Const SWP_DRAWFRAME = 32
    Public Const SWP_NOMOVE = 2
    Public Const SWP_NOSIZE = 1
    Public Const SWP_NOZORDER = 4
    ''' <summary>
    ''' Equals SWP_DRAWFRAME + SWP_NOZORDER + SWP_NOMOVE + SWP_NOSIZE, that is 32 + 4 + 2 + 1 = 39.
    ''' </summary>
    Public Const SWP_FLAGS = 39
    Public Const MF_BYPOSITION = 1024
    Public Const MF_REMOVE = 4096
    Public Const MIIM_ID = 2
    Public Const MIIM_TYPE = 16
    Public Const MIIM_DATA = 32
    Public Const MFT_STRING = 0

    ''' <summary>
    ''' The "A" aliases select the ANSI entry points, so string arguments such as the window title
    ''' are marshalled as ANSI text.
    ''' </summary>
    Public Declare Function SetWindowText Lib "user32" Alias "SetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String) As Integer
    Private Declare Function GetDC Lib "user32" Alias "GetDC" (ByVal hwnd As Integer) As Integer
    Private Declare Function GetDeviceCaps Lib "gdi32" Alias "GetDeviceCaps" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
    Public Declare Function GetMenuItemInfo Lib "user32" Alias "GetMenuItemInfoA" (ByVal hMenu As Integer, ByVal uItem As Integer, ByVal b As Boolean, ByRef lpmii As MENUITEMINFO) As Integer
    Public Declare Function GetMenuItemCount Lib "user32" Alias "GetMenuItemCount" (ByVal hMenu As Integer) As Integer
    Public Declare Function GetSystemMenu Lib "user32" Alias "GetSystemMenu" (ByVal hwnd As Integer, ByVal bRevert As Integer) As Integer
    Public Declare Function RemoveMenu Lib "user32" Alias "RemoveMenu" (ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    Public Declare Function DrawMenuBar Lib "user32" Alias "DrawMenuBar" (ByVal hwnd As Integer) As Integer
    Public Declare Function SetWindowPos Lib "user32" Alias "SetWindowPos" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    ''' <summary>
    ''' Filled by BuildACMtoAPUOMHashTable and BuildAPtoACMUOMHashTable during
    ''' CompleteControlContext, so both are empty until a control context has been assigned.
    ''' </summary>
    Public ACMToAPUOMHashTable As New Hashtable
    Public APToACMUOMHashTable As New Hashtable

    Private iResultsUpdate As Integer = 0
    Public InternalVersion As String = "38.0"
    Public ExternalVersion As String = "V12"
    Public LibraryName As String = "BatchSep"
    Public HelpFileVer As String = "380"
    ''' <summary>
    ''' NumComponents and PropertyMethod hold the last component count and OPSET value seen by
    ''' CheckComponentListChange. Starting at 0 and "" makes the first tick that finds any
    ''' components refresh the pages.
    ''' </summary>
    Private NumComponents As Integer = 0
    Private PropertyMethod As String = ""
    ''' <summary>
    ''' Keyed by fluid name and rebuilt by InitialiseThermalFluidSet. ThermalFluidSet is the host
    ''' string set created through ControlContext.newstringset, with the same names added to it.
    ''' </summary>
    Public ThermalFluidCollection As New Hashtable
    Public ThermalFluidSet As Object

    ''' <summary>
    ''' Builds the designer controls and all pages. No host context exists yet, so pages are created
    ''' but not initialised; that waits for the ControlContext setter.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        isInitialising = True
        'this call is required by the Windows Form Designer
        InitializeComponent()
        InitialiseFields()
        isInitialising = False
    End Sub

    Public Property ControlContext() As Object
        Get
            Return mControlContext
        End Get
        Set(ByVal Value As Object)
            ' Kept so the SystemException handler can put the old context back. The other
            ' exception paths leave the new value assigned.
            Dim previous As Object = mControlContext
            Try
                Me.Cursor = Cursors.WaitCursor
                mControlContext = Value
                ' A Nothing context detaches the event handler from the host, clears the page
                ' registry and clears and disposes the data set, so the control cannot be reused
                ' without rebuilding its pages.
                If mControlContext Is Nothing Then
                    If Not mACMEvents Is Nothing Then
                        mACMEvents.ACMObject = Nothing
                    End If
                    mUserControls.Clear()
                    mDataSet.Clear()
                    mDataSet.Dispose()
                Else
                    ' Inside the host named here, a context with no components is rejected. Any
                    ' other host is treated as standalone.
                    If mControlContext.Application.AppName <> "Aspen Plus" Then
                        Utilities.IsStandAlone = True
                    Else
                        If ControlContext.ComponentList.Components.count = 0 Then
                            'throw error
                            Throw New BatchSepApplicationException("No components defined. Cannot start Main form unless components are defined.")
                        End If
                        Utilities.IsStandAlone = False
                    End If

                    ' Only the "Normal" init mode is accepted. Both throws land in the
                    ' BatchSepApplicationException handler below, which shows no message and
                    ' disposes the control.
                    If CStr(ControlContext.InitMode.value) <> "Normal" Then
                        'throw error
                        Throw New BatchSepApplicationException("Cannot start Main form unless InitMode is Normal. Change InitMode to Normal on the BatchSep Advanced form.")
                    End If
                    ' The event sink is attached only outside the named host. A second context
                    ' reuses the existing handler and just retargets its ACMObject.
                    If mControlContext.Application.AppName <> "Aspen Plus" Then
                        If mACMEvents Is Nothing Then
                            mACMEvents = New ACMEventHandler(mControlContext.Application)
                        Else
                            mACMEvents.ACMObject = mControlContext.Application
                        End If
                        mACMEvents.BSTop = Me
                        mACMEvents.AddEventSink()

                        'get batchNumber so that the recorder and reporter controls share in the same writer when the method moves to the writer object instead of being part of the control classes.

                        mACMEvents.BatchNumber = ControlContext.BatchNumber.value

                        SetACMEventHandlers()
                    End If
                    'remove particular nodes found in the node tree.
                    If Not Utilities.IsStandAlone Then
                        'do not want the baccalc specific nodes to be there if run from aspen plus.
                        Dim removeAPlusNodes() As String = {"Species", _
                                                            "Reaction Models", _
                                                            "Material Addition", _
                                                            "Reactions", _
                                                            "Experiments", _
                                                            "Fitting Cases", _
                                                            "Solver options", _
                                                            "Plots", _
                                                            "Multiple Batches Results", _
                                                            "Reporting"}
                        ' The walk runs from the last index down, so removing a node never shifts
                        ' the index of a node still to be checked. The loop count is fixed at the
                        ' start, so it makes exactly one pass over the original nodes.
                        Dim nodeIndex, i As Integer
                        nodeIndex = tvwNodeTree.Nodes.Count - 1
                        For i = 0 To tvwNodeTree.Nodes.Count - 1
                            Dim node As TreeNode
                            node = CType(tvwNodeTree.Nodes.Item(nodeIndex), TreeNode)
                            If removeAPlusNodes.Contains(node.Text) Then
                                tvwNodeTree.Nodes.Remove(node)
                            End If
                            nodeIndex -= 1
                        Next
                    Else
                        ' In standalone mode the lower-case "Solver options" page stays and
                        ' "Solver Options" is dropped. Inside the host the list above removes the
                        ' lower-case one instead, so each mode keeps exactly one of the two solver
                        ' pages.
                        For Each node As TreeNode In tvwNodeTree.Nodes
                            If node IsNot Nothing AndAlso node.Text = "Solver Options" Then
                                tvwNodeTree.Nodes.Remove(node)
                            End If
                        Next
                    End If

                    For Each node As TreeNode In tvwNodeTree.Nodes
                        ' With UseExternalStreams false, the External Charge Streams page is
                        ' hidden from the tree.
                        If node IsNot Nothing AndAlso Not ControlContext.UseExternalStreams.value And node.Text = "External Charge Streams" Then
                            tvwNodeTree.Nodes.Remove(node)
                        End If
                    Next

                    'rename and remove Charge Streams node if external streams are used
                    For Each node As TreeNode In tvwNodeTree.Nodes
                        If Not node Is Nothing Then
                            ' When external streams are used, the node is renamed and then taken
                            ' out of the tree. Its page stays registered in mUserControls under
                            ' the original key.
                            If node.Text = "Charge Streams" And ControlContext.UseExternalStreams.value Then
                                node.Text = "Recycle Streams"
                                tvwNodeTree.Nodes.Remove(node)
                            End If
                            'set the bold font on the node that has an icon_input identifier
                            Utils.SetNodeFont(node)
                        End If
                    Next
                    ' Marks the first node as the current one. tvwNodeTree_BeforeSelect later
                    ' moves the bold font to whichever node is selected.
                    tvwNodeTree.Nodes(0).NodeFont = boldFont

                    ' BeginUpdate and EndUpdate bracket the page initialisation so the tree is not
                    ' redrawn for each change. The catch handlers that run after BeginUpdate also
                    ' call EndUpdate to balance it.
                    tvwNodeTree.BeginUpdate()
                    CompleteControlContext()
                    tvwNodeTree.EndUpdate()
                    ' Windows' tree view selects its first node when it takes the focus; Mono's does not, and the component timer reads the selection.
                    If Utilities.IsMono AndAlso tvwNodeTree.SelectedNode Is Nothing Then tvwNodeTree.SelectedNode = tvwNodeTree.Nodes(0)
                    Me.Cursor = Cursors.Default
                End If
            Catch ex As BatchSepApplicationException
                Me.Cursor = Cursors.Default
                Me.tvwNodeTree.EndUpdate()
                Utils.IsInitialising = False
                If Not mACMEvents Is Nothing Then
                    mACMEvents.ACMObject = Nothing
                End If
                ComponentChangeTimer.Stop()
                MyBase.Dispose()
            Catch ex As ApplicationException
                Me.Cursor = Cursors.Default
                Dim exText As String = ex.Message & vbCrLf & ex.Source
                Utils.ABMMsgBox("Application exception: " & vbCrLf & exText)
                Me.tvwNodeTree.EndUpdate()
                Utils.IsInitialising = False
            Catch ex As SystemException
                Me.Cursor = Cursors.Default
                Dim exText As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("System exception: " & vbCrLf & exText)
                Utils.IsInitialising = False
                mControlContext = previous
            End Try

        End Set
    End Property

    ''' <summary>
    ''' Stores the handle and, once a context exists, titles the window with the selected node's
    ''' text and strips the close entries from its system menu. Before a context is assigned it only
    ''' stores the handle.
    ''' </summary>
    Public Property OCXhWnd() As Integer
        Get
            Return mHwnd
        End Get
        Set(ByVal Value As Integer)
            mHwnd = Value
            If Not ControlContext Is Nothing Then
                If tvwNodeTree.SelectedNode Is Nothing Then
                    tvwNodeTree.SelectedNode = tvwNodeTree.Nodes(0)
                End If
                Dim text As String = tvwNodeTree.SelectedNode.Text()
                SetWindowTitle(Value, text)
                DisableClose(mHwnd)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Walks the window's system menu by position from the end to the start and, for each item
    ''' whose id is SC_CLOSE, removes that item and the one just before it. Walking backwards keeps
    ''' the positions still to be visited valid after a removal.
    ''' </summary>
    Public Sub DisableClose(ByVal hwnd As Integer)
        Dim miif As MENUITEMINFO
        Dim i As Integer
        Dim iRet, sysMenHandle, menItems As Integer

        ' A bRevert of 0 returns the window's own system menu for editing, not a reset copy.
        sysMenHandle = GetSystemMenu(hwnd, 0)
        menItems = GetMenuItemCount(sysMenHandle)
        For i = menItems To 0 Step -1
            miif.cbSize = Len(miif)
            miif.fMask = MIIM_TYPE Or MIIM_ID
            miif.fType = MFT_STRING
            ' The 256-character buffer and cch are set again on every pass because GetMenuItemInfo
            ' writes into the structure.
            miif.dwTypeData = Space(256)
            miif.cch = Len(miif.dwTypeData)
            iRet = GetMenuItemInfo(sysMenHandle, i, True, miif)
            If (iRet = 1) Then
                If miif.wID = &HF060 Then 'SC_CLOSE
                    RemoveMenu(sysMenHandle, i, MF_BYPOSITION Or MF_REMOVE)
                    RemoveMenu(sysMenHandle, i - 1, MF_BYPOSITION Or MF_REMOVE)
                End If
            End If
        Next i
    End Sub

    Private mHelpFileName As String
    Public Property HelpFileName() As String
        Get
            Return mHelpFileName
        End Get
        Set(ByVal Value As String)
            mHelpFileName = Value
        End Set
    End Property

    Friend Sub SetWindowTitle(ByVal hwnd As Integer, ByVal title As String)
        SetWindowText(hwnd, title)
    End Sub

    ''' <summary>
    ''' Same as OCXhWnd except that the system menu is left unchanged.
    ''' </summary>
    Public Property WHandle() As Integer
        Get
            Return mHwnd
        End Get
        Set(ByVal Value As Integer)
            mHwnd = Value
            If Not ControlContext Is Nothing Then
                If tvwNodeTree.SelectedNode Is Nothing Then
                    tvwNodeTree.SelectedNode = tvwNodeTree.Nodes(0)
                End If
                Dim text As String = tvwNodeTree.SelectedNode.Text()
                SetWindowText(Value, text)
            End If
        End Set
    End Property

    Friend Property DataSet() As DataSet
        Get
            Return mDataSet
        End Get
        Set(ByVal Value As DataSet)
            mDataSet = Value
        End Set
    End Property

    Friend Property TreeNode() As TreeNode
        Get
            Return Nothing
        End Get
        Set(ByVal Value As TreeNode)
        End Set
    End Property

    Friend Property Valid() As Boolean
        Get
            Return mValid
        End Get
        Set(ByVal Value As Boolean)
            mValid = Value
        End Set
    End Property

    Friend ReadOnly Property UserControls() As Hashtable
        Get
            Return mUserControls
        End Get
    End Property

    Friend ReadOnly Property Results() As Hashtable
        Get
            Return mResults
        End Get
    End Property

    ''' <summary>
    ''' Looks up an input page by node text only. Result pages are not searched, and an unknown name
    ''' returns Nothing because Hashtable.Item does so for a missing key.
    ''' </summary>
    Friend ReadOnly Property DataControl(ByVal controlName As String) As UserControl
        Get
            Dim retControl As UserControl

            retControl = CType(mUserControls.Item(controlName), UserControl)

            Return retControl
        End Get
    End Property

    ''' <summary>
    ''' The order matters. PATH and the help name are set first, Utils learns its owner before any
    ''' page exists, pages are built, then every page receives the shared data set, and fonts and
    ''' DPI scaling are applied last so they reach the finished controls.
    ''' </summary>
    Private Sub InitialiseFields()
        UpdatePathEnv()
        UpdateHelpFile()
        Me.Cursor = Cursors.WaitCursor

        isInitialising = True

        Utils.BatchSep = Me
        Utils.InitialiseCellVisuals()

        ' Guarantees a "Dummy" table exists before pages bind to the data set. The Contains check
        ' avoids a duplicate-name exception if this runs on a data set that already has it.
        If Not DataSet.Tables.Contains("Dummy") Then
            DataSet.Tables.Add("Dummy")
        End If

        CreateDataPanelControls()

        ' The user controls collection contains the top level nodes in the form. These can either be controls or tables
        'in the case of a table being one of the top level nodes, one whole table will be bound to the table that is contained in one node.
        'If the node contained in the table needs to have its own table in the grid, the node must be added to the userControls collection.

        For Each nodeControl As ctlABSForm In UserControls.Values
            nodeControl.DataSet = DataSet
        Next

        For Each nodeControl As ctlABSForm In Results.Values
            nodeControl.DataSet = DataSet
        Next

        ' Fonts are applied before scaling, so ScaleCore works on the final layout.
        SetDefaultFont(Me)
        CalculateScale()
        ScaleCore(XScale, YScale)
        isInitialising = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads fluid data from ThermalFluidLibrary.xml in the system bin directory. Under the root's
    ''' first child, each sibling's child elements are fluids, named by their componentname
    ''' attribute. Each fluid's child elements fill a FluidProp: MW directly, THRSWT and TRNSWT as
    ''' nested values, and any other element as a DipprProp coefficient set. The fluid is stored by
    ''' name in ThermalFluidCollection and added to ThermalFluidSet.
    ''' </summary>
    Private Sub InitialiseThermalFluidSet()

        Dim xp As XPathDocument
        Dim xn As XPathNavigator
        Dim hasAcomponent, hasNextComponent As Boolean
        Dim fluid As FluidProp
        Dim dummy, compID As String
        Dim thrProp As THRSWTProp
        Dim trnProp As TRNSWTProp
        Dim DipprProperty As DipprProp

        xp = New XPathDocument(Utilities.AMSystemBinDir() & "\\ThermalFluidLibrary.xml")
        xn = xp.CreateNavigator
        ThermalFluidCollection.Clear()
        ' Clearing the collection and creating a fresh host string set lets this run again on each
        ' new context without duplicate-key errors. Hashtable.Add below still throws if one file
        ' names the same fluid twice.
        ThermalFluidSet = ControlContext.newstringset

        xn.MoveToRoot()
        'move to libraryfluidset 
        xn.MoveToFirstChild()
        'move to current version
        Do While xn.MoveToNext

            'move to Fluid section
            xn.MoveToFirstChild()

            Do While True
                hasNextComponent = True
                fluid = New FluidProp
                fluid.FluidName = xn.GetAttribute("componentname", "")

                ' The name is added to the host set before its properties are parsed, so a fluid
                ' whose parsing throws is already listed there.
                ThermalFluidSet.AddValues(fluid.FluidName)
                xn.MoveToFirstChild()


                Do While hasNextComponent
                    compID = xn.Name
                    Select Case compID
                        Case "MW"
                            fluid.MW = xn.ValueAsDouble

                        Case "THRSWT"
                            thrProp = New THRSWTProp
                            xn.MoveToFirstChild()

                            hasAcomponent = True
                            Do While hasAcomponent
                                Select Case xn.Name
                                    Case "RHOL"
                                        thrProp.RHOL = xn.ValueAsDouble

                                    Case "CPL"
                                        thrProp.CPL = xn.ValueAsDouble
                                End Select
                                hasAcomponent = xn.MoveToNext
                            Loop
                            xn.MoveToParent()
                            fluid.THRSWT = thrProp

                        Case "TRNSWT"
                            trnProp = New TRNSWTProp
                            xn.MoveToFirstChild()

                            hasAcomponent = True
                            Do While hasAcomponent
                                Select Case xn.Name
                                    Case "VISL"
                                        trnProp.VISL = xn.ValueAsDouble

                                    Case "KL"
                                        trnProp.KL = xn.ValueAsDouble
                                End Select
                                hasAcomponent = xn.MoveToNext
                            Loop
                            xn.MoveToParent()
                            fluid.TRNSWT = trnProp

                        ' Any element other than MW, THRSWT and TRNSWT is read as A–E plus Tupper
                        ' and Tlower. Only DNLDIP, MULDIP, KLDIP and CPLDIP are stored; other
                        ' names are parsed and then dropped.
                        Case Else
                            DipprProperty = New DipprProp
                            DipprProperty.PropName = xn.Name
                            xn.MoveToFirstChild()

                            hasAcomponent = True
                            Do While hasAcomponent
                                dummy = xn.Name
                                Select Case dummy
                                    Case "A"
                                        DipprProperty.A = xn.ValueAsDouble

                                    Case "B"
                                        DipprProperty.B = xn.ValueAsDouble

                                    Case "C"
                                        DipprProperty.C = xn.ValueAsDouble

                                    Case "D"
                                        DipprProperty.D = xn.ValueAsDouble

                                    Case "E"
                                        DipprProperty.E = xn.ValueAsDouble

                                    Case "Tupper"
                                        DipprProperty.Tupper = xn.ValueAsDouble

                                    Case "Tlower"
                                        DipprProperty.Tlower = xn.ValueAsDouble

                                End Select

                                hasAcomponent = xn.MoveToNext
                            Loop
                            xn.MoveToParent()
                            Select Case compID
                                Case "DNLDIP"
                                    fluid.DNLDIP = DipprProperty
                                Case "MULDIP"
                                    fluid.MULDIP = DipprProperty
                                Case "KLDIP"
                                    fluid.KLDIP = DipprProperty
                                Case "CPLDIP"
                                    fluid.CPLDIP = DipprProperty
                            End Select
                    End Select
                    ' The property loop ends when the current property element has no next
                    ' sibling, leaving the navigator on the last property so MoveToParent returns
                    ' to the fluid.
                    hasNextComponent = xn.MoveToNext
                Loop
                'add Fluid object to hashtable
                ThermalFluidCollection.Add(fluid.FluidName, fluid)
                ' next fluid
                xn.MoveToParent()
                ' After moving back up to the fluid element, stepping to its next sibling picks
                ' the next fluid. When none is left the fluid loop ends.
                If Not xn.MoveToNext Then
                    Exit Do
                End If
            Loop
        Loop

    End Sub


    ''' <summary>
    ''' The help file name is always the fixed "ABS", whatever was set before.
    ''' </summary>
    Private Sub UpdateHelpFile()
        HelpFileName = "ABS"
    End Sub

    ''' <summary>
    ''' Reads the compatible version string from value "1" of a Compatibility key built from
    ''' InternalVersion, trying CurrentUser before LocalMachine. If neither key exists,
    ''' InternalVersion itself is returned. If the key exists without that value, GetValue yields
    ''' Nothing.
    ''' </summary>
    Private Function AprsysVersion() As String
        '        If you enter a version for which there is no version specific setting, it defaults 
        'to the nearest lower version key for which there is a key. For example, there is no version
        'specific key for version 15.2, so this setting defaults to the 15.1 setting.

        Dim version As String
        Dim sKey As String
        Dim RegKey As Microsoft.Win32.RegistryKey

        'Operating System is Windows
        sKey = "Software\\BelneLia\\AMSystem\\" & _
            InternalVersion & _
            "\\Compatibility\\APrSystem"


        'If building in the CDB environment, this will be in the Local Machine. If running, 
        'open at Current User it will be there.


        RegKey = Registry.CurrentUser.OpenSubKey(sKey, False)

        If RegKey Is Nothing Then
            RegKey = Registry.LocalMachine.OpenSubKey(sKey, False)
        End If

        If Not RegKey Is Nothing Then
            'Set installed version of Aspen Plus
            version = RegKey.GetValue("1")

            RegKey.Close()

        Else
            version = InternalVersion


        End If

        Return version
    End Function

    ''' <summary>
    ''' Reads asptop from a LocalMachine key chosen by AprsysVersion and appends asptop plus "\\xeq"
    ''' to this process's PATH. Without the key, asptop stays Nothing and only "\\xeq" is appended.
    ''' </summary>
    Private Sub UpdatePathEnv()
        Dim sKey As String
        Dim RegKey As Microsoft.Win32.RegistryKey


        Dim asptop As String
        Dim apath As String
        Dim temp As String

        'install version of Aspen Plus
        'Operating System is Windows
        '        If you enter a version for which there is no version specific setting, it defaults 
        'to the nearest lower version key for which there is a key. For example, there is no version
        'specific key for version 15.2, so this setting defaults to the 15.1 setting.
        sKey = "Software\\BelneLia\\AprSystem\\" & _
            AprsysVersion() & _
            "\\aplus"


        'If building in the CDB environment, this will be in the Local Machine. If running, 
        'open at Current User it will be there.


        RegKey = Registry.LocalMachine.OpenSubKey(sKey, False)

        If Not RegKey Is Nothing Then
            'Get ASPTOP
            asptop = RegKey.GetValue("asptop")

            RegKey.Close()

        End If

        temp = asptop & "\\xeq"
        apath = System.Environment.GetEnvironmentVariable("PATH")
        ' The test is a case-insensitive substring match, so repeated calls append the folder at
        ' most once. SetEnvironmentVariable without a target changes only this process's
        ' environment.
        If Not apath.ToUpper.Contains(temp.ToUpper) Then
            Dim newpath As String = apath & ";" & temp
            Environment.SetEnvironmentVariable("PATH", newpath)
        End If
    End Sub

    ''' <summary>
    ''' Creates every page in the order its tree node should appear, because CompleteControl and
    ''' CompleteResult add nodes in call order. Pages given an ACMValidAtt name a host Boolean that
    ''' CompleteControlContext keeps equal to the page's Valid; pages without one leave it Nothing
    ''' and are skipped there.
    ''' </summary>
    Private Sub CreateDataPanelControls()

        ' The fonts are created only once, from the tree view's font, so a later call reuses
        ' NormalFont and boldFont.
        If NormalFont Is Nothing Then
            sysFont = tvwNodeTree.Font
            NormalFont = SetNormalFont()
            boldFont = New Font(NormalFont, FontStyle.Bold)
        End If
        tvwNodeTree.Font = NormalFont
        Dim control As ctlABSForm = New ctlSpecies
        CompleteControl(control, "Species")
        control.ACMValidAtt = "SpeciesValid"

        control = New ctlARMNodeManager("Reaction Models", "ReactionModelsSet", "ReactionModels")
        CompleteControl(control, "Reaction Models")

        control = New ctlSetup
        ' Kept so the Configuration page can be made the one visible page at the end of this
        ' method.
        Dim configcontrol As ctlABSForm = control 'save the control ref for setting up ACMEvent
        CompleteControl(control, "Configuration")
        control.ACMValidAtt = "SetupValid"

        control = New ctlPotGeometry
        CompleteControl(control, "Pot Geometry")
        control.ACMValidAtt = "PotGeometryValid"

        control = New ctlOverhead
        CompleteControl(control, "OverHead")
        control.ACMValidAtt = "OverHeadValid"

        control = New ctlHeatTransfer
        CompleteControl(control, "Heat Transfer")
        control.ACMValidAtt = "HeatTransferValid"

        control = New ctlPressureHoldups
        CompleteControl(control, "Pressure/Holdups")
        control.ACMValidAtt = "PressureHoldupsValid"

        control = New ctlNodeManager("InternalsSections", "InternalsSec", "InternalsSections")
        CompleteControl(control, "Internals")

        control = New ctlEfficiencies
        CompleteControl(control, "Efficiencies")
        control.ACMValidAtt = "EfficienciesValid"

        control = New ctlReceivers
        CompleteControl(control, "Receivers")
        control.ACMValidAtt = "ReceiversValid"

        control = New ctlNodeManager("Controllers", "UserControllers", "ContParam")
        CompleteControl(control, "Controllers")

        control = New ctlInitialConditions
        CompleteControl(control, "Initial Conditions")
        control.ACMValidAtt = "InitialConditionsValid"

        control = New ctlExternalChargeStreams
        CompleteControl(control, "External Charge Streams")
        control.ACMValidAtt = "ExternalChargeStreamsValid"

        control = New ctlNodeManager("MaterialAddition", "ChargeStreams", "Charge")
        CompleteControl(control, "Material Addition")

        control = New ctlOpStepManager("OperatingSteps", "OpSteps", "OpStep")
        CompleteControl(control, "Operating Steps")

        control = New ctlFinalConditions
        CompleteControl(control, "Final Conditions")
        control.ACMValidAtt = "FinalConditionsValid"

        control = New ctlARMNodeManager("Experiments", "ExperimentsSet", "Experiments")
        CompleteControl(control, "Experiments")


        control = New ctlARMNodeManager("FittingCases", "FittingCasesSet", "FittingCases")
        CompleteControl(control, "Fitting Cases")

        control = New ctlReporting
        CompleteControl(control, "Reporting")

        control = New ctlSolverOptions
        CompleteControl(control, "Solver Options")

        control = New ctlABSSolverOptions
        CompleteControl(control, "Solver options")

        control = New ctlAdvanced
        CompleteControl(control, "Advanced")

        'results controls
        control = New ctlChargeStreamResults
        CompleteResult(control, "Charge Stream Results")

        control = New ctlPotResults
        CompleteResult(control, "Pot Results")

        control = New ctlProfileResults
        CompleteResult(control, "Profile Results")

        control = New ctlCondenserResults
        CompleteResult(control, "Condenser Results")

        control = New ctlCondenser2Results
        CompleteResult(control, "Second Condenser Results")

        control = New ctlRefluxResults
        CompleteResult(control, "Reflux Results")

        control = New ctlDistillateResults
        CompleteResult(control, "Distillate Results")

        control = New HoldupSummaryResults
        CompleteResult(control, "Holdup Summary Results")

        control = New ctlControllerResults
        CompleteResult(control, "Controller Results")

        control = New ctlOperatingStepsResults
        CompleteResult(control, "Operating Step Results")

        ' Utilities.IsStandAlone is read here during construction, before the ControlContext
        ' setter assigns it, so whether these two result pages exist depends on the flag's value
        ' at that point.
        If Utilities.IsStandAlone Then
            control = New ctlMultipleBatchesResults
            CompleteResult(control, "Multiple Batches Results")
        End If

        If Utilities.IsStandAlone Then
            control = New ctlPlotManager
            CompleteResult(control, "Plots")
        End If

        'Add the ctlABSForm controls to the datapanel.
        For Each control In mUserControls.Values
            pnlDataPanel.Controls.Add(control)
        Next

        'Add the ctlABSForm controls to the datapanel.
        For Each control In mResults.Values
            pnlDataPanel.Controls.Add(control)
        Next

        ClearHelp()
        configcontrol.Visible = True
        rtbHelpText.Visible = False

    End Sub

    ''' <summary>
    ''' Registers an input page under its node text. Hashtable.Add throws if the text is already
    ''' used, so menu names must be unique, though case counts. Setting node.Name lets
    ''' tvwNodeTree.Nodes("Species") find the node by key in CheckComponentListChange.
    ''' </summary>
    Private Sub CompleteControl(ByVal control As ctlABSForm, ByVal menu As String)
        control.BSTop = Me
        control.Utils = Utils
        mUserControls.Add(menu, control)
        control.Dock = System.Windows.Forms.DockStyle.Fill
        Dim node As TreeNode = tvwNodeTree.Nodes.Add(menu)
        node.Tag = control

        'node specific data binding keys.
        node.Name = menu
        control.TreeNode = node
        AddHandler control.ValidChanged, AddressOf Utilities.ValidChangeHandler

        'set the node icons for node managers.
        If TypeOf control Is ctlNodeManager Then
            node.SelectedImageIndex = enumIcons.FolderOpen
            node.ImageIndex = enumIcons.FolderClosed
        End If

        'add the error icon to the image list in order to start painting icons
        'into the ctlABSForm cell grid
        control.imlImages.Images.Item(0) = control.ErrProvider.Icon.ToBitmap
        control.Visible = False

    End Sub

    ''' <summary>
    ''' Registers a result page like CompleteControl, but without a ValidChanged handler, a node
    ''' Name or a validity attribute. Every result node starts with the no-results icon until
    ''' SetResultsIcons changes it.
    ''' </summary>
    Private Sub CompleteResult(ByVal control As ctlABSForm, ByVal menu As String)
        control.BSTop = Me
        control.Utils = Utils
        mResults.Add(menu, control)
        control.Dock = System.Windows.Forms.DockStyle.Fill
        Dim node As TreeNode = tvwNodeTree.Nodes.Add(menu)
        node.Tag = control

        control.TreeNode = node

        node.ImageIndex = enumIcons.FormNoResultsPresent
        node.SelectedImageIndex = enumIcons.FormNoResultsPresent
    End Sub

    ''' <summary>
    ''' Connects the host events to this control's handlers. It is called only when mACMEvents
    ''' exists, that is outside the named host.
    ''' </summary>
    Private Sub SetACMEventHandlers()
        AddHandler mACMEvents.ACMValueChange, AddressOf ACMValueChanged
        AddHandler mACMEvents.ACMValidateAll, AddressOf ValidateAllControls
        AddHandler mACMEvents.ACMStepComplete, AddressOf ACMStepCompleteHandler
        AddHandler mACMEvents.ACMUpdateResults, AddressOf ACMUpdateResults
        AddHandler mACMEvents.ACMRunStart, AddressOf ACMRunStartHandler
        AddHandler mACMEvents.ACMRewind, AddressOf ACMRewindHandler
        AddHandler mACMEvents.ACMRunPaused, AddressOf ACMRunPauseHandler
        AddHandler mACMEvents.ACMUOMSetChange, AddressOf ACMUOMSetChangeHandler
        AddHandler mACMEvents.ACMBlockDeleted, AddressOf ACMBlockDeletedHandler
        AddHandler mACMEvents.ACMBlockAdded, AddressOf ACMBlockAddedHandler
    End Sub

    ''' <summary>
    ''' Runs after the ControlContext setter has vetted the context. It pushes the context to Utils
    ''' and every page, builds the fluid and unit tables before pages initialise so they can read
    ''' them, mirrors each page's Valid into its host attribute, sets result icons, refreshes SigFig
    ''' and starts the component timer when standalone.
    ''' </summary>
    Private Sub CompleteControlContext()
        'No need to hang on to control context in each ctlABSForm because the Utils objcct (part of ctlABSForm) 
        'holds a ref to the ActiveX designer Control.
        Dim initMode As String = mControlContext.InitMode.value
        If Not mACMEvents Is Nothing Then
            mACMEvents.ACMInitMode = initMode
        End If
        Utils.ControlContext = mControlContext
        Utils.ACMEvents = mACMEvents
        ' Held true while the pages initialise and cleared only after all of them and the icons
        ' are done.
        Utils.IsInitialising = True
        Utilities.InternalVersion = InternalVersion
        Utilities.DocName = mControlContext.ActiveDocument.Name
        Utilities.FullDocName = mControlContext.ActiveDocument.FullName
        'find out if this code is run as an installed product from ABM as a COM object or from an aspenplus APLUS SEP block.
        If mControlContext.Application.AppName <> "Aspen Plus" Then
            Utilities.IsStandAlone = True
        Else
            Utilities.IsStandAlone = False
        End If

        If Not mACMEvents Is Nothing Then
            mACMEvents.ReInit = mControlContext.ReInit.value
        End If

        InitialiseThermalFluidSet()

        BuildACMtoAPUOMHashTable()
        BuildAPtoACMUOMHashTable()
        Dim control As ctlABSForm
        Dim controlName As String
        For Each control In mUserControls.Values
            ' Despite its name, standAloneOnly true means "initialise this page". It turns false
            ' only for the listed control names when running inside the host, so those pages are
            ' never initialised there.
            Dim standAloneOnly As Boolean = True
            controlName = control.Name
            'these controls are only used when it is a standalone application.
            Dim standAloneControls() As String = New [String]() {"ctlConfiguration", "ctlSpecies", "ctlReactionModel", "ctlMaterialAddition", "ctlReactions", "ctlReporting", "ctlExperiment", "ctlFittingCase", "ctlPlotManager", "ctlABSSolverOptions"}
            If Not Utilities.IsStandAlone And standAloneControls.Contains(controlName) Then
                standAloneOnly = False
            End If
            control.ControlContext = mControlContext
            control.ACMEvents = mACMEvents

            If control.Name <> "ctlTimeProfiles" And standAloneOnly Then
                control.InitialiseFields()
            End If

            'Set up the ACM valid attribute value to the equivalent control valid property.
            If control.ACMValidAtt IsNot Nothing Then
                ' The host value is written only when it differs from the page's Valid. Inside the
                ' host a parameter-changed notice is also raised so the host sees the update.
                If ControlContext.resolve(control.ACMValidAtt).value <> control.Valid Then
                    ControlContext.resolve(control.ACMValidAtt).value = control.Valid
                    If Not Utilities.IsStandAlone Then
                        ControlContext.RaiseParameterChanged(control.ACMValidAtt)
                    End If
                End If

            End If
        Next

        For Each control In mResults.Values
            control.ControlContext = mControlContext
            control.ACMEvents = mACMEvents
            control.Utils = Utils

            controlName = control.Name
            Dim standAloneOnly As Boolean = True
            'these controls are only used when it is a standalone application.
            Dim standAloneControls() As String = New [String]() {"ctlConfiguration", "ctlSpecies", "ctlReactionModel", "ctlMaterialAddition", "ctlReactions", "ctlReporting", "ctlExperiment", "ctlFittingCase", "ctlPlotManager", "ctlABSSolverOptions"}
            If Not Utilities.IsStandAlone And standAloneControls.Contains(controlName) Then
                standAloneOnly = False
            End If

            If control.Name <> "ctlTimeProfiles" And standAloneOnly Then
                control.InitialiseFields()
            End If
        Next

        'disable inputs if data exists in the BagCalc (actually BaseMethod sep).
        If Utilities.IsStandAlone AndAlso ControlContext.Application.Simulation.Time <> 0.0 Then
            EnableAllInputs(False)
        End If

        ' For a new simulation the icons set by CompleteResult stay at no-results. Otherwise
        ' ReInit picks input-changed over results-OK.
        If Not ControlContext.newsim.value Then
            If ControlContext.ReInit.value Then
                SetResultsIcons(enumIcons.FormInputChanged)
            Else
                SetResultsIcons(enumIcons.FormResultsOK)
            End If
        End If


        ClearHelp()

        Utils.IsInitialising = False
        CacheSigFig()

        If Utilities.IsStandAlone Then
            cmbRunMode.Visible = True
        Else
            cmbRunMode.Visible = False
        End If

        ' The timer is started only in standalone mode, and its 3000 ms interval means
        ' CheckComponentListChange runs every three seconds.
        If Utilities.IsStandAlone Then
            ComponentChangeTimer.Start()
            ComponentChangeTimer.Interval = 3000
        End If
    End Sub

    ' CheckComponentListChange 
    ' Called from a timer event if BatchSep is standalone
    ' Checks to see if component list has changed.
    ' If it has, all ctlABSForm s are asked to update themselves according to
    ' their local component list fields (from element collections such as ChargeStreams,
    ' ChemicalGroups,RateExpressions)
    ' An important element of this check is that the ctlABSForm s that do raise events
    ' that cause delays in accessing an unmapped element collection can check a Locked state
    ' variable to find out if it is OK to access values from the collection.

    Public Sub CheckComponentListChange()
        ' Compares the host's component count and OPSET value with the cached ones. Any change
        ' reinitialises the Species page. The selected page is also reinitialised only when the
        ' count changed and it is not Species, so Species is not done twice. For example, with 0
        ' cached, a first count of 3 refreshes both pages and caches 3; a later OPSET-only change
        ' refreshes just Species.
        If Not ControlContext Is Nothing Then
            Dim control As ctlABSForm
            Dim props As Object

            props = ControlContext.Application.Simulation.Flowsheet.Properties
            If Not props Is Nothing Then
                If CType(props, Object).Components IsNot Nothing Then
                    If CType(props, Object).Components.count <> 0 Then
                        Dim numComps As Integer = ControlContext.componentlist.components.count
                        Dim PropertyMetho As String = ControlContext.ComponentList.Option("OPSET").Item(1)
                        If numComps <> NumComponents Or PropertyMetho <> PropertyMethod Then
                            ' Finds the node by the Name key set in CompleteControl. The timer
                            ' runs only standalone, where the Species node is never removed.
                            CType(tvwNodeTree.Nodes("Species").Tag, ctlSpecies).InitialiseFields()

                            control = CType(tvwNodeTree.SelectedNode.Tag, ctlABSForm)
                            If control.Name <> "ctlSpecies" And NumComponents <> numComps Then
                                control.InitialiseFields()
                            End If
                            NumComponents = numComps
                            PropertyMethod = PropertyMetho
                        End If
                        props = Nothing
                    End If
                End If
            End If

        End If
    End Sub

    '=====================================================================
    '                           TreeNode Views
    '=====================================================================
    'View in ACM using Form.LaunchFormView method if form is part of ACM
    Private Sub cmbRunMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRunMode.SelectedIndexChanged
        ' Passes the combo's new selection through Utils.StringUpdate.
        Utils.StringUpdate(cmbRunMode, "", False, False)
    End Sub

    ''' <summary>
    ''' Runs before the selection moves. It un-bolds and hides the old page, titles the host window,
    ''' then bolds the new node. For item pages under a manager, the title drops the parent text's
    ''' last character: parent "Controllers" with node "C1" gives "Controller - C1".
    ''' </summary>
    Private Sub tvwNodeTree_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvwNodeTree.BeforeSelect
        Dim treeView As TreeView = DirectCast(sender, TreeView)
        Dim path As String = ""
        Dim aForm As String
        Dim node As TreeNode


        If ControlContext Is Nothing Then
            Exit Sub
        End If

        ' Nothing is done with aForm in the rest of this handler.
        aForm = ControlContext.GetPath
        node = treeView.SelectedNode
        If Not node Is Nothing Then
            If node.NodeFont.Bold Then
                node.NodeFont = NormalFont
                treeView.Focus()
            End If
            If TypeOf node.Tag Is ctlABSForm Then
                CType(node.Tag, ctlABSForm).Visible = False
            End If
        End If


        If mHwnd <> 0 Then
            Select Case e.Node.Tag.GetType.Name
                Case "ctlController", "ctlMaterialAddition", "ctlOperatingSteps", "ctlReactionModel", "ctlExperiment", "ctlFittingCase", "ctlInternalSection"
                    path = e.Node.Parent.Text.Substring(0, e.Node.Parent.Text.Length - 1) & " - " & e.Node.Text

                Case Else
                    path = e.Node.Text
            End Select

            SetWindowText(mHwnd, path)
        End If
        e.Node.NodeFont = boldFont
        ' Reassigning the same text makes the tree view measure the label again after the font
        ' change to bold.
        e.Node.Text = e.Node.Text()

    End Sub

    ''' <summary>
    ''' Refreshes SigFig and then shows and reinitialises the selected page each time it is chosen.
    ''' A node whose tag is not a page is treated as a form name under the context's Name and opened
    ''' by the host through LaunchFormView.
    ''' </summary>
    Private Sub NodeTree_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwNodeTree.AfterSelect

        CacheSigFig()
        If TypeOf e.Node.Tag Is ctlABSForm Then
            Dim dataCtrl As ctlABSForm = CType(e.Node.Tag, ctlABSForm)
            dataCtrl.BringToFront()
            dataCtrl.Visible = True
            dataCtrl.InitialiseFields()
        Else
            Dim viewNode As String = ControlContext.Name & "." & e.Node.Tag
            'viewNode is defined in the treeview item tag. It defines a frame to be launched via ACM as a formview.
            ControlContext.Application.Simulation.LaunchFormView(viewNode)
        End If

    End Sub

    ''' <summary>
    ''' Handles one host variable change at a time, keyed by variable name. FittingInProgress is
    ''' compared case-insensitively, the other names exactly. Any error is reported in a message box
    ''' instead of reaching the host.
    ''' </summary>
    Public Sub ACMValueChanged(ByVal var As String)

        'now separated into separate calls for efficiency.

        Try
            'Update the ACM ReInit Boolean if the form checkbox has been clicked
            If var = "ReInit" And Not (Utils.ACMEvents Is Nothing) Then
                Utils.ACMEvents.ReInit = ControlContext.ReInit.value
            End If

            ' Inputs are unlocked only when fitting has just stopped. The matching lock is not
            ' done here.
            If var.ToUpper = "FITTINGINPROGRESS" AndAlso Not ControlContext.FittingInProgress.value Then
                EnableAllInputs(True)
            End If

            If var = "ABSRunMode" Then
                ControlContext.Reinit.value = True
            End If

            ' SetResultsIcons already updates every result node, so each pass of this loop applies
            ' the same icon.
            If Not ControlContext.NewSim.value Then
                For Each resultscontrol As ctlABSForm In Results.Values
                    If ControlContext.ReInit.value Then
                        SetResultsIcons(enumIcons.FormInputChanged)
                    Else
                        SetResultsIcons(enumIcons.FormResultsOK)
                    End If
                Next
            End If
        Catch ex As Exception
            Dim exText As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unexpected exception during ACM event handling. Value Changed: " & vbCrLf & exText)
        End Try
    End Sub

    Public Sub ResetVars()
        ControlContext.Application.Simulation.Reset()
    End Sub

    ''' <summary>
    ''' Refreshes the selected page when it is a result page and then sets all result icons, with
    ''' NewSim taking precedence over ReInit. It returns early during total reflux or with no
    ''' selection. Exceptions, including a failed cast when the selected tag is not a page, are
    ''' ignored.
    ''' </summary>
    Public Sub ACMUpdateResults()
        Try
            If ControlContext.InTotalReflux.value Then
                Exit Sub
            End If
            If tvwNodeTree.SelectedNode Is Nothing Then
                Exit Sub
            End If
            Dim control As ctlABSForm = CType(tvwNodeTree.SelectedNode.Tag, ctlABSForm)
            Dim nodeName As String = tvwNodeTree.SelectedNode.Text
            'there are changes to input values after a run has completed (done using the plot or other select data stuff).
            If Not Utilities.IsStandAlone AndAlso (TypeOf control Is ctlExternalChargeStreams Or TypeOf control Is ctlReceivers) Then
                control.InitialiseFields()
            End If

            'the updateResults only updates some of the result objects which have specific node names.
            'the remainder are updated with a Paint Grid event which is done following the updateResults.


            If Results.Contains(nodeName) Then control.UpdateResults()
            If ControlContext.NewSim.value Then
                SetResultsIcons(enumIcons.FormNoResultsPresent)
            ElseIf ControlContext.ReInit.value Then
                SetResultsIcons(enumIcons.FormInputChanged)
            Else
                SetResultsIcons(enumIcons.FormResultsOK)
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Inputs stay locked for the whole run. The pause, rewind and fitting handlers unlock them
    ''' again.
    ''' </summary>
    Private Sub ACMRunStartHandler()
        Try
            EnableAllInputs(False)
        Catch ex As Exception
            Dim exText As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unexpected exception during ACM event handling. Run Start: " & vbCrLf & exText)
        End Try
    End Sub

    ''' <summary>
    ''' Updates results after each step only when the host asks for it. Otherwise ACMRunPauseHandler
    ''' refreshes them at the pause of a dynamic run.
    ''' </summary>
    Public Sub ACMStepCompleteHandler()
        If ControlContext.UpdateResultsAfterStep.value Then
            ACMUpdateResults()
        End If
    End Sub

    ''' <summary>
    ''' A pause at time zero or earlier in the first batch means the run has not really begun, so
    ''' inputs are unlocked and, in Normal init mode, the selected page is reloaded. Only
    ''' ApplicationException is caught here; other errors pass back to the event source.
    ''' </summary>
    Private Sub ACMRunPauseHandler(ByVal runTime As Double)
        Try
            If runTime <= 0 And ControlContext.BatchNumber.value <= 1.0 Then
                EnableAllInputs(True)
                If Utils.ACMEvents.ACMInitMode = "Normal" Then
                    CType(tvwNodeTree.SelectedNode.Tag, ctlABSForm).InitialiseFields()
                End If
            ElseIf Not ControlContext.UpdateResultsAfterStep.value And ControlContext.Application.Simulation.RunMode = "Dynamic" Then
                ACMUpdateResults()
            End If
            If ControlContext.NewSim.value Then
                SetResultsIcons(enumIcons.FormNoResultsPresent)
            ElseIf ControlContext.ReInit.value Then
                SetResultsIcons(enumIcons.FormInputChanged)
            Else
                SetResultsIcons(enumIcons.FormResultsOK)
            End If
        Catch ex As ApplicationException
            Dim exText As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unexpected exception during ACM event handling. Run Pause: " & vbCrLf & exText)
        End Try
    End Sub

    ''' <summary>
    ''' Rewinding to time zero reloads the selected page, but unlocks inputs only for batch 1.
    ''' Results are refreshed on every rewind.
    ''' </summary>
    Private Sub ACMRewindHandler(ByVal runTime As Double)
        Try
            If runTime <= 0 Then
                If Utils.ACMEvents.BatchNumber = 1 Then
                    EnableAllInputs(True)
                End If
                CType(tvwNodeTree.SelectedNode.Tag, ctlABSForm).InitialiseFields()
            End If
            ACMUpdateResults()
        Catch ex As Exception
            Dim exText As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unexpected exception during ACM event handling. Rewind: " & vbCrLf & exText)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the selected page so its values show in the newly chosen unit set.
    ''' </summary>
    Private Sub ACMUOMSetChangeHandler()
        Try
            CType(tvwNodeTree.SelectedNode.Tag, ctlABSForm).InitialiseFields()
        Catch ex As Exception
            Dim exText As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unexpected exception during ACM event handling. UOM Set Change: " & vbCrLf & exText)
        End Try
    End Sub


    Private Sub ACMBlockDeletedHandler(ByVal sBlockName As String)

    End Sub

    Private Sub ACMBlockAddedHandler(ByVal sBlockName As String)
    End Sub

    ''' <summary>
    ''' Splits the host version on dots and reads SigFig from the Preferences key for the first two
    ''' parts; version "38.0.1" reads under "38.0". A stored 4 gives 4, and 0 or a negative gives 6.
    ''' A missing key, a missing value or a version with one part throws and also gives 6. Nothing
    ''' happens when no event handler exists.
    ''' </summary>
    Private Sub CacheSigFig()
        If Not Utils.ACMEvents Is Nothing Then
            Try
                Dim args As String() = System.Text.RegularExpressions.Regex.Split(CStr(ControlContext.Application.Version), "\.")
                Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\BelneLia\AMSystem\" & args(0) & "." & args(1) & "\Settings\Preferences", False)
                Utilities.SigFig = System.Math.Max(CInt(regKey.GetValue("SigFig")), 1)
                If CInt(regKey.GetValue("SigFig")) < 1 Then
                    Utilities.SigFig = 6
                End If
            Catch ex As Exception
                Utilities.SigFig = 6
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Scales each child control by the given factors with layout suspended, then sets the client
    ''' size computed from the size before scaling. MyBase.ScaleCore is not called, so this replaces
    ''' the default scaling of the control itself.
    ''' </summary>
    Protected Overrides Sub ScaleCore(ByVal dx As Single, ByVal dy As Single)
        Me.SuspendLayout()
        ' Scale the form to the specified factors
        Dim newClientSize As Size = ClientSize
        newClientSize.Height = CInt(newClientSize.Height * dx)
        newClientSize.Width = CInt(newClientSize.Width * dy)
        Dim ctrl As Control
        For Each ctrl In Me.Controls
            ctrl.Scale(dx, dy)
        Next ctrl
        Me.ResumeLayout()
        Me.ClientSize = newClientSize

    End Sub

    ''' <summary>
    ''' 96 DPI is the usual Windows baseline, so 120 DPI gives a factor of 120 / 96 = 1.25. The DPI
    ''' values are stored as integers before dividing.
    ''' </summary>
    Private Sub CalculateScale()
        Dim ppix, ppiy As Integer

        Using g As Graphics = Me.CreateGraphics()
            ppix = g.DpiX
            ppiy = g.DpiY
        End Using

        XScale = ppix / 96.0
        YScale = ppiy / 96.0

    End Sub

    ''' <summary>
    ''' Validation of every input page is skipped while the host reports total reflux.
    ''' </summary>
    Public Sub ValidateAllControls()
        If Not ControlContext.InTotalReflux.value Then
            For Each control As ctlABSForm In UserControls.Values
                control.Validate()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only the Receivers and External Charge Streams pages depend on stream data, so only they are
    ''' reloaded, and not during total reflux.
    ''' </summary>
    Public Sub RefreshStreamDependentControls()
        If Not ControlContext.InTotalReflux.value Then
            For Each control As ctlABSForm In UserControls.Values
                If TypeOf control Is ctlReceivers Or TypeOf control Is ctlExternalChargeStreams Then
                    control.InitialiseFields()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies the state to the run mode combo and every input page. Result pages stay enabled
    ''' either way.
    ''' </summary>
    Public Sub EnableAllInputs(ByVal state As Boolean)
        cmbRunMode.Enabled = state
        For Each control As ctlABSForm In UserControls.Values
            control.IsEnabled = state
        Next
    End Sub

    ''' <summary>
    ''' Sets both the normal and selected image to the same index, so the icon does not change when
    ''' a result node is selected. Nodes that already show the index are left untouched.
    ''' </summary>
    Private Sub SetResultsIcons(ByVal index As Integer)
        Dim resultsControl As ctlABSForm
        For Each resultsControl In Results.Values
            If resultsControl.TreeNode.ImageIndex <> index Then
                resultsControl.TreeNode.ImageIndex = index
                resultsControl.TreeNode.SelectedImageIndex = index
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the tree view's own font object when it is already 8 pt Tahoma; otherwise it returns
    ''' a new 8 pt Tahoma font.
    ''' </summary>
    Public Function SetNormalFont() As Font
        Dim f As New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Dim treeviewFont As Font = tvwNodeTree.Font
        Dim font As Font
        If treeviewFont.Name = f.Name AndAlso treeviewFont.SizeInPoints = f.SizeInPoints Then
            font = treeviewFont
        Else
            font = f
        End If

        Return font
    End Function

    ''' <summary>
    ''' The comparison reads this control's Font, not ctl's. Panels are handed to a recursive call
    ''' instead of being assigned directly, tree views are left alone, and every other child gets f.
    ''' The match is on the exact type name, so a class derived from Panel falls to Case Else.
    ''' Exceptions are ignored.
    ''' </summary>
    Private Sub SetDefaultFont(ByVal ctl As Control, Optional ByVal f As Font = Nothing)
        Dim treeviewFont As Font = tvwNodeTree.Font
        If f Is Nothing Then
            'need to use cached default font. instance ref to tvwnodetree in components collection?
            f = New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        End If
        Try
            If Font.Name <> f.Name OrElse Font.SizeInPoints <> f.SizeInPoints Then
                ctl.Font = f
                For Each c As Control In ctl.Controls
                    Dim name As String = c.GetType.ToString
                    Select Case name
                        Case "System.Windows.Forms.Panel"
                            SetDefaultFont(c, f)

                        Case "System.Windows.Forms.TreeView"
                            'don't change the treeview font. It will als be default font and is handled
                            'in the main datapanel control collection.

                        Case Else
                            c.Font = f

                    End Select
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub Trace(ByVal message As String)
    End Sub

    '===========================================================================================
    '                      Methods to set message area 
    '===========================================================================================

    'This is the default Warn message display method. It will only show the most recent message.
    Public Sub Warn(ByVal message As String)
        rtbHelpText.Clear()
        rtbHelpText.Text = message
    End Sub

    Public Sub ClearHelp()
        rtbHelpText.Clear()
    End Sub

    Public Sub ShowDescription(ByVal ctl As Control)
        Dim propDescription As String

        ' The tag holds a host variable path, and its Description is shown in the help box. A
        ' control with no tag, or an empty one, shows nothing.
        If ctl.Tag <> "" Then
            propDescription = ControlContext.resolve(ctl.Tag).Description
            ShowHelp(propDescription)
        End If
    End Sub

    Public Sub ShowDescription(ByVal ctl As Control, ByVal route As String)
        Dim propDescription As String

        ' The route is prefixed to the tag, so route "Pot" and tag "Volume" resolve "Pot.Volume".
        If ctl.Tag <> "" Then
            route = route & "." & ctl.Tag
            propDescription = ControlContext.resolve(route).Description
            ShowHelp(propDescription)
        End If
    End Sub

    ''' <summary>
    ''' Each message replaces the previous one, like Warn.
    ''' </summary>
    Public Sub ShowHelp(ByVal message As String)
        rtbHelpText.Clear()
        rtbHelpText.Text = message
    End Sub

    'Clear help text object of sender, but show sender's error list instead.
    Friend Sub ClearHelp(ByVal ctl As ctlABSForm)
        rtbHelpText.Clear()
        ShowHelp(ctl.ErrorMsg)
    End Sub

    ''' <summary>
    ''' Runs only while the timer is started, which CompleteControlContext does in standalone mode.
    ''' </summary>
    Private Sub ComponentChangeTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComponentChangeTimer.Tick
        CheckComponentListChange()
    End Sub

    ''' <summary>
    ''' Maps upper-case unit strings to the names used in the other table. It is cleared first
    ''' because Hashtable.Add throws on a key already present, and this runs for every new context.
    ''' Keys compare case-sensitively, so callers must look up the upper-case form.
    ''' </summary>
    Private Sub BuildACMtoAPUOMHashTable()
        ACMToAPUOMHashTable.Clear()
        ACMToAPUOMHashTable.Add("M", "METER")
        ACMToAPUOMHashTable.Add("M2", "SQM")
        ACMToAPUOMHashTable.Add("FT2", "SQFT")
        ACMToAPUOMHashTable.Add("CM2", "SQCM")
        ACMToAPUOMHashTable.Add("IN2", "SQIN")
        ACMToAPUOMHashTable.Add("MILE2", "SQMILE")
        ACMToAPUOMHashTable.Add("FT3", "CUFT")
        ACMToAPUOMHashTable.Add("IN3", "CUIN")
        ACMToAPUOMHashTable.Add("M3", "CUM")
        ACMToAPUOMHashTable.Add("W/M/K", "WATT/M-K")
        ACMToAPUOMHashTable.Add("BTU/H/FT/F", "BTU-FT/HR-SQFT-F")
        ACMToAPUOMHashTable.Add("KCAL/H/M/K", "KCAL/HR-M-K")
        ACMToAPUOMHashTable.Add("BTU IN/H/FT2/R", "BTU-IN/HR-SQFT-R")
        ACMToAPUOMHashTable.Add("CAL CM/S/CM2/K", "CAL-CM/SEC-SQCM-K")
        ACMToAPUOMHashTable.Add("KW/M/K", "KW/M-K")
        ACMToAPUOMHashTable.Add("BTU/LB/R", "BTU/LB-R")
        ACMToAPUOMHashTable.Add("CAL/GM/K", "CAL/GM-K")
        ACMToAPUOMHashTable.Add("KCAL/GM/K", "KCAL/GM-K")
        ACMToAPUOMHashTable.Add("PCU/LB/K", "PCU/LB-K")
        ACMToAPUOMHashTable.Add("J/KG/K", "J/KG-K")
        ACMToAPUOMHashTable.Add("M2 K/W", "SQM-K/KW")
        ACMToAPUOMHashTable.Add("HR FT2 R/BTU", "HR-SQFT-R/BTU")
        ACMToAPUOMHashTable.Add("S CM2 K/CAL", "SEC-SQCM-K/CAL")
        ACMToAPUOMHashTable.Add("S M2 K/CAL", "SEC-SQM-K/KCAL")
        ACMToAPUOMHashTable.Add("HR M2 K/KCAL", "HR-SQM-K/KCAL")
        ACMToAPUOMHashTable.Add("HR FT2 K/PCU", "HR-SQFT-K/PCU")
        ACMToAPUOMHashTable.Add("S M2 K/J", "SEC-SQM-K/J")
        ACMToAPUOMHashTable.Add("S M2 K/KJ", "SEC-SQM-K/KJ")

    End Sub

    ''' <summary>
    ''' Reverse mapping: upper-case unit names as keys, mixed-case unit strings as values. It is
    ''' cleared before filling for the same duplicate-key reason as the table above.
    ''' </summary>
    Private Sub BuildAPtoACMUOMHashTable()
        APToACMUOMHashTable.Clear()
        APToACMUOMHashTable.Add("METER", "m")
        APToACMUOMHashTable.Add("SQM", "m2")
        APToACMUOMHashTable.Add("SQFT", "ft2")
        APToACMUOMHashTable.Add("SQCM", "cm2")
        APToACMUOMHashTable.Add("SQIN", "in2")
        APToACMUOMHashTable.Add("SQMILE", "mile2")
        APToACMUOMHashTable.Add("CUFT", "ft3")
        APToACMUOMHashTable.Add("CUIN", "in3")
        APToACMUOMHashTable.Add("CUM", "m3")
        APToACMUOMHashTable.Add("WATT/M-K", "W/m/K")
        APToACMUOMHashTable.Add("BTU-FT/HR-SQFT-F", "Btu/h/ft/F")
        APToACMUOMHashTable.Add("KCAL/HR-M-K", "kcal/h/m/K")
        APToACMUOMHashTable.Add("BTU-IN/HR-SQFT-R", "Btu In/h/ft2/R")
        APToACMUOMHashTable.Add("CAL-CM/SEC-SQCM-K", "cal cm/s/cm2/K")
        APToACMUOMHashTable.Add("KW/M-K", "kW/m/K")
        APToACMUOMHashTable.Add("BTU/LB-R", "Btu/lb/R")
        APToACMUOMHashTable.Add("CAL/GM-K", "cal/gm/K")
        APToACMUOMHashTable.Add("KCAL/GM-K", "kcal/gm/K")
        APToACMUOMHashTable.Add("PCU/LB-K", "pcu/lb/K")
        APToACMUOMHashTable.Add("J/KG-K", "J/kg/K")
        APToACMUOMHashTable.Add("SQM-K/KW", "m2 K/W")
        APToACMUOMHashTable.Add("HR-SQFT-R/BTU", "hr ft2 R/Btu")
        APToACMUOMHashTable.Add("SEC-SQCM-K/CAL", "s cm2 K/cal")
        APToACMUOMHashTable.Add("SEC-SQM-K/KCAL", "s m2 K/cal")
        APToACMUOMHashTable.Add("HR-SQM-K/KCAL", "hr m2 K/kcal")
        APToACMUOMHashTable.Add("HR-SQFT-K/PCU", "hr ft2 K/pcu")
        APToACMUOMHashTable.Add("SEC-SQM-K/J", "s m2 K/J")
        APToACMUOMHashTable.Add("SEC-SQM-K/KJ", "s m2 K/kJ")

    End Sub
End Class
