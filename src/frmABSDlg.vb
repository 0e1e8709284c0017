' A base dialog form that a ctlBatchSep parent hosts and subclasses extend through its overridable
' hooks. It keeps a Valid flag in step with an attribute reached through ControlContext.resolve
' and reports changes through ValidChanged. Assigning ACMEvents subscribes the hooks to the
' handler's value, unit and block events. Per-tab validity rolls up into Valid, and tooltips and
' help text come from the Description of the object resolved from each control's Tag. The parent
' constructor copies ControlContext before any ACMValidAtt set outside InitializeComponent, and
' the ControlContext setter only reads the attribute when ACMValidAtt is already set, so that
' order decides whether Valid is loaded at once.
Imports RTLib.DataGrid
Imports ACM2
Imports msxml4

Public Class frmABSDlg
    Inherits System.Windows.Forms.Form

#Region "Events"
    ''' <summary>
    ''' Raised by both the Valid and Status setters, and only when the stored value actually
    ''' changes.
    ''' </summary>
    Public Event ValidChanged(ByVal sender As frmABSDlg)
    Public Event PageValidChanged(ByVal sender As System.Windows.Forms.TabPage, ByVal state As Boolean)
   
    Public Event ExperimentChanged()

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        isInitialising = True
        InitializeComponent()
        isInitialising = False
    End Sub

    ''' <summary>
    ''' Takes context, data set and scale from the parent; isInitialising stays True from before
    ''' InitializeComponent until every parent value has been copied.
    ''' </summary>
    Public Sub New(ByVal Parent As ctlBatchSep)
        MyBase.New()
        isInitialising = True
        InitializeComponent()
        BSTop = Parent
        Me.ControlContext = Parent.ControlContext
        Me.DataSet = Parent.DataSet
        Me.Dock = DockStyle.None
        ' Rescales the designer layout by the parent's X and Y factors so this dialog matches the
        ' parent's scaling.
        Me.Scale(Parent.XScale, Parent.YScale)
        isInitialising = False
    End Sub

#End Region

    ''' <summary>
    ''' Needs BSTop to be set first, because it reads BSTop.HelpFileName; the parameterless
    ''' constructor never sets BSTop.
    ''' </summary>
    Public Overridable Sub InitialiseFields()
        AddHandlers(Me)
        Me.HelpProviderABSDlg.HelpNamespace = Me.BSTop.HelpFileName
    End Sub

    Public Overridable Sub ClearFields()
    End Sub

    Public Overridable Sub ACMValueChanged(ByVal var As String)
    End Sub

    Public Overridable Sub ACMUnitChanged(ByVal var As String)
    End Sub

    Public Overridable Sub ACMBlockDeletedHandler(ByVal sBlockName As String)
    End Sub

    Public Overridable Sub ACMBlockAddedHandler(ByVal sBlockName As String)
    End Sub

    ''' <summary>
    ''' The base body sets no result, so a dialog that does not override this reports False, the
    ''' default for Boolean.
    ''' </summary>
    Public Overridable Function Validate() As Boolean
    End Function

    Public Overridable Sub UpdateResults()

    End Sub

    Public Overridable Sub InitialiseInfo()

    End Sub

    Private Sub frmARMDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    '-------------------------------------------------------------------
    'Declarations 
    Private mControlContext As Object
    ''' <summary>
    ''' Shared by every instance, so it holds whichever context was assigned last by any dialog.
    ''' </summary>
    Public Shared shControlContext As Object

    Public Property BSTop() As ctlBatchSep
        Get
            BSTop = mARM
        End Get
        Set(ByVal Value As ctlBatchSep)
            mARM = Value
        End Set
    End Property

    ''' <summary>
    ''' Backing store for BSTop, held as Object and returned through the ctlBatchSep-typed property.
    ''' </summary>
    Private mARM As Object
    Public Property ControlContext() As Object
        Get
            ControlContext = mControlContext
        End Get
        Set(ByVal Value As Object)
            mControlContext = Value
            shControlContext = Value
            ' When both an attribute path and a context exist, Valid is loaded from the resolved
            ' attribute, and a real change raises ValidChanged through the Valid setter.
            If Not (ACMValidAtt Is Nothing) And Not Value Is Nothing Then
                Valid = Value.resolve(ACMValidAtt).value
            End If
        End Set
    End Property

    Public Property Route() As String
        Get
            Route = mRoute
        End Get
        Set(ByVal Value As String)
            mRoute = Value
        End Set
    End Property

    Private WithEvents mACMEvents As ACMEventHandler
    Public Property ACMEvents() As ACMEventHandler
        Get
            ACMEvents = mACMEvents
        End Get
        Set(ByVal Value As ACMEventHandler)
            ' Assigning Nothing detaches all four hooks from the current handler before clearing
            ' the field; assigning Nothing when none is held does nothing.
            If Value Is Nothing Then
                If Not mACMEvents Is Nothing Then
                    RemoveHandler mACMEvents.ACMValueChange, AddressOf Me.ACMValueChanged
                    RemoveHandler mACMEvents.ACMUnitChange, AddressOf Me.ACMUnitChanged
                    RemoveHandler mACMEvents.ACMBlockDeleted, AddressOf Me.ACMBlockDeletedHandler
                    RemoveHandler mACMEvents.ACMBlockAdded, AddressOf Me.ACMBlockAddedHandler
                    mACMEvents = Value
                End If
            Else
                ' A non-Nothing handler is stored and each of the four ACM events is routed to the
                ' matching overridable hook.
                mACMEvents = Value
                AddHandler mACMEvents.ACMValueChange, AddressOf Me.ACMValueChanged
                AddHandler mACMEvents.ACMUnitChange, AddressOf Me.ACMUnitChanged
                AddHandler mACMEvents.ACMBlockDeleted, AddressOf Me.ACMBlockDeletedHandler
                AddHandler mACMEvents.ACMBlockAdded, AddressOf Me.ACMBlockAddedHandler
            End If
        End Set
    End Property

    Private mDataSet As DataSet
    Public Property DataSet() As DataSet
        Get
            DataSet = mDataSet
        End Get
        Set(ByVal Value As DataSet)
            mDataSet = Value
        End Set
    End Property

    Private mTreeNode As TreeNode
    Public Property TreeNode() As TreeNode
        Get
            TreeNode = mTreeNode
        End Get
        Set(ByVal Value As TreeNode)
            mTreeNode = Value
        End Set
    End Property

    'The "unique" identifier of the dialog box. It is set to the 
    'name of it's underlying UnitParam in the Route.
    Private mRoute As String

    Private mValid As Boolean = True
    Public Property Valid() As Boolean
        Get
            Valid = mValid
        End Get
        Set(ByVal Value As Boolean)
            ' Only a real change raises ValidChanged and writes the new value back to the ACM
            ' attribute, so setting the current value again has no side effects.
            If mValid <> Value Then
                mValid = Value
                RaiseEvent ValidChanged(Me)
                If Not (ACMValidAtt Is Nothing) And Not ControlContext Is Nothing Then
                    ControlContext.resolve(ACMValidAtt).value = Value
                End If
            End If
        End Set
    End Property

    Private mStatus As String = ""
    Public Property Status() As String
        Get
            Status = mStatus
        End Get
        Set(ByVal Value As String)
            ' Status changes reuse ValidChanged rather than a separate event, so listeners to
            ' ValidChanged also hear about status text changes.
            If mStatus <> Value Then
                mStatus = Value
                RaiseEvent ValidChanged(Me)
            End If
        End Set
    End Property

    Private mACMValidAtt As String
    Public Property ACMValidAtt() As String
        Get
            ACMValidAtt = mACMValidAtt
        End Get
        Set(ByVal Value As String)
            mACMValidAtt = Value
        End Set
    End Property

    Private mIsInitialising As Boolean = False
    Public Overridable Property isInitialising() As Boolean
        Get
            isInitialising = mIsInitialising
        End Get
        Set(ByVal Value As Boolean)
            mIsInitialising = Value
        End Set
    End Property

    Private mIsUpTodate As Boolean = False
    Public Overridable Property isUpToDate() As Boolean
        Get
            isUpToDate = mIsUpTodate
        End Get
        Set(ByVal Value As Boolean)
            mIsUpTodate = Value
        End Set
    End Property

    Private mErrorMsg As String
    Friend Property ErrorMsg() As String
        Get
            ErrorMsg = mErrorMsg
        End Get
        Set(ByVal Value As String)
            mErrorMsg = Value
        End Set
    End Property

    Public ErrProvider As New ErrorProvider

    Public imlImages As ImageList

    ''' <summary>
    ''' Keyed by control Name with InfoItem values; the info handlers below read the entry for the
    ''' sender's Name, so any control wired to them needs an entry here.
    ''' </summary>
    Private mInfo As New Hashtable
    Friend ReadOnly Property Info() As Hashtable
        Get
            Info = mInfo
        End Get
    End Property


    Friend mIsEnabled As Boolean = True
    Public Overridable Property IsEnabled() As Boolean
        Get
            IsEnabled = mIsEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' Only TabPages of TabControls placed directly on the form are switched; other
            ' controls keep their own Enabled state.
            mIsEnabled = Value
            Dim c As Control
            For Each c In Me.Controls
                If TypeOf c Is TabControl Then
                    Dim p As TabPage
                    For Each p In c.Controls
                        p.Enabled = Value
                    Next
                End If
            Next
        End Set
    End Property

    Private Sub Field_Enter(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub Field_Leave(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Wires Enter and Leave on text, combo and numeric fields to Field_Enter and Field_Leave. It
    ''' recurses only into GroupBox and Panel, so fields inside a TabControl are not reached here.
    ''' </summary>
    Private Sub AddHandlers(ByVal parent As Form)
        Dim c As Control
        For Each c In parent.Controls
            If TypeOf c Is TextBox Then
                AddHandler CType(c, TextBox).Enter, AddressOf Me.Field_Enter
                AddHandler CType(c, TextBox).Leave, AddressOf Me.Field_Leave
            End If
            If TypeOf c Is ComboBox Then
                AddHandler CType(c, ComboBox).Enter, AddressOf Me.Field_Enter
                AddHandler CType(c, ComboBox).Leave, AddressOf Me.Field_Leave
            End If
            If TypeOf c Is NumericUpDown Then
                AddHandler CType(c, NumericUpDown).Enter, AddressOf Me.Field_Enter
                AddHandler CType(c, NumericUpDown).Leave, AddressOf Me.Field_Leave
            End If
            If TypeOf c Is GroupBox Or TypeOf c Is Panel Then
                AddHandlers(c)
            End If
        Next
    End Sub

    Private Sub AddHandlers(ByVal parent As Control)
        Dim c As Control
        For Each c In parent.Controls
            If TypeOf c Is TextBox Then
                AddHandler CType(c, TextBox).Enter, AddressOf Me.Field_Enter
                AddHandler CType(c, TextBox).Leave, AddressOf Me.Field_Leave
            End If
            If TypeOf c Is ComboBox Then
                AddHandler CType(c, ComboBox).Enter, AddressOf Me.Field_Enter
                AddHandler CType(c, ComboBox).Leave, AddressOf Me.Field_Leave
            End If
            If TypeOf c Is NumericUpDown Then
                AddHandler CType(c, NumericUpDown).Enter, AddressOf Me.Field_Enter
                AddHandler CType(c, NumericUpDown).Leave, AddressOf Me.Field_Leave
            End If
            If TypeOf c Is GroupBox Or TypeOf c Is Panel Then
                ' The recursive call passes a Control, so it resolves to the Control overload
                ' below rather than the Form overload.
                AddHandlers(c)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a multi-line error text, one message per line: with ErrorMsg "A", appending "B" gives
    ''' "A", CRLF, "B". An empty msg is ignored, and an unset ErrorMsg compares equal to "" in VB,
    ''' so the first message is stored without a leading line break.
    ''' </summary>
    Friend Sub AppendMsg(ByVal msg As String)
        If msg <> "" Then
            If ErrorMsg = "" Then
                ErrorMsg = msg
            Else
                ErrorMsg += vbCrLf & msg
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enabled labels have their info icon cleared; disabled ones show the InfoItem text and icon
    ''' position stored for their Name, replacing any text already shown.
    ''' </summary>
    Public Sub EnableLabelInfo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim item As Label
        item = CType(sender, Label)
        If item.Enabled Then
            infoProvider.SetError(item, "")
        Else
            Dim pp As InfoItem = CType(Info(item.Name), InfoItem)
            infoProvider.SetIconAlignment(item, pp.Pos)
            infoProvider.SetError(item, pp.Info)
        End If
    End Sub

    Public Sub EnableTextBoxInfo(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As TextBox
        item = CType(sender, TextBox)
        If item.Enabled Then
            infoProvider.SetError(item, "")
        Else
            Dim pp As InfoItem = CType(Info(item.Name), InfoItem)
            infoProvider.SetIconAlignment(item, pp.Pos)
            infoProvider.SetError(item, pp.Info)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the label and text box versions, a disabled group box goes through ShowInfo, which
    ''' leaves an existing message in place.
    ''' </summary>
    Public Sub EnableGroupBoxInfo(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As GroupBox
        item = CType(sender, GroupBox)
        If item.Enabled Then
            infoProvider.SetError(item, "")
        Else
            ShowInfo(item)
        End If
    End Sub

    Public Sub ShowInfo(ByVal ctl As Control)
        Dim pp As InfoItem = CType(Info(ctl.Name), InfoItem)
        ' Text is set only when none is showing, so an existing message on the control is kept.
        If infoProvider.GetError(ctl) = "" Then
            infoProvider.SetIconAlignment(ctl, pp.Pos)
            infoProvider.SetError(ctl, pp.Info)
        End If
    End Sub

    'Helper method for setting the default form font recursively on a given control and its children
    Private Sub SetDefaultFont(ByVal ctl As Control, ByVal f As Font)
        ' A Nothing font means the Tahoma 8 pt default.
        If f Is Nothing Then
            f = New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        End If
        Try
            ' The comparison is against the form's own font, not ctl's. When called from
            ' FontChanged with Me, a change to Arial 10 differs from Tahoma 8, so the form is
            ' reset to Tahoma 8; that raises FontChanged again, and the second call finds the
            ' fonts equal and stops.
            If (Me.Font.Name <> f.Name) OrElse (Me.Font.SizeInPoints <> f.SizeInPoints) Then
                ctl.Font = f
                For Each nextControl As Control In ctl.Controls
                    Select Case nextControl.GetType.ToString
                        ' Matching is on the exact type name, so only these four container types
                        ' are recursed into; any other control, including a subclass of one of
                        ' them, just gets its own Font set.
                        Case "System.Windows.Forms.Panel", "System.Windows.Forms.TabPage", "System.Windows.Forms.TabControl", "System.Windows.Forms.GroupBox"
                            SetDefaultFont(nextControl, f)
                        Case Else
                            nextControl.Font = f
                    End Select
                Next
            End If
        Catch EError As Exception
            Dim Msg As String = EError.Message + vbCrLf + EError.Source + vbCrLf + EError.StackTrace
            Utilities.ABMDlgMsgBox("Unhandled exception: " + vbCrLf + Msg)
        End Try
    End Sub

    Private Sub ctlARMForm_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FontChanged
        SetDefaultFont(Me, Nothing)
    End Sub

    'This method is called whenever the state of a page's validity is changed. It handles whether
    'or not the form's Valid property is adequately updated.
    Public Overridable Sub PageValidChangedHandler(ByVal page As TabPage, ByVal state As Boolean)
        ' ImageIndex -1 means the page has no icon yet. Only a change to invalid on such a page
        ' sets the icon and clears Valid; a page that already has an icon only acts when it
        ' becomes valid.
        If page.ImageIndex = -1 Then
            If Not state Then
                Utilities.setValidIcon(page, state)
                Valid = False
            End If
        Else
            If state Then
                Utilities.setValidIcon(page, state)
                ' Valid is set back to True only once no page still carries ImageIndex 0.
                If AllTabsValidP() Then
                    Valid = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Treats ImageIndex 0 as the invalid mark: pages with indexes 1, 0, 1 give False, and 1, 1 or
    ''' -1, -1 give True.
    ''' </summary>
    Public Function AllTabsValidP() As Boolean
        Dim TabCtrl As TabControl = FindTabControl()
        AllTabsValidP = True
        Dim nextPage As TabPage
        For Each nextPage In TabCtrl.TabPages
            If nextPage.ImageIndex = 0 Then
                AllTabsValidP = False
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns the first TabControl placed directly on the form, or Nothing; nested tab controls
    ''' are not searched.
    ''' </summary>
    Private Function FindTabControl() As TabControl
        Dim nextControl As Control
        For Each nextControl In Me.Controls
            If TypeOf nextControl Is TabControl Then
                FindTabControl = nextControl
                Exit Function
            End If
        Next
        FindTabControl = Nothing
    End Function

    ''' <summary>
    ''' Reloads Valid from the named attribute; through the Valid setter a change raises
    ''' ValidChanged and writes the value back.
    ''' </summary>
    Public Overridable Sub ValidAttHandler(ByVal att As String)
        Dim v As Boolean = ControlContext.resolve(att).value
        If Valid <> v Then
            Valid = v
        End If
    End Sub

#Region "Tool tips"

    ''' <summary>
    ''' Runs at most once per dialog, because bToolTipped is set after the first pass, and later
    ''' calls do nothing even for another form. With no ControlContext the flag stays False, so a
    ''' later call can still apply the tooltips.
    ''' </summary>
    Friend Sub ApplyToolTips(ByVal frm As UserControl, Optional ByVal route As String = "")
        If Not (Me.ControlContext Is Nothing) Then
            If Not Me.bToolTipped Then
                Dim c As Control
                For Each c In frm.Controls
                    Me.ApplyControlToolTips(c, route)
                Next
                Me.bToolTipped = True
            End If
        End If
    End Sub

    Friend bToolTipped As Boolean = False

    Friend Sub ApplyControlToolTips(ByVal ctl As Control, Optional ByVal route As String = "")

        If Not (Me.ControlContext Is Nothing) Then

            Dim str, t As String
            t = ctl.GetType.ToString
            ' Keeps the last word of the full type name, so "System.Windows.Forms.TextBox" becomes
            ' "TextBox" for the Select below.
            t = System.Text.RegularExpressions.Regex.Match(t, "(\w*)$").ToString
            Select Case t
                ' Containers apply the same route to each child; Button and DataGrid get no
                ' tooltip.
                Case "TabControl", "TabPage", "GroupBox", "Panel"
                    Dim c As Control
                    For Each c In ctl.Controls
                        Me.ApplyControlToolTips(c, route)
                    Next
                Case "ComboBox", "TextBox", "CheckBox", "NumericUpDown", "RadioButton", "ListBox", "Label"
                    If route = "" Then
                        str = GetDescription(ctl)
                    Else
                        str = GetDescription(ctl, route)
                    End If

                    ' The tooltip is written only when the new text differs from the current one.
                    If str <> Me.ttToolTip.GetToolTip(ctl) Then
                        Me.ttToolTip.SetToolTip(ctl, str)
                    End If
                Case "Button"
                Case "DataGrid"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The control's Tag is the path, joined to a non-empty route with a dot. With route "Unit1"
    ''' and Tag "Feed", "Unit1.Feed" is resolved, while an empty route resolves "Feed". An empty Tag
    ''' or a Nothing result gives "".
    ''' </summary>
    Private Function GetDescription(ByVal ctl As Control, Optional ByVal route As String = "") As String
        If ctl.Tag = "" Then
            GetDescription = ""
        Else
            Try
                If route = "" Then
                    route = ctl.Tag
                Else
                    route += "." & ctl.Tag
                End If

                Dim ua As Object
                ua = ControlContext.resolve(route)
                If Not ua Is Nothing Then
                    GetDescription = ua.Description
                    Exit Function
                Else
                    GetDescription = ""
                End If

            Catch e As System.Runtime.InteropServices.COMException
                GetDescription = ""
            Catch EError As Exception
                Dim Msg As String = EError.Message + vbCrLf + EError.Source + vbCrLf + EError.StackTrace
                Utilities.ABMDlgMsgBox("Unhandled exception: " + vbCrLf + Msg)
                GetDescription = ""
            End Try
        End If
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub Trace(ByVal rtbHelpText As RichTextBox, ByVal message As String)
    End Sub

    Public Sub Warn(ByVal rtbHelpText As RichTextBox, ByVal message As String)
        rtbHelpText.Clear()
        rtbHelpText.Text = message
    End Sub

    Public Sub ClearHelp(ByVal rtbHelpText As RichTextBox)
        rtbHelpText.Clear()
    End Sub

    Public Sub ShowDescription(ByVal rtbHelpText As RichTextBox, ByVal ctl As Control)

        ' Unlike GetDescription, exceptions from resolve and from reading Description reach the
        ' caller.
        If ctl.Tag <> "" Then
            Dim s As String
            s = ControlContext.resolve(ctl.Tag).Description
            ShowHelp(rtbHelpText, s)
        End If
    End Sub

    ''' <summary>
    ''' The route is joined to the Tag with a dot, as in GetDescription.
    ''' </summary>
    Public Sub ShowDescription(ByVal rtbHelpText As RichTextBox, ByVal ctl As Control, ByVal route As String)
        If ctl.Tag <> "" Then
            route += "." & ctl.Tag
            Dim s As String
            s = ControlContext.resolve(route).Description
            ShowHelp(rtbHelpText, s)
        End If
    End Sub

    Public Sub ShowHelp(ByVal rtbHelpText As RichTextBox, ByVal message As String)
        rtbHelpText.Clear()
        rtbHelpText.Text = message
    End Sub

    ''' <summary>
    ''' Fills the help box with the given dialog's accumulated ErrorMsg, as built by AppendMsg.
    ''' </summary>
    Friend Sub ClearHelp(ByVal rtbHelpText As RichTextBox, ByVal ctl As frmABSDlg)
        rtbHelpText.Clear()
        ShowHelp(rtbHelpText, ctl.ErrorMsg)
    End Sub

#End Region

End Class
