' Binds form controls to late-bound model variables and keeps the two in step. Each control's Tag,
' optionally prefixed by a route and a dot, is a path that ControlContext.resolve turns into a
' variable object. The Initialise methods copy that variable's value, valid choices, units and
' range into the control, and grey the text while it equals the default. The Update methods write
' edits back, but only while IsInitialising is False. Many of them also flag operating steps
' dirty, broadcast the route through ACMValueChanged and set ReInit. Shared helpers round numbers
' to SigFig significant figures, validate and prompt for node names, size grid columns and
' generate flowsheet constraint text.
Imports System.Text.RegularExpressions

Friend Class Utilities
  ''' <summary>
  ''' Late-bound root of the model. Every path built from a control's Tag is resolved through it,
  ''' and ReInit, UpdateOpSteps, OpSteps and Application are read from it at run time. A missing
  ''' member therefore only shows up as an exception when it is called.
  ''' </summary>
  Private mControlContext As Object
  ''' <summary>
  ''' When Nothing, the Update methods treat any changed value as writable. Otherwise they write
  ''' only while its Running is False and its SimTime is 0.
  ''' </summary>
  Private mACMEvents As ACMEventHandler
  ''' <summary>
  ''' Owner of the fonts and of the UserControls collection that ACMValueChanged broadcasts to. It
  ''' is also told about ReInit when IsStandAlone is False. Must be set before NormalFont, BoldFont
  ''' or InitialiseCellVisuals are used.
  ''' </summary>
  Private mBatchSep As ctlBatchSep
  ''' <summary>
  ''' While True, every Update method returns at once, so the Initialise methods can fill controls
  ''' without their change events writing back to the model.
  ''' </summary>
  Private mIsInitialising As Boolean = False
  Private Shared mInternalVersion As String
  Public mIsChangingRunMode As Boolean = False
  ''' <summary>
  ''' Shared across instances. When False, value changes are also pushed to BatchSep's user controls
  ''' and ReInit changes are raised on ControlContext. DeleteTasks acts only while this is True.
  ''' </summary>
  Private Shared mIsStandAlone As Boolean = True
  Private Shared mDocName As String
  Private Shared mFullDocName As String
  ''' <summary>
  ''' Type.GetType returns a type only when the Mono runtime's own class is present, so the answer
  ''' is fixed once per process.
  ''' </summary>
  Private Shared mIsMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

  ''' <summary>
  ''' Re-entry guard for NumberUpdate. Setting a text box's Text inside it can raise the events that
  ''' call it again, and the text-box overload returns at once while this is True.
  ''' </summary>
  Public bInNumberUpdate As Boolean = False

  ''' <summary>
  ''' Shared SourceGrid2 visual models. InitialiseCellVisuals fills cellVisuals and replaces the
  ''' other two with adjusted clones of it.
  ''' </summary>
  Public Shared cellVisuals As New SourceGrid2.VisualModels.Common
  Public Shared cellVisualsHeader As New SourceGrid2.VisualModels.Common
  Public Shared cellVisualsUnits As New SourceGrid2.VisualModels.Common

  ''' <summary>
  ''' Significant figures used by FormatValue. Stored as Long but exposed through the Integer
  ''' property SigFig.
  ''' </summary>
  Private Shared mSigFig As Long = 6

  Public Property ControlContext() As Object
    Get
      Return mControlContext
    End Get
    Set(ByVal Value As Object)
      mControlContext = Value
    End Set
  End Property

  Public Property ACMEvents() As ACMEventHandler
    Get
      Return mACMEvents
    End Get
    Set(ByVal value As ACMEventHandler)
      mACMEvents = value
    End Set
  End Property

  Public Property BatchSep() As ctlBatchSep
    Get
      Return mBatchSep
    End Get
    Set(ByVal Value As ctlBatchSep)
      mBatchSep = Value
    End Set
  End Property

  Public Property IsInitialising() As Boolean
    Get
      Return mIsInitialising
    End Get
    Set(ByVal Value As Boolean)
      mIsInitialising = Value
    End Set
  End Property

  ''' <summary>
  ''' True under Mono. The lines that meet Mono's WinForms differences run only when this is set, so
  ''' Windows behaves as before: Mono's DataGrid empties the current table style when bound to a list
  ''' with no style of its own, as the "Dummy" rebinds are, so those grids get a "Dummy" style; it
  ''' refuses CurrentCell until its handle exists (Windows' needs only a layout); and Mono disables
  ''' the other forms while a modal dialog is up, which the info icons leave alone.
  ''' </summary>
  Public Shared ReadOnly Property IsMono() As Boolean
    Get
      Return mIsMono
    End Get
  End Property

  Public Shared Property IsStandAlone() As Boolean
    Get
      Return mIsStandAlone
    End Get
    Set(ByVal Value As Boolean)
      mIsStandAlone = Value
    End Set
  End Property

  Public Shared Property InternalVersion() As String
    Get
      Return mInternalVersion
    End Get
    Set(ByVal Value As String)
      mInternalVersion = Value
    End Set
  End Property

  Public Shared Property DocName() As String
    Get
      Return mDocName
    End Get
    Set(ByVal Value As String)
      mDocName = Value
    End Set
  End Property

  Public Shared Property FullDocName() As String
    Get
      Return mFullDocName
    End Get
    Set(ByVal Value As String)
      mFullDocName = Value
    End Set
  End Property

  ''' <summary>
  ''' Read from BatchSep on every call, so BatchSep must already be set.
  ''' </summary>
  Public ReadOnly Property NormalFont() As System.Drawing.Font
    Get
      Return BatchSep.NormalFont
    End Get
  End Property

  Public ReadOnly Property BoldFont() As System.Drawing.Font
    Get
      Return BatchSep.boldFont
    End Get
  End Property


  ''' <summary>
  ''' A change here alters how every later FormatValue call rounds and lays out numbers, across all
  ''' instances.
  ''' </summary>
  Public Shared Property SigFig() As Integer
    Get
      Return CInt(mSigFig)
    End Get
    Set(ByVal Value As Integer)
      mSigFig = Value
    End Set
  End Property

  ''' <summary>
  ''' Shows a numeric variable in a text control; an empty Tag just blanks the control. Otherwise
  ''' the value is read in current units and laid out by FormatValue, and the colour and optional
  ''' tooltip come from the same object.
  ''' </summary>
  Public Sub InitialiseText(ByVal theControl As Control, Optional ByVal route As String = "", Optional ByVal tt As ToolTip = Nothing)
    Dim theObj As Object
    Dim theValue As Double

    If theControl.Tag = "" Then
      theControl.Text = ""
      Exit Sub
    End If

    Try
      ' An empty route means the Tag is already the full path; otherwise route and Tag are joined
      ' with a dot. Every Initialise and Update method below follows the same rule.
      If route = "" Then
        theObj = ControlContext().resolve(theControl.Tag)
      Else
        theObj = ControlContext().resolve(route & "." & theControl.Tag)
      End If

      If Not (theObj Is Nothing) Then
        SetTextColour(theControl, theObj)
        ' Variables that do not accept a units argument throw here, and the plain value is used
        ' instead.
        Try
          theValue = theObj.value("CurrentUnits")
        Catch
          theValue = theObj.value()
        End Try
        theControl.Text = FormatValue(theValue)
        If Not tt Is Nothing Then
          tt.SetToolTip(theControl, theObj.Description())
        End If
      End If
    Catch ex As Exception
      ' Any failure, including a path that resolves to an object lacking these members, ends in a
      ' message box with the stack trace. Nothing is passed on to the caller.
      Dim errMsg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
      MsgBox("Unhandled exception: " + vbCrLf + errMsg)
    End Try
  End Sub

  ''' <summary>
  ''' String counterpart of InitialiseText: the value goes into Text without number formatting or a
  ''' units argument. It has no catch, so errors reach the caller.
  ''' </summary>
  Public Sub InitialiseTextString(ByVal theControl As Control, Optional ByVal route As String = "", Optional ByVal tt As ToolTip = Nothing)
    Dim theObj As Object

    If theControl.Tag = "" Then
      theControl.Text = ""
      Exit Sub
    End If

    If route = "" Then
      theObj = ControlContext().resolve(theControl.Tag)
    Else
      theObj = ControlContext().resolve(route & "." & theControl.Tag)
    End If

    If Not (theObj Is Nothing) Then
      SetTextColour(theControl, theObj)
      theControl.Text = theObj.value
      If Not tt Is Nothing Then
        tt.SetToolTip(theControl, theObj.Description())
      End If
    End If
  End Sub

  ''' <summary>
  ''' Variant of InitialiseText that blanks the box when both the default and the base-unit value
  ''' equal 1.0E+35. Every other case shows the current-unit value through FormatValue. It has no
  ''' tooltip parameter and no catch.
  ''' </summary>
  Public Sub InitialiseTPSARText(ByVal theControl As Control, Optional ByVal route As String = "")
    Dim theObj As Object
    Dim theValue As Double
    Dim defaultValue As Double
    Dim baseValue As Double

    If theControl.Tag = "" Then
      theControl.Text = ""
      Exit Sub
    End If

    If route = "" Then
      theObj = ControlContext().resolve(theControl.Tag)
    Else
      theObj = ControlContext().resolve(route & "." & theControl.Tag)
    End If

    If Not (theObj Is Nothing) Then
      SetTextColour(theControl, theObj)
      defaultValue = theObj.DefaultValue()
      baseValue = theObj.value("BaseUnits")
      ' Both tests must hold. A base value of 1.0E+35 whose default is something else is still
      ' formatted and shown.
      If baseValue.Equals(defaultValue) And defaultValue.Equals(1.0E+35) Then
        theControl.Text = ""
        Exit Sub
      End If
      theValue = theObj.value("CurrentUnits")
      theControl.Text = FormatValue(theValue)
    End If
  End Sub

  ''' <summary>
  ''' Resets the variable to its default before showing it, so this changes the model, not just the
  ''' display. The value is shown only when its base-unit reading is below 1.0E+35.
  ''' </summary>
  Public Sub InitialiseTextToDefault(ByVal theControl As Control, Optional ByVal route As String = "")
    Dim theObj As Object
    Dim theValue As Double

    If theControl.Tag = "" Then
      theControl.Text = ""
      Exit Sub
    End If

    If route = "" Then
      theObj = ControlContext().resolve(theControl.Tag)
    Else
      theObj = ControlContext().resolve(route & "." & theControl.Tag)
    End If
    If Not (theObj Is Nothing) Then
      ' The reset comes first so that the reads below return the default rather than the previous
      ' value.
      theObj.reset("value")
      theValue = theObj.value("BaseUnits")
      If theValue < 1.0E+35 Then
        theValue = theObj.value("CurrentUnits")
        theControl.Text = FormatValue(theValue)
        SetTextColour(theControl, theObj)
      Else
        theControl.Text = ""
      End If
    End If
  End Sub

  ''' <summary>
  ''' Fills a combo with the variable's ValidValues and selects its current value. When there are no
  ''' valid values, the old items are still cleared and nothing is added.
  ''' </summary>
  Public Sub InitialiseCombo(ByVal theCombo As ComboBox, Optional ByVal route As String = "", Optional ByVal tt As ToolTip = Nothing)
    Dim theObj As Object
    Dim validChoices As Object
    Dim currentChoice As Object
    Dim choice As String
    Dim curr As String

    Try
      If theCombo.Tag = "" Then Exit Sub

      If route = "" Then
        theObj = ControlContext().resolve(theCombo.Tag)
      Else
        theObj = ControlContext().resolve(route & "." & theCombo.Tag)
      End If

      If Not (theObj Is Nothing) Then
        theCombo.Items.Clear()
        validChoices = theObj.ValidValues
        curr = theObj.value()
        If Not (validChoices Is Nothing) Then
          For Each choice In validChoices
            theCombo.Items.Add(choice)
          Next
          ' DropDownList stops free typing, so only listed values can later reach StringUpdate.
          theCombo.DropDownStyle = ComboBoxStyle.DropDownList
          theCombo.SelectedItem = curr
        End If
        SetTextColour(theCombo, theObj)
        ' Removing before adding keeps a single subscription when the same combo is initialised
        ' again. RemoveHandler with no earlier subscription does nothing.
        RemoveHandler theCombo.DropDown, AddressOf DropDownHandler
        AddHandler theCombo.DropDown, AddressOf DropDownHandler
        If Not tt Is Nothing Then
          tt.SetToolTip(theCombo, theObj.Description())
        End If
      End If
    Catch ex As Exception
      Dim errMsg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
      MsgBox("Unhandled exception: " + vbCrLf + errMsg)
      theCombo.Focus()
    End Try
  End Sub

  ''' <summary>
  ''' Like InitialiseCombo, but the items come from the variable's value itself, treated as a set of
  ''' strings. The first item is selected rather than a current value, and text colour is not set.
  ''' </summary>
  Public Sub InitialiseComboFromSet(ByVal theCombo As ComboBox, Optional ByVal route As String = "", Optional ByVal tt As ToolTip = Nothing)
    Dim theObj As Object
    Dim validChoices As Object
    Dim choice As String

    Try
      If theCombo.Tag = "" Then Exit Sub

      If route = "" Then
        theObj = ControlContext().resolve(theCombo.Tag)
      Else
        theObj = ControlContext().resolve(route & "." & theCombo.Tag)
      End If

      If Not (theObj Is Nothing) Then
        theCombo.Items.Clear()
        validChoices = theObj.Value
        If Not (validChoices Is Nothing) Then
          For Each choice In validChoices
            theCombo.Items.Add(choice)
          Next
          theCombo.DropDownStyle = ComboBoxStyle.DropDownList
          ' An empty set leaves the combo with no items and nothing selected.
          If theCombo.Items.Count > 0 Then theCombo.SelectedIndex = 0
        End If
        RemoveHandler theCombo.DropDown, AddressOf DropDownHandler
        AddHandler theCombo.DropDown, AddressOf DropDownHandler
        If Not tt Is Nothing Then
          tt.SetToolTip(theCombo, theObj.Description())
        End If
      End If
    Catch ex As Exception
      Dim errMsg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
      MsgBox("Unhandled exception: " + vbCrLf + errMsg)
      theCombo.Focus()
    End Try
  End Sub

  ''' <summary>
  ''' Here route is the whole path and the combo's Tag is ignored; an empty route does nothing. No
  ''' colour, handler or tooltip is set.
  ''' </summary>
  Public Sub InitialiseColumnCombo(ByVal theCombo As NoKeyUpCombo, Optional ByVal route As String = "")
    Dim theObj As Object
    Dim validChoices As Object
    Dim choice As String
    Dim currentChoice As Object
    Dim curr As String

    If (Not route = "") Then
      theObj = ControlContext().resolve(route)
      If Not (theObj Is Nothing) Then
        theCombo.Items.Clear()
        validChoices = theObj.ValidValues
        curr = theObj.value()
        If Not (validChoices Is Nothing) Then
          For Each choice In validChoices
            theCombo.Items.Add(choice)
          Next
          theCombo.DropDownStyle = ComboBoxStyle.DropDownList
          theCombo.SelectedItem = curr
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Lists the units the variable accepts and selects its current unit. UnitsUpdate later writes
  ''' the selection back.
  ''' </summary>
  Public Sub InitialiseUnitsCombo(ByVal theCombo As ComboBox, Optional ByVal route As String = "")
    Dim theObj As Object
    Dim validChoices As Object
    Dim choice As String
    Dim currentChoice As Object
    Dim curr As String

    If theCombo.Tag = "" Then Exit Sub

    If route = "" Then
      theObj = ControlContext().resolve(theCombo.Tag)
    Else
      theObj = ControlContext().resolve(route & "." & theCombo.Tag)
    End If

    If Not (theObj Is Nothing) Then
      theCombo.Items.Clear()
      validChoices = theObj.ValidValues("units")
      curr = theObj.Units("CurrentUnits")
      If Not (validChoices Is Nothing) Then
        For Each choice In validChoices
          theCombo.Items.Add(choice)
        Next
        theCombo.DropDownStyle = ComboBoxStyle.DropDownList
        theCombo.SelectedItem = curr
      End If
    End If
  End Sub

  ''' <summary>
  ''' Shows the variable's units. There is no route parameter, so the Tag must be a full path.
  ''' </summary>
  Public Sub InitialiseTextUnits(ByVal theControl As TextBox)
    Dim theObj As Object

    If theControl.Tag = "" Then
      theControl.Text = ""
      Exit Sub
    End If

    theObj = ControlContext().resolve(theControl.Tag)
    If Not theObj Is Nothing Then
      theControl.Text = theObj.units()
    End If
  End Sub

  ''' <summary>
  ''' Same as InitialiseTextUnits, but shows the variable's default unit instead.
  ''' </summary>
  Public Sub InitialiseTextDefaultUnits(theControl As TextBox)
    Dim theObj As Object

    If theControl.Tag = "" Then
      theControl.Text = ""
      Exit Sub
    End If

    theObj = ControlContext().resolve(theControl.Tag)
    If Not theObj Is Nothing Then
      theControl.Text = theObj.defaultunit()
    End If
  End Sub

  ''' <summary>
  ''' The box is ticked only when the value equals the string "Yes"; any other value clears it.
  ''' </summary>
  Public Sub InitialiseCheckBoxYesNo(ByVal theCheck As CheckBox, Optional ByVal route As String = "")
    Dim theObj As Object

    If theCheck.Tag = "" Then Exit Sub

    If route = "" Then
      theObj = ControlContext().resolve(theCheck.Tag)
    Else
      theObj = ControlContext().resolve(route & "." & theCheck.Tag)
    End If

    If Not (theObj Is Nothing) Then
      If theObj.value() = "Yes" Then
        theCheck.CheckState = CheckState.Checked
      Else
        theCheck.CheckState = CheckState.Unchecked
      End If
    End If
  End Sub

  ''' <summary>
  ''' The value is converted to Boolean by late binding, so a value that cannot convert throws to
  ''' the caller.
  ''' </summary>
  Public Sub InitialiseCheckBoxTrueFalse(ByVal theCheck As CheckBox, Optional ByVal route As String = "")
    Dim theObj As Object

    If theCheck.Tag = "" Then Exit Sub

    If route = "" Then
      theObj = ControlContext().resolve(theCheck.Tag)
    Else
      theObj = ControlContext().resolve(route & "." & theCheck.Tag)
    End If

    If Not (theObj Is Nothing) Then
      If theObj.value() Then
        theCheck.CheckState = CheckState.Checked
      Else
        theCheck.CheckState = CheckState.Unchecked
      End If
    End If
  End Sub

  ''' <summary>
  ''' Sets a NumericUpDown's range and value from the variable. With an empty Tag the control is
  ''' only moved to its current Minimum.
  ''' </summary>
  Public Sub InitialiseNud(ByVal theControl As NumericUpDown, Optional ByVal route As String = "", Optional ByVal tt As ToolTip = Nothing)
    Dim theObj As Object
    Dim theValue As Double
    Dim theLower As Single
    Dim theUpper As Single

    Try
      If theControl.Tag = "" Then
        theControl.Value = theControl.Minimum
        Exit Sub
      End If

      If route = "" Then
        theObj = ControlContext().resolve(theControl.Tag)
      Else
        theObj = ControlContext().resolve(route & "." & theControl.Tag)
      End If

      If Not (theObj Is Nothing) Then
        theValue = theObj.value()
        ' Minimum and Maximum are set before Value because NumericUpDown rejects a Value outside
        ' its current range. A value outside the variable's own bounds still throws and ends in
        ' the catch.
        theControl.Minimum = CDec(theObj.Lower())
        theControl.Maximum = CDec(theObj.Upper())
        theControl.Value = theValue
        SetTextColour(theControl, theObj)
        If Not tt Is Nothing Then
          tt.SetToolTip(theControl, theObj.Description())
        End If
      End If
      ' Focus is given even when the path resolves to Nothing.
      theControl.Focus()
    Catch ex As Exception
      Dim errMsg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
      MsgBox("Unhandled exception: " + vbCrLf + errMsg)
      theControl.Focus()
    End Try
  End Sub

  ''' <summary>
  ''' Checks the radio button whose Tag equals the variable's value. Buttons are never unchecked
  ''' here, so when none matches the group stays as it was. An empty group Tag gets no special
  ''' handling.
  ''' </summary>
  Public Sub InitialiseRadio(ByVal group As GroupBox, ByVal route As String, Optional ByVal tt As ToolTip = Nothing)
    Dim rb As RadioButton
    Dim theObj As Object
    Dim currVal As String = String.Empty
    Dim ctrl As Control

    Try
      If route = "" Then
        theObj = ControlContext().resolve(group.Tag)
      Else
        theObj = ControlContext().resolve(route & "." & group.Tag)
      End If

      If Not theObj Is Nothing Then
        currVal = theObj.value
        If Not tt Is Nothing Then
          tt.SetToolTip(group, theObj.Description())
        End If
      End If

      ' currVal stays empty when the path does not resolve, so only a button tagged with an empty
      ' string could then be checked.
      For Each ctrl In group.Controls
        If TypeOf ctrl Is RadioButton Then
          rb = CType(ctrl, RadioButton)
          If rb.Tag = currVal Then rb.Checked = True
        End If
      Next
    Catch ex As Exception
      Dim errMsg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
      MsgBox("Unhandled exception: " + vbCrLf + errMsg)
      group.Focus()
    End Try
  End Sub

  ''' <summary>
  ''' Sets one radio button straight from a Boolean variable.
  ''' </summary>
  Public Sub InitialiseRadioButton(ByVal theRadio As RadioButton, Optional ByVal route As String = "", Optional ByVal tt As ToolTip = Nothing)
    Dim theObj As Object
    Dim booleanVar As Boolean

    Try
      If theRadio.Tag = "" Then Exit Sub

      If route = "" Then
        theObj = ControlContext().Resolve(theRadio.Tag)
      Else
        theObj = ControlContext().Resolve(route & "." & theRadio.Tag)
      End If

      If Not (theObj Is Nothing) Then
        booleanVar = theObj.Value()
        theRadio.Checked = booleanVar
        If Not tt Is Nothing Then
          tt.SetToolTip(theRadio, theObj.Description())
        End If
      End If
    Catch ex As Exception
      Dim errMsg As String
      errMsg = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
      MsgBox("Unhandled exception: " + vbCrLf + errMsg)
      theRadio.Focus()
    End Try
  End Sub

  ''' <summary>
  ''' Builds the shared SourceGrid2 cell styles from system colours. Only right and bottom borders
  ''' are drawn, so neighbouring cells share one line. BatchSep must be set, because the font comes
  ''' from it.
  ''' </summary>
  Public Sub InitialiseCellVisuals()

    Dim theBorder As New SourceGrid2.RectangleBorder
    Dim theLine As New SourceGrid2.Border

    theLine.Color = SystemColors.ControlText
    theLine.Width = 1

    theBorder.Right = theLine
    theBorder.Bottom = theLine

    cellVisuals.BackColor = SystemColors.Control
    cellVisuals.ForeColor = SystemColors.ControlText
    cellVisuals.Border = theBorder
    cellVisuals.FocusBackColor = SystemColors.Highlight
    cellVisuals.FocusForeColor = SystemColors.HighlightText
    cellVisuals.FocusBorder = theBorder
    cellVisuals.SelectionBackColor = SystemColors.Highlight
    cellVisuals.SelectionForeColor = SystemColors.HighlightText
    cellVisuals.SelectionBorder = theBorder
    cellVisuals.Font = Me.BatchSep.SetNormalFont()
    ' The units and header styles are cloned after all the common settings. They inherit
    ' everything and then differ only in back colour or image alignment.
    cellVisualsUnits = cellVisuals.Clone
    cellVisualsUnits.BackColor = SystemColors.Window

    cellVisualsHeader = cellVisuals.Clone
    cellVisualsHeader.ImageAlignment = SourceLibrary.Drawing.ContentAlignment.MiddleRight
    cellVisualsHeader.AlignTextToImage = True
  End Sub

  ''' <summary>
  ''' Reads the "bin" value from a LocalMachine registry key whose path includes InternalVersion.
  ''' When the key cannot be opened, the function returns Nothing.
  ''' </summary>
  Public Shared Function AMSystemBinDir() As String
    Dim keyLocation As String = "Software\\BelneLia\\AMSystem\\" + InternalVersion + "\\dir"
    Dim keyQuery As Microsoft.Win32.RegistryKey
    keyQuery = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keyLocation, False)
    If Not (keyQuery Is Nothing) Then
      AMSystemBinDir = keyQuery.GetValue("bin")
      keyQuery.Close()
    End If
  End Function

  ''' <summary>
  ''' Validates the number typed into a text box and writes it to the variable in current units. Bad
  ''' or out-of-range input puts the original value back in the box and refocuses it, with no write.
  ''' </summary>
  Public Sub NumberUpdate(ByVal theTextBox As TextBox, Optional ByVal route As String = "", Optional ByVal isOpStep As Boolean = False)
    '  Does not handle item stack
    Dim theNumber As Double
    Dim theObj As Object
    Dim theLower As Double
    Dim theUpper As Double
    Dim originalValue As Double
    Dim errMsg As String
    Dim pars As Object
    Dim isRunning As Boolean = False
    Dim Description As String

    ' Both guards return before anything is resolved, so an ignored call leaves the box text
    ' exactly as typed.
    If bInNumberUpdate Then Exit Sub
    If IsInitialising Then Exit Sub

    If route = "" Then
      route = theTextBox.Tag
    Else
      route = route & "." & theTextBox.Tag
    End If

    theObj = ControlContext().resolve(route)
    ' Bounds and the original value are read in current units so they compare directly with the
    ' number the user typed.
    theLower = theObj.lower("CurrentUnits")
    theUpper = theObj.upper("CurrentUnits")
    originalValue = theObj.value("CurrentUnits")
    Try
      bInNumberUpdate = True
      Dim str As String = theTextBox.Text.Trim
      ' Text ending in a sign is rejected by its own test, separately from IsNumeric.
      If str.EndsWith("+") Or str.EndsWith("-") Then
        ' Non-numbers reuse the too-low exception, so they take the same silent restore as range
        ' errors.
        Throw New BatchSepTooLowValueException("Value is not a number.")
      ElseIf Not IsNumeric(str) Then
        Throw New BatchSepTooLowValueException("Value is not a number.")
      Else
        If theTextBox.Text = "" Then
          theNumber = originalValue
          If originalValue < 1.0E+35 Then theTextBox.Text = CStr(originalValue)
        Else
          theNumber = CDbl(theTextBox.Text)
        End If
      End If
      Dim formatValueNumber As String
      ' The box is rewritten with the number's own string form when it differs from the trimmed
      ' text. For example, "1.50" becomes "1.5".
      formatValueNumber = CStr(theNumber)
      If formatValueNumber = str Then
      Else
        theTextBox.Text = formatValueNumber
        theTextBox.Focus()
      End If
      ' The messages built for these exceptions are not shown by the catch blocks below, which
      ' only restore the value and refocus.
      If theNumber < theLower Then
        Description = ControlContext().resolve(route).Description
        Throw New BatchSepTooLowValueException("Value for " & Description & " is out of range." _
                      & vbCrLf & "It must be between " & CStr(theLower) & " and " & CStr(theUpper))
      ElseIf theNumber > theUpper Then
        Description = ControlContext().resolve(route).Description
        Throw New BatchSepTooHighValueException("Value for " & Description & " is out of range." _
                      & vbCrLf & "It must be between " & CStr(theLower) & " and " & CStr(theUpper))
      Else
        ' isRunning here means the write is allowed. The value must differ, and either ACMEvents
        ' is Nothing or it is stopped at SimTime 0. Note that And evaluates both sides.
        If Not (theNumber = originalValue) Then
          If ACMEvents Is Nothing Then
            isRunning = True
          ElseIf Not ACMEvents.Running And ACMEvents.SimTime = 0 Then
            isRunning = True
          End If
        End If
      End If

      If isRunning Then
        ' Outside the one host application name tested here, the value is always written in
        ' current units. Inside it, a variable with no current units gets a plain value write
        ' instead.
        If ControlContext.Application.AppName <> "Aspen Plus" Then
          theObj.value("CurrentUnits") = theNumber
        ElseIf theObj.Units("CurrentUnits") = "" Then
          theObj.value() = theNumber
        Else
          theObj.value("CurrentUnits") = theNumber
        End If
        SetTextColour(theTextBox, ControlContext().resolve(route))
        ACMValueChanged(route)
        ' ReInit is set only while it is still False. A standalone operating-step edit (isOpStep
        ' True, IsStandAlone True) leaves it alone, and every other combination sets it. BatchSep
        ' and ControlContext are told only when not standalone.
        If (Not isOpStep Or Not IsStandAlone) AndAlso Not ControlContext().ReInit.value Then
          ControlContext().ReInit.value = True
          If Not IsStandAlone Then
            mBatchSep.ACMValueChanged("ReInit")
            ControlContext.RaiseParameterChanged("ReInit")
          End If
        End If
      End If
    Catch bsTooLow As BatchSepTooLowValueException
      ' Each catch restores the original current-unit value and refocuses the box. The flag is
      ' also cleared after the Try, so it is reset on every path that reaches the Try.
      theTextBox.Text = CStr(originalValue)
      theTextBox.Focus()
      bInNumberUpdate = False
    Catch bsTooHigh As BatchSepTooHighValueException
      theTextBox.Text = CStr(originalValue)
      theTextBox.Focus()
      bInNumberUpdate = False
    Catch invCast As InvalidCastException
      ' The rejected text is captured before the box is restored so the message can quote it.
      Dim str As String
      str = theTextBox.Text
      theTextBox.Text = CStr(originalValue)
      MsgBox("Value " & str & " is not a number", MsgBoxStyle.Exclamation, "Aspen Batch Modeler")
      theTextBox.Focus()
      bInNumberUpdate = False
    Catch ex As Exception
      ' Any other failure, such as a late-bound write error, gets a generic message.
      theTextBox.Text = CStr(originalValue)
      MsgBox("Unhandled exception in validation", MsgBoxStyle.Exclamation, "Aspen Batch Modeler")
      theTextBox.Focus()
      bInNumberUpdate = False
    End Try
    bInNumberUpdate = False
  End Sub

  ''' <summary>
  ''' Integer counterpart for NumericUpDown. It does not check bInNumberUpdate on entry, but it
  ''' still sets it so the text-box version stays idle meanwhile. Result specs bypass the run-state
  ''' test and skip ACMValueChanged and ReInit.
  ''' </summary>
  Public Sub NumberUpdate(ByVal theNUD As NumericUpDown, Optional ByVal route As String = "", Optional ByVal isOpStep As Boolean = False, Optional ByVal isResultSpec As Boolean = False)
    '  Does not handle item stack
    Dim theNumber As Integer
    Dim theObj As Object
    Dim originalValue As Integer
    Dim pars As Object
    Dim isRunning As Boolean = False
    Dim str As String

    If IsInitialising Then Exit Sub

    If route = "" Then
      route = theNUD.Tag
    Else
      route = route & "." & theNUD.Tag
    End If

    theObj = ControlContext().resolve(route)
    originalValue = theObj.value()
    Try
      bInNumberUpdate = True
      ' Convert.ToInt32 rounds the Decimal to the nearest integer, with halves going to even: 2.5
      ' becomes 2 and 3.5 becomes 4.
      theNumber = Convert.ToInt32(theNUD.Value)
      If theNumber < theObj.lower() Then
        Throw New BatchSepTooLowValueException("Value is too low")
      ElseIf theNumber > theObj.upper() Then
        Throw New BatchSepTooHighValueException("Value is too high")
      Else
        If theNumber <> originalValue Then
          If ACMEvents Is Nothing Or isResultSpec Then
            isRunning = True
          ElseIf Not ACMEvents.Running AndAlso (isResultSpec Or ACMEvents.SimTime = 0) Then
            isRunning = True
          End If
        End If
      End If
      If isRunning Then
        ' This colour uses the value from before the write. SetTextColour below recomputes it from
        ' the new value, so the later call decides what is shown.
        If theObj.DefaultValue() = theObj.Value() Then
          theNUD.ForeColor = Color.Gray
        Else
          theNUD.ForeColor = SystemColors.WindowText
        End If
        theObj.value() = theNumber
        SetTextColour(theNUD, ControlContext().resolve(route))
        If Not isResultSpec Then ACMValueChanged(route)
        If (Not isOpStep Or Not IsStandAlone) AndAlso Not ControlContext().ReInit.value AndAlso Not isResultSpec Then
          ControlContext().ReInit.value = True
          If Not IsStandAlone Then
            mBatchSep.ACMValueChanged("ReInit")
            ControlContext.RaiseParameterChanged("ReInit")
          End If
        End If
      End If
    Catch bsTooLow As BatchSepTooLowValueException
      theNUD.Value() = originalValue
      theNUD.Focus()
      bInNumberUpdate = False
    Catch bsTooHigh As BatchSepTooHighValueException
      theNUD.Value() = originalValue
      theNUD.Focus()
      bInNumberUpdate = False
    Catch invCast As InvalidCastException
      str = theNUD.Value
      theNUD.Value() = originalValue
      MsgBox("Value " & str & " is not a number", MsgBoxStyle.Exclamation, "Aspen Batch Modeler")
      theNUD.Focus()
      bInNumberUpdate = False
    Catch ex As Exception
      theNUD.Value() = originalValue
      MsgBox("Unhandled exception in validation", MsgBoxStyle.Exclamation, "Aspen Batch Modeler")
      theNUD.Focus()
      bInNumberUpdate = False
    End Try

    bInNumberUpdate = False
  End Sub

  ''' <summary>
  ''' Writes a combo's selected string, and no selection counts as "". A result spec is written
  ''' whatever the run state, without ACMValueChanged or ReInit. Any other write must pass the usual
  ''' run-state test.
  ''' </summary>
  Public Sub StringUpdate(ByVal theCombo As ComboBox, Optional ByVal route As String = "", Optional ByVal isOpStep As Boolean = False, Optional ByVal isResultSpec As Boolean = False)
    Dim origValue As String
    Dim theObj As Object
    Dim theValue As String
    Dim isRunning As Boolean = False

    If IsInitialising Then Exit Sub

    If route = "" Then
      route = theCombo.Tag
    Else
      route = route & "." & theCombo.Tag
    End If

    theObj = ControlContext().resolve(route)
    origValue = theObj.value()
    theValue = theCombo.SelectedItem
    If theValue Is Nothing Then theValue = ""
    If theValue <> origValue Then
      If ACMEvents Is Nothing Or isResultSpec Then
        isRunning = True
      ElseIf Not ACMEvents.Running And ACMEvents.SimTime = 0 Then
        isRunning = True
      End If
    End If
    If isRunning Then
      ' Operating steps are flagged dirty before the write, and only when the value actually
      ' changes.
      FlagOpStepsDirty()
      theObj.value() = theValue
      SetTextColour(theCombo, ControlContext().resolve(route))
      If Not isResultSpec Then
        ACMValueChanged(route)
        If (Not isOpStep Or Not IsStandAlone) AndAlso Not ControlContext().ReInit.value Then
          ControlContext().ReInit.value = True
          If Not IsStandAlone Then
            mBatchSep.ACMValueChanged("ReInit")
            ControlContext.RaiseParameterChanged("ReInit")
          End If
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Writes the Tag of the checked radio button in the group. No run-state test is made, so any
  ''' change is written.
  ''' </summary>
  Public Sub StringUpdate(ByVal group As GroupBox, Optional ByVal route As String = "", Optional ByVal isOpStep As Boolean = False, Optional ByVal isResultSpec As Boolean = False)
    Dim origValue As String
    Dim theObj As Object
    Dim theValue As String = String.Empty
    Dim isRunning As Boolean = False
    Dim ctrl As Control
    Dim rb As RadioButton

    If IsInitialising Then Exit Sub

    If route = "" Then
      route = group.Tag
    Else
      route = route & "." & group.Tag
    End If

    Try
      theObj = ControlContext().resolve(route)
      origValue = theObj.value()

      For Each ctrl In group.Controls
        If TypeOf ctrl Is RadioButton Then
          rb = CType(ctrl, RadioButton)
          ' If several buttons are checked, the last one in Controls order wins. If none is
          ' checked, theValue stays empty.
          If rb.Checked Then theValue = rb.Tag
        End If
      Next

      ' A checked button whose Tag is Nothing leaves the value unchanged. String.Empty is not
      ' Nothing, so a group with nothing checked writes "".
      If theValue Is Nothing Then theValue = origValue
      If theValue <> origValue Then isRunning = True

      If isRunning Then
        FlagOpStepsDirty()
        theObj.value() = theValue
        ACMValueChanged(route)
        If (Not isOpStep Or Not IsStandAlone) AndAlso Not ControlContext().ReInit.value Then
          ControlContext().ReInit.value = True
          If Not IsStandAlone Then
            mBatchSep.ACMValueChanged("ReInit")
            ControlContext.RaiseParameterChanged("ReInit")
          End If
        End If
      End If
    Catch ex As Exception
      Dim errMsg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
      MsgBox("Unhandled exception: " + vbCrLf + errMsg)
      group.Focus()
    End Try
  End Sub

  ''' <summary>
  ''' Writes the trimmed text as a string value. There is no run-state test and ACMValueChanged is
  ''' not called, though ReInit follows the usual rule.
  ''' </summary>
  Public Sub StringUpdate(ByVal theText As TextBox, Optional ByVal route As String = "", Optional ByVal isOpStep As Boolean = False, Optional ByVal isResultSpec As Boolean = False)
    Dim origValue As String = String.Empty
    Dim theObj As Object
    Dim theValue As String
    Dim isRunning As Boolean = False

    If IsInitialising Then Exit Sub

    If route = "" Then
      route = theText.Tag
    Else
      route = route & "." & theText.Tag
    End If

    Try
      theValue = theText.Text.Trim
      theObj = ControlContext().resolve(route)
      origValue = theObj.value()
      If theValue <> origValue Then isRunning = True
      If isRunning Then
        FlagOpStepsDirty()
        theObj.value() = theValue
        SetTextColour(theText, ControlContext().resolve(route))
        If (Not isOpStep Or Not IsStandAlone) AndAlso Not ControlContext().ReInit.value Then
          ControlContext().ReInit.value = True
          If Not IsStandAlone Then
            mBatchSep.ACMValueChanged("ReInit")
            ControlContext.RaiseParameterChanged("ReInit")
          End If
        End If
      End If
    Catch ex As Exception
      ' On failure the box shows the value read before the error, or an empty string if the read
      ' itself failed.
      theText.Text = origValue
      Dim errMsg As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
      MsgBox("Unhandled exception: " + vbCrLf + errMsg)
      theText.Focus()
    End Try
  End Sub


  ''' <summary>
  ''' Passes a changed path to every user control of BatchSep so each can refresh. Nothing happens
  ''' when IsStandAlone is True.
  ''' </summary>
  Public Sub ACMValueChanged(ByVal Route As String)
    Dim z As ctlABSForm

    If Not IsStandAlone Then
      For Each z In mBatchSep.UserControls.Values
        z.ACMValueChanged(Route)
      Next
    End If

  End Sub

  ''' <summary>
  ''' Marks operating steps dirty first, even while IsInitialising is True or when the value turns
  ''' out unchanged. It then dispatches by representation: YesNo True stores "Yes" or "No", and
  ''' False stores a Boolean.
  ''' </summary>
  Public Sub BooleanUpdate(ByVal theCheck As CheckBox, ByVal YesNo As Boolean)
    FlagOpStepsDirty()
    If YesNo Then
      BooleanUpdateYesNo(theCheck)
    Else
      BooleanUpdateTrueFalse(theCheck)
    End If
  End Sub

  Public Sub BooleanUpdate(ByVal theCheck As CheckBox, ByVal theRoute As String, ByVal YesNo As Boolean)
    FlagOpStepsDirty()
    If YesNo Then
      BooleanUpdateYesNo(theCheck, theRoute)
    Else
      BooleanUpdateTrueFalse(theCheck, theRoute)
    End If
  End Sub

  ''' <summary>
  ''' Writes "Yes" or "No" from a check box, subject to the run-state test. ReInit is set whenever
  ''' it was False; unlike the number and string updates, operating steps get no exception here.
  ''' </summary>
  Private Sub BooleanUpdateYesNo(ByVal theCheck As CheckBox, Optional ByVal route As String = "")
    Dim theObj As Object
    Dim theValue As String
    Dim theNewValue As String
    Dim hasChanged As Boolean = False

    If IsInitialising Then Exit Sub

    If route = "" Then
      route = theCheck.Tag
    Else
      route = route & "." & theCheck.Tag
    End If

    theObj = ControlContext().resolve(route)
    theValue = theObj.value()
    If theCheck.Checked Then
      theNewValue = "Yes"
    Else
      theNewValue = "No"
    End If
    If theNewValue <> theValue Then
      If ACMEvents Is Nothing Then
        hasChanged = True
      ElseIf Not ACMEvents.Running And ACMEvents.SimTime = 0 Then
        hasChanged = True
      End If
    End If
    If hasChanged Then
      theObj.value() = theNewValue
      ACMValueChanged(route)
      If Not ControlContext().ReInit.value Then
        ControlContext().ReInit.value = True
        If Not IsStandAlone Then
          mBatchSep.ACMValueChanged("ReInit")
          ControlContext.RaiseParameterChanged("ReInit")
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Boolean counterpart of BooleanUpdateYesNo. The value read is converted to Boolean for the
  ''' comparison.
  ''' </summary>
  Private Sub BooleanUpdateTrueFalse(ByVal theCheck As CheckBox, Optional ByVal route As String = "")
    Dim theObj As Object
    Dim theValue As Boolean
    Dim theNewValue As Boolean
    Dim hasChanged As Boolean = False

    If IsInitialising Then Exit Sub

    If route = "" Then
      route = theCheck.Tag
    Else
      route = route & "." & theCheck.Tag
    End If

    theObj = ControlContext().resolve(route)
    theValue = theObj.value()
    theNewValue = theCheck.Checked
    If theNewValue <> theValue Then
      If ACMEvents Is Nothing Then
        hasChanged = True
      ElseIf Not ACMEvents.Running And ACMEvents.SimTime = 0 Then
        hasChanged = True
      End If
    End If
    If hasChanged Then
      theObj.value() = theNewValue
      ACMValueChanged(route)
      If Not ControlContext().ReInit.value Then
        ControlContext().ReInit.value = True
        If Not IsStandAlone Then
          mBatchSep.ACMValueChanged("ReInit")
          ControlContext.RaiseParameterChanged("ReInit")
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Public radio-button overload, following the same flow as the check-box version.
  ''' </summary>
  Public Sub BooleanUpdateTrueFalse(ByVal theRadio As RadioButton, Optional ByVal route As String = "")
    Dim theObj As Object
    Dim theValue As Boolean
    Dim theNewValue As Boolean
    Dim hasChanged As Boolean = False

    If IsInitialising Then Exit Sub

    If route = "" Then
      route = theRadio.Tag
    Else
      route = route & "." & theRadio.Tag
    End If

    theObj = ControlContext().resolve(route)
    theValue = theObj.value()
    theNewValue = theRadio.Checked
    If theNewValue <> theValue Then
      If ACMEvents Is Nothing Then
        hasChanged = True
      ElseIf Not ACMEvents.Running And ACMEvents.SimTime = 0 Then
        hasChanged = True
      End If
    End If
    If hasChanged Then
      theObj.value() = theNewValue
      ACMValueChanged(route)
      If Not ControlContext().ReInit.value Then
        ControlContext().ReInit.value = True
        If Not IsStandAlone Then
          mBatchSep.ACMValueChanged("ReInit")
          ControlContext.RaiseParameterChanged("ReInit")
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Applies a units choice from a combo to the variable behind a text box, and does nothing when
  ''' the selection matches the current units. With bResult True, the box is refreshed from the
  ''' variable in the new units. With bResult False, the number in the box is kept and written
  ''' through NumberUpdate, so it is read in the new units.
  ''' </summary>
  Public Sub UnitsUpdate(ByVal theCombo As ComboBox, ByVal theText As TextBox, Optional ByVal route As String = "", Optional ByVal bResult As Boolean = True)
    '  Does not handle item stack
    Dim theObj As Object
    Dim strValue As String = String.Empty
    ' The original route is kept because NumberUpdate appends the Tag itself; passing the joined
    ' route would add it twice.
    Dim origR As String = route

    If IsInitialising Then Exit Sub

    If route = "" Then
      route = theText.Tag
    Else
      route = route & "." & theText.Tag
    End If

    If Not route = "" Then
      theObj = ControlContext.resolve(route)

      If theObj.units() <> theCombo.SelectedItem Then
        ' An empty selection leaves the units unchanged but still refreshes or rewrites the
        ' number.
        If theCombo.SelectedItem <> "" Then
          theObj.Units() = theCombo.SelectedItem
        End If
        If bResult Then
          strValue = theObj.value("CurrentUnits")
          theText.Text = FormatValue(strValue)
        Else
          NumberUpdate(theText, origR)
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Copies a string value from oldRoute.tag to newRoute.tag, writing only when the two differ; an
  ''' empty tag does nothing. The Integer and Boolean versions below follow the same rule.
  ''' </summary>
  Public Sub CopyStringValue(ByVal tag As String, ByVal oldRoute As String, ByVal newRoute As String)
    Dim v1 As String
    Dim v2 As String

    If Not tag = "" Then
      oldRoute = oldRoute & "." & tag
      v1 = ControlContext.resolve(oldRoute).value()
      newRoute = newRoute & "." & tag
      v2 = ControlContext.resolve(newRoute).value()
      If Not v1 = v2 Then
        ControlContext.resolve(newRoute).value = v1
      End If
    End If

  End Sub

  Public Sub CopyIntegerValue(ByVal tag As String, ByVal oldRoute As String, ByVal newRoute As String)
    Dim v1 As Integer
    Dim v2 As Integer

    If Not tag = "" Then
      oldRoute = oldRoute & "." & tag
      v1 = ControlContext.resolve(oldRoute).value
      newRoute = newRoute & "." & tag
      v2 = ControlContext.resolve(newRoute).value
      If Not v1 = v2 Then
        ControlContext.resolve(newRoute).value = v1
      End If
    End If
  End Sub

  ''' <summary>
  ''' Copies a real value together with its units. The target's units are set first, so the number
  ''' is then written in the source's current units. For example, a source of 5 cm over a target of
  ''' 2 m gives the target cm, then 5. A source without units gets a plain value write.
  ''' </summary>
  Public Sub CopyRealValue(ByVal tag As String, ByVal oldRoute As String, ByVal newRoute As String)
    Dim v1 As Double
    Dim v2 As Double
    Dim u1 As String
    Dim u2 As String

    If Not tag = "" Then
      oldRoute = oldRoute & "." & tag
      v1 = ControlContext.resolve(oldRoute).value("CurrentUnits")
      u1 = ControlContext.resolve(oldRoute).units
      newRoute = newRoute & "." & tag
      v2 = ControlContext.resolve(newRoute).value("CurrentUnits")
      u2 = ControlContext.resolve(newRoute).units
      ' A different number or different units each trigger the copy, since the same number in
      ' other units is another quantity.
      If Not v1 = v2 Or Not u1 = u2 Then
        If Not u1 = "" Then
          ControlContext.resolve(newRoute).units = u1
          ControlContext.resolve(newRoute).value("CurrentUnits") = v1
        Else
          ControlContext.resolve(newRoute).value = v1
        End If
      End If
    End If
  End Sub

  Public Sub CopyBooleanValue(ByVal tag As String, ByVal oldRoute As String, ByVal newRoute As String)
    Dim v1 As Boolean
    Dim v2 As Boolean

    If Not tag = "" Then
      oldRoute = oldRoute & "." & tag
      v1 = ControlContext.resolve(oldRoute).value()
      newRoute = newRoute & "." & tag
      v2 = ControlContext.resolve(newRoute).value()
      If Not v1 = v2 Then
        ControlContext.resolve(newRoute).value = v1
      End If
    End If
  End Sub

  ''' <summary>
  ''' Sets UpdateOpSteps and deletes the generated tasks only when the flag was False. Later calls
  ''' do nothing while it stays True.
  ''' </summary>
  Public Sub FlagOpStepsDirty()
    If Not ControlContext.UpdateOpSteps.value Then
      ControlContext.UpdateOpSteps.value = True
      DeleteTasks()
    End If
  End Sub

  ''' <summary>
  ''' Acts only when standalone. Deletes event tasks whose name contains "BS_" anywhere, ignoring
  ''' case, or starts with "BS" and is longer than two characters. For example, "BS1" and "xbs_y"
  ''' are deleted and "BS" stays.
  ''' </summary>
  Public Sub DeleteTasks()
    Dim tasks As Object
    Dim theTask As Object
    Dim taskName As String
    Dim simulation As Object
    Dim flowsheet As Object

    If IsStandAlone Then
      taskName = String.Empty
      simulation = ControlContext.Application.Simulation
      flowsheet = simulation.Flowsheet
      tasks = flowsheet.Tasks
      For Each theTask In tasks
        If theTask.IsEventTask Then
          taskName = theTask.Name
          If InStr(1, taskName, "BS_", CompareMethod.Text) Then
            flowsheet.DeleteTask(taskName)
          ElseIf Len(taskName) > 2 AndAlso InStr(1, taskName, "BS", CompareMethod.Text) = 1 Then
            flowsheet.DeleteTask(taskName)
          End If
        End If
      Next
    End If
  End Sub

  ''' <summary>
  ''' Makes operating-step changes on a charge stream follow that stream's flow basis. att names the
  ''' basis variable. For "PrimaryChargeFlowBasis", in any case, the stream is the primary charge
  ''' stream. Otherwise it is the text between the first and last double quote in att, which must
  ''' therefore contain a quoted name.
  ''' </summary>
  Public Sub FlowBasisHandler(ByVal att As String)
    Dim s1 As Integer
    Dim s2 As Integer
    Dim strBasis As String
    Dim strStream As String
    Dim streamBasis As String
    Dim strStepName As String
    Dim stepChanges As Object
    Dim stepName As String
    Dim v1 As Object
    Dim v2 As String
    Dim v3 As String
    Dim v4 As String

    ' For example, with att = Basis("Feed"), s1 is the index just after the first quote and s2 the
    ' index of the last one, giving "Feed".
    s2 = att.LastIndexOf("""")
    s1 = att.IndexOf("""") + 1

    strBasis = ControlContext.resolve(att).value
    If att.ToUpper = "PRIMARYCHARGEFLOWBASIS" Then
      strStream = ControlContext.PrimaryChargeStream.Value
    Else
      strStream = att.Substring(s1, s2 - s1)
    End If

    v1 = ControlContext.OpSteps.value
    ' Each step's changes are reached by path as OpStep("name").Change(key). Only changes located
    ' on "Charge stream" that point at this stream are rewritten.
    For Each stepName In v1
      strStepName = "OpStep(""" & stepName & """)"
      stepChanges = ControlContext.resolve(strStepName).Vars.value
      For Each v3 In stepChanges
        v2 = strStepName & ".Change(" & v3 & ")"
        If CStr(ControlContext.resolve(v2).Loc.value) = "Charge stream" Then
          v4 = ControlContext.resolve(v2).Charge.value
          If strStream = v4 Then
            ' "Mass" and "Volume" map to the matching flow-rate change, and any other basis
            ' becomes "Mole flow rate".
            If strBasis = "Mass" Then
              ControlContext.resolve(v2).Change.value = "Mass flow rate"
            ElseIf strBasis = "Volume" Then
              ControlContext.resolve(v2).Change.value = "Volume flow rate"
            Else
              ControlContext.resolve(v2).Change.value = "Mole flow rate"
            End If
            ' Unless standalone, the Operating Steps control is told about each rewritten change
            ' so it can refresh.
            If Not IsStandAlone Then mBatchSep.UserControls("Operating Steps").ACMValueChanged(v2 & ".Change")
          End If
        End If
      Next
    Next
  End Sub


  ''' <summary>
  ''' Enables or disables a section and its title together and dims the separator line to match.
  ''' </summary>
  Public Sub EnableSection(ByRef pnlSection As Panel, ByRef pnlTitle As Panel, ByRef pnlLine As Panel, ByVal state As Boolean)
    pnlSection.Enabled = state
    pnlTitle.Enabled = state
    If state Then
      pnlLine.BackColor = SystemColors.ControlText
    Else
      pnlLine.BackColor = SystemColors.ControlDark
    End If
  End Sub

  ''' <summary>
  ''' Enables or disables any control. For combos, list boxes and text boxes it also swaps the
  ''' background between window and control colours. A text box tagged "GrayBackground" keeps its
  ''' background.
  ''' </summary>
  Public Shared Sub GrayOut(ByRef Ctrl As Object, ByRef Grayed As Boolean)
    If Grayed Then
      Ctrl.Enabled = False
      If TypeOf Ctrl Is System.Windows.Forms.ComboBox Or TypeOf Ctrl Is System.Windows.Forms.ListBox Or (TypeOf Ctrl Is System.Windows.Forms.TextBox And Ctrl.Tag <> "GrayBackground") Then
        Ctrl.BackColor = System.Drawing.SystemColors.Control
      End If
    Else
      Ctrl.Enabled = True
      If TypeOf Ctrl Is System.Windows.Forms.ComboBox Or TypeOf Ctrl Is System.Windows.Forms.ListBox Or (TypeOf Ctrl Is System.Windows.Forms.TextBox And Ctrl.Tag <> "GrayBackground") Then
        Ctrl.BackColor = System.Drawing.SystemColors.Window
      End If
    End If
  End Sub

  ''' <summary>
  ''' Sets a tree node's icon pair from the sender's Valid flag. Node managers with no rows always
  ''' get the folder icons, and those with rows use 2/4 when valid and 3/5 when not. Other forms use
  ''' 0 when valid and 1 when not, for both states.
  ''' </summary>
  Public Shared Sub ValidChangeHandler(ByVal sender As ctlABSForm)
    If sender.Valid Then
      If TypeOf sender Is ctlNodeManager Then
        If CType(sender, ctlNodeManager).NodeTable.Rows.Count = 0 Then
          sender.TreeNode.ImageIndex = enumIcons.FolderClosed
          sender.TreeNode.SelectedImageIndex = enumIcons.FolderOpen
        Else
          sender.TreeNode.ImageIndex = 2
          sender.TreeNode.SelectedImageIndex = 4
        End If
      Else
        sender.TreeNode.ImageIndex = 0
        sender.TreeNode.SelectedImageIndex = 0
      End If
    Else
      If TypeOf sender Is ctlNodeManager Then
        If CType(sender, ctlNodeManager).NodeTable.Rows.Count = 0 Then
          sender.TreeNode.ImageIndex = enumIcons.FolderClosed
          sender.TreeNode.SelectedImageIndex = enumIcons.FolderOpen
        Else
          sender.TreeNode.ImageIndex = 3
          sender.TreeNode.SelectedImageIndex = 5
        End If
      Else
        sender.TreeNode.ImageIndex = 1
        sender.TreeNode.SelectedImageIndex = 1
      End If
    End If
  End Sub

  ''' <summary>
  ''' A tab's ImageIndex doubles as its validity flag: 0 marks it invalid and -1 (no image) valid.
  ''' PageValidP reads the same convention back.
  ''' </summary>
  Public Shared Sub setValidIcon(ByVal control As TabPage, ByVal state As Boolean)
    If state = False Then
      control.ImageIndex = 0
    Else
      control.ImageIndex = -1
    End If
  End Sub

  Public Function PageValidP(ByVal page As TabPage) As Boolean
    Dim valid As Boolean = False
    If page.ImageIndex = -1 Then valid = True
    Return valid
  End Function

  ''' <summary>
  ''' Linear search of a late-bound string set for an item equal to this one.
  ''' </summary>
  Public Shared Function StringSetContains(ByVal item As String, ByVal sSet As Object) As Boolean
    Dim i As String

    For Each i In sSet
      If i = item Then Return True
    Next

    Return False
  End Function

  ''' <summary>
  ''' Returns the first entry of ACMSetCache not found in aList, or String.Empty when all are
  ''' present. For example, aList {A, B} with cache {A, B, C} gives "C".
  ''' </summary>
  Public Shared Function FindMissingName(ByVal aList As ArrayList, ByVal ACMSetCache As ArrayList) As String
    Dim i As Integer
    Dim possibleMissingName As String

    For i = 0 To ACMSetCache.Count - 1
      possibleMissingName = CStr(ACMSetCache.Item(i))
      If Not aList.Contains(possibleMissingName) Then
        Return possibleMissingName
      End If
    Next

    Return String.Empty

  End Function

  ''' <summary>
  ''' Copies a late-bound string set into an ArrayList so Contains can be used on it, as
  ''' FindMissingName does.
  ''' </summary>
  Public Shared Function StringSetToAList(ByVal theSet As Object) As ArrayList
    Dim s As String
    Dim newAL As New ArrayList

    For Each s In theSet
      newAL.Add(s)
    Next

    Return newAL
  End Function

  ''' <summary>
  ''' Finds the operating step named osName under the "Operating Steps" node manager and runs its
  ''' Validate. An unknown name fails rather than being skipped.
  ''' </summary>
  Public Sub ValidateNamedOpStep(ByVal osName As String)
    With CType(mBatchSep.UserControls("Operating Steps"), ctlNodeManager)
      CType(.Nodes(osName), ctlOperatingSteps).Validate()
    End With
  End Sub

  ''' <summary>
  ''' Throws BatchSepBadACMName with the reason instead of returning False; True is the only value
  ''' returned. Rules, in order: 1 to 21 characters; only letters, digits and _; a first character
  ''' that is neither a digit nor _; no leading "AM_" in any case. "Step_1" passes, "1Step" fails
  ''' the third rule and "am_x" fails the fourth.
  ''' </summary>
  Public Shared Function ValidNameP(ByVal newName As String) As Boolean
    Dim ValidNameExpr As Boolean
    Dim ValidStartExpr As Boolean
    Dim AMPrefixExpr As Boolean
    If newName.Length = 0 Then
      Throw New BatchSepBadACMName("Name must be specified")
    ElseIf newName.Length > 21 Then
      Throw New BatchSepBadACMName("Names can contain up to 21 characters only")
    End If
    ' \W matches any non-word character, so a space or hyphen anywhere rejects the name.
    ValidNameExpr = System.Text.RegularExpressions.Regex.IsMatch(newName, "(\W+)")
    If ValidNameExpr Then
      Throw New BatchSepBadACMName("Names can contain alphabetic, numeric or _ characters only")
    End If
    ValidStartExpr = System.Text.RegularExpressions.Regex.IsMatch(newName, "(^[0-9_])")
    If ValidStartExpr Then
      Throw New BatchSepBadACMName("Names should start with an alphabetic character")
    End If
    ' "AM_" itself, at three characters, still passes the length test and is rejected.
    If newName.Length > 2 Then
      AMPrefixExpr = System.Text.RegularExpressions.Regex.IsMatch(newName, "(^[aA][mM]_\w*)")
      If AMPrefixExpr Then
        Throw New BatchSepBadACMName("Names cannot start with the characters AM_")
      End If
    End If
    Return True
  End Function

  ''' <summary>
  ''' Names checked here must be positive integers without leading zeros or signs: "1" and "42"
  ''' pass, while "0", "07" and "-3" throw.
  ''' </summary>
  Public Shared Function ValidNamePI(ByVal newName As String) As Boolean
    Dim ValidNameExpr As Boolean
    If newName.Length = 0 Then
      Throw New BatchSepBadACMName("Name must be specified")
    End If
    ValidNameExpr = System.Text.RegularExpressions.Regex.IsMatch(newName, "^[1-9]\d*$")
    If Not ValidNameExpr Then
      Throw New BatchSepBadACMName("Name must be an integer greater or equal than 1")
    End If
    Return True
  End Function

  ''' <summary>
  ''' Compares case-insensitively against every row's Name except a row still named oldName, so
  ''' renaming "Pot" to "POT" passes. A clash throws BatchSepNonUniqueName. Otherwise the result is
  ''' True, and an empty table always passes.
  ''' </summary>
  Public Shared Function NameUniqueP(ByVal name As String, _
                                      ByVal oldName As String, _
                                      ByVal dTable As DataTable) As Boolean
    Dim newName As String = name.ToUpper
    If dTable.Rows.Count = 0 Then
      Return True
    Else
      Dim dRow As DataRow
      For Each dRow In dTable.Rows
        If dRow("Name") <> oldName Then
          If newName = dRow.Item("Name").ToString.ToUpper Then
            Throw New BatchSepNonUniqueName("Name " & name & " is not unique in this table")
          End If
        End If
      Next
      Return True
    End If
  End Function

  ''' <summary>
  ''' Looks for a flowsheet form with exactly this name.
  ''' </summary>
  Public Function FormExists(ByVal PlotName As String) As Boolean
    Dim form As Object

    For Each form In Me.ControlContext.Application.Simulation.Flowsheet.forms
      If form.name = PlotName Then
        Return True
      End If
    Next
    Return False
  End Function

  ''' <summary>
  ''' Returns the flowsheet's "Reactions" structure container, creating it when absent.
  ''' </summary>
  Public Function GetReactionsContainer() As Object
    Dim structContainer As Object
    Dim nextContainer As Object

    structContainer = Me.ControlContext.Application.Simulation.Flowsheet.StructureContainers
    For Each nextContainer In structContainer
      If nextContainer.Name = "Reactions" Then
        Return nextContainer
      End If
    Next
    ' After creation the container is fetched again by name, so the object returned is the one
    ' held in the collection.
    nextContainer = Me.ControlContext.Application.Simulation.Flowsheet.AddStructureContainer("Reactions")
    nextContainer = Me.ControlContext.Application.Simulation.Flowsheet.StructureContainers("Reactions")
    Return nextContainer
  End Function

  ''' <summary>
  ''' Adds an "ARTRxnCfg" structure under NewName only when no structure of that name exists, so
  ''' repeated calls add it once.
  ''' </summary>
  Public Sub AddReactionModel(ByVal NewName As String)
    Dim rxnContainer As Object
    Dim structures As Object
    Dim nextObj As Object
    Dim found As Boolean = False

    rxnContainer = GetReactionsContainer()
    structures = rxnContainer.structures
    For Each nextObj In structures
      If nextObj.Name = NewName Then
        found = True
        Exit For
      End If
    Next
    If Not found Then
      nextObj = rxnContainer.AddStructure("ARTRxnCfg", NewName)
    End If
  End Sub

  ''' <summary>
  ''' Goes through GetReactionsContainer, so the container is created first if it is missing.
  ''' </summary>
  Public Sub RemoveReactionModel(ByVal Name As String)
    Dim rxnContainer As Object
    Dim structures As Object

    rxnContainer = GetReactionsContainer()
    rxnContainer.RemoveStructure(Name)
  End Sub

  ''' <summary>
  ''' Shows the naming dialog until the user cancels, keeps the old name, or enters a valid new one.
  ''' Cancel and an unchanged name both give Nothing. A new name must pass ValidNameP and, when
  ''' dTable is given, NameUniqueP. A rejection enlarges the dialog to its maximum height, shows the
  ''' reason in rtbNodeName and shows the dialog again with the typed text kept.
  ''' </summary>
  Public Shared Function GetNodeName(ByVal header As String, ByVal previous As String, ByVal dTable As DataTable) As String
    Dim dlg As New dlgNodeName
    Dim newName As String
    Dim maxSize As System.Drawing.Size
    Dim minSize As System.Drawing.Size

    dlg.Text = header
    dlg.txtName.Text = previous
    minSize = dlg.MinimumSize
    ' Starting at minimum height keeps the message area hidden until a name is rejected.
    dlg.Height = minSize.Height

    GetNodeName = Nothing
    Do
      dlg.txtName.Focus()
      dlg.txtName.Select()
      dlg.StartPosition = FormStartPosition.CenterParent
      dlg.ShowDialog()
      If dlg.DialogResult = DialogResult.Cancel Then Exit Do
      newName = dlg.txtName.Text
      Try
        ValidNameP(newName)
        If Not dTable Is Nothing Then NameUniqueP(newName, previous, dTable)
        ' This test comes after validation, so an unchanged but invalid previous name still
        ' produces an error message.
        If newName = previous Then
          Exit Do
        Else
          dlg.Dispose()
          Return newName
        End If
      Catch bsEx As BatchSepBadACMName
        maxSize = dlg.MaximumSize
        dlg.Height = maxSize.Height
        dlg.rtbNodeName.Text = bsEx.Message
        Continue Do
      Catch bsUNx As BatchSepNonUniqueName
        maxSize = dlg.MaximumSize
        dlg.Height = maxSize.Height
        dlg.rtbNodeName.Text = bsUNx.Message
        Continue Do
      End Try
      Exit Do
    Loop While (0 = 0)
    dlg.Dispose()
    Return Nothing
  End Function

  ''' <summary>
  ''' Integer-name counterpart of GetNodeName using ValidNamePI. Here dTable is always passed to
  ''' NameUniqueP.
  ''' </summary>
  Public Function GetNodeNameI(ByVal header As String, ByVal previous As String, ByVal dTable As DataTable) As String
    Dim dlg As New dlgNodeName
    Dim newName As String
    Dim maxSize As System.Drawing.Size
    Dim minSize As System.Drawing.Size

    dlg.Text = header
    dlg.txtName.Text = previous
    minSize = dlg.MinimumSize
    dlg.Height = minSize.Height

    GetNodeNameI = Nothing
    Do
      dlg.txtName.Focus()
      dlg.txtName.Select()
      dlg.StartPosition = FormStartPosition.CenterParent
      dlg.ShowDialog()
      If dlg.DialogResult = DialogResult.Cancel Then Exit Do
      newName = dlg.txtName.Text
      Try
        ValidNamePI(newName)
        NameUniqueP(newName, previous, dTable)
        If newName = previous Then
          Exit Do
        Else
          dlg.Dispose()
          Return newName
        End If
      Catch bsEx As BatchSepBadACMName
        maxSize = dlg.MaximumSize
        dlg.Height = maxSize.Height
        dlg.rtbNodeName.Text = bsEx.Message
        Continue Do
      Catch bsUNx As BatchSepNonUniqueName
        maxSize = dlg.MaximumSize
        dlg.Height = maxSize.Height
        dlg.rtbNodeName.Text = bsUNx.Message
        Continue Do
      End Try
      Exit Do
    Loop While (0 = 0)
    dlg.Dispose()
    Return Nothing
  End Function

  ''' <summary>
  ''' Returns the pixel width of the widest combo item drawn in the grid's font, padded with three
  ''' "X" characters. An empty combo gives 0.
  ''' </summary>
  Public Shared Function MaxUnitsComboContentWidth(ByVal theCombo As ComboBox, ByVal theGrid As ResultsGrid) As Integer
    Dim theFont As Font
    Dim theGraphics As Drawing.Graphics
    Dim itemIndex As Integer
    Dim fieldWidth As Integer

    theFont = theGrid.Font
    theGraphics = theGrid.CreateGraphics()
    fieldWidth = 0
    For itemIndex = 0 To theCombo.Items.Count - 1
      fieldWidth = CInt(Math.Max(fieldWidth, theGraphics.MeasureString(theCombo.Items(itemIndex) & "XXX", theFont).Width))
    Next

    theGraphics.Dispose()
    Return fieldWidth
  End Function

  ''' <summary>
  ''' Widens each column to fit its widest cell text plus padding and never narrows one. A cell or
  ''' column that throws while being measured or set is skipped.
  ''' </summary>
  Public Shared Sub ResizeGrid(ByVal theGrid As ResultsGrid)
    Dim style As SourceGrid2.VisualModels.Common
    Dim theFont As Font
    Dim barGraphics As Drawing.Graphics
    Dim row As Integer
    Dim col As Integer
    Dim fieldWidth As Integer

    If theGrid Is Nothing Then Exit Sub

    theFont = theGrid.Font
    barGraphics = theGrid.CreateGraphics()

    For col = 0 To theGrid.ColumnsCount - 1
      fieldWidth = 0
      For row = 0 To theGrid.RowsCount - 1
        Try
          fieldWidth = CInt(Math.Max(fieldWidth, barGraphics.MeasureString(theGrid(row, col).Value & "XXX", theFont).Width))
        Catch ex As Exception
        End Try
      Next row
      Try
        If theGrid.Columns(col).Width < fieldWidth Then
          theGrid.Columns(col).Width = fieldWidth
        End If
      Catch ex As Exception
      End Try
    Next col
    barGraphics.Dispose()
  End Sub

  ''' <summary>
  ''' DataGrid version. It sizes only columns that have a style in the first table style with a
  ''' non-zero width, so hidden columns stay hidden, and starts from the header text width. The
  ''' DataSource must be a DataSet (table chosen by DataMember) or a DataView; anything else returns
  ''' without resizing.
  ''' </summary>
  Public Sub ResizeGrid(ByVal grid As DataGrid)
    Dim theFont As Font
    Dim barGraphics As Drawing.Graphics
    Dim row As Integer
    Dim col As Integer
    Dim fieldWidth As Integer
    Dim maxWidth As Integer
    Dim indx As Integer
    Dim colname As String
    Dim dSet As DataSet
    Dim dTable As DataTable
    Dim dForm As System.Windows.Forms.Form
    Dim dGrid As DataGrid
    Dim dView As DataView
    Dim Value As String
    Dim TableStyle As DataGridTableStyle
    Dim GridStyle As DataGridColumnStyle
    Dim Head As DataGridColumnStyle

    If grid Is Nothing Then Exit Sub

    theFont = grid.Font
    barGraphics = grid.CreateGraphics()

    Dim tableMember As String
    tableMember = grid.DataMember
    TableStyle = grid.TableStyles(0)
    If TypeOf (grid.DataSource) Is DataSet Then
      dTable = CType(grid.DataSource, DataSet).Tables(tableMember)
    ElseIf TypeOf (grid.DataSource) Is DataView Then
      dTable = CType(grid.DataSource, DataView).Table()
    Else
      barGraphics.Dispose()
      Exit Sub
    End If
    For indx = 0 To dTable.Columns.Count - 1
      colname = dTable.Columns(indx).ColumnName
      If TableStyle.GridColumnStyles.Contains(colname) Then
        GridStyle = TableStyle.GridColumnStyles(colname)
      Else
        GridStyle = Nothing
      End If
      If Not GridStyle Is Nothing Then
        If Not GridStyle.Width = 0 Then
          Value = GridStyle.HeaderText
          maxWidth = CInt(barGraphics.MeasureString(Value & "XXX", theFont).Width)
          For row = 0 To dTable.Rows.Count - 1
            Value = dTable.Rows(row).Item(indx)
            ' A multi-line cell is measured by its longest line only.
            If System.Text.RegularExpressions.Regex.IsMatch(Value, "\n") Then
              Value = Me.GetLongestString(Value)
            End If
            maxWidth = CInt(Math.Max(maxWidth, barGraphics.MeasureString(Value & "XXX", theFont).Width))
          Next row
          If GridStyle.Width < maxWidth Then
            GridStyle.Width = maxWidth
          End If
        End If
      End If

    Next indx
    barGraphics.Dispose()
  End Sub

  ''' <summary>
  ''' Splits on carriage returns and returns the longest piece, keeping the first one on ties.
  ''' Line-feed characters stay inside the pieces.
  ''' </summary>
  Private Function GetLongestString(ByVal val As String) As String
    Dim arr() As String
    Dim curr As String
    Dim longest As String = ""
    Dim i As Int16
    Dim N As Int16

    arr = val.Split(CChar(vbCr))
    N = UBound(arr)
    For i = 0 To N
      curr = arr(i)
      If curr.Length > longest.Length Then
        longest = curr
      End If
    Next i
    GetLongestString = longest
  End Function

  ''' <summary>
  ''' Rounds to SigFig significant figures through a scientific format string, then picks a layout
  ''' by magnitude. With SigFig 6, 123.456789 rounds to 123.457 and prints as "123.457" under
  ''' "###.###", while 0.000123456 is below 0.001 and prints as "1.23456e-04". Zero prints as "0.0",
  ''' and values of 100000 or more return to scientific form.
  ''' </summary>
  Public Shared Function FormatValue(ByVal value As Double) As String
    Dim result As String
    Dim rounded As Double
    Dim roundFormat As String = New String(Convert.ToChar("#"), 1) & "." & New String(Convert.ToChar("#"), Math.Max(SigFig - 1, 0)) & "e+000"

    rounded = Convert.ToDouble(Format(value, roundFormat))
    Dim absValue As Double = Math.Abs(rounded)
    If absValue = 0 Then
      result = Format(rounded, "0.0")
    ElseIf absValue < 0.001 Then
      result = Format(rounded, "#." & New String(Convert.ToChar("#"), Math.Max(SigFig - 1, 0)) & "e+00")
    ElseIf absValue < 1 Then
      ' Between 0.001 and 1 the format allows SigFig decimals after a leading zero, so 0.5 prints
      ' as "0.5".
      result = Format(rounded, "0." & New String(Convert.ToChar("#"), SigFig))
    ElseIf absValue < 10 Then
      result = Format(rounded, "#." & New String(Convert.ToChar("#"), Math.Max(SigFig - 1, 0)))
    ElseIf absValue < 100 Then
      result = Format(rounded, "##." & New String(Convert.ToChar("#"), Math.Max(SigFig - 2, 0)))
    ElseIf absValue < 1000 Then
      result = Format(rounded, "###." & New String(Convert.ToChar("#"), Math.Max(SigFig - 3, 0)))
    ElseIf absValue < 10000 Then
      result = Format(rounded, "####." & New String(Convert.ToChar("#"), Math.Max(SigFig - 4, 0)))
    ElseIf absValue < 100000 Then
      result = Format(rounded, "#####." & New String(Convert.ToChar("#"), Math.Max(SigFig - 5, 0)))
    Else
      result = Format(rounded, "#." & New String(Convert.ToChar("#"), Math.Max(SigFig - 1, 0)) & "e+00")
    End If
    Return result
  End Function

  ''' <summary>
  ''' Selects a blank entry without leaving one behind. A blank item is added only when missing,
  ''' then selected, and removed again if it was added here.
  ''' </summary>
  Public Shared Sub SetBlankOption(ByVal combo As ComboBox)
    Dim added As Boolean = False

    If Not combo.Items.Contains("") Then
      combo.Items.Add("")
      added = True
    End If
    combo.SelectedItem = ""
    If added Then combo.Items.Remove("")
  End Sub

  Public Shared Sub EnableGrid(ByVal grd As DataGrid, ByVal state As Boolean)
    ' Colours follow state.
    If state Then
      ' Every table style is recoloured. Enabling uses window colours and disabling uses control
      ' and grey-text colours. The alternating colour is matched so all rows look the same.
      For Each style As DataGridTableStyle In grd.TableStyles
        style.BackColor = SystemColors.Window
        style.AlternatingBackColor = SystemColors.Window
        style.ForeColor = SystemColors.WindowText
      Next
    Else
      For Each style As DataGridTableStyle In grd.TableStyles
        style.BackColor = SystemColors.Control
        style.AlternatingBackColor = SystemColors.Control
        style.ForeColor = SystemColors.GrayText
      Next
    End If
  End Sub

  ''' <summary>
  ''' Grey text marks a variable still at its default, and any other value shows in normal window
  ''' text. Both values are compared by late binding.
  ''' </summary>
  Public Shared Sub SetTextColour(ByVal ctl As Control, ByVal var As Object)

    If var.defaultValue() = var.Value Then
      ctl.ForeColor = Color.Gray
    Else
      ctl.ForeColor = SystemColors.WindowText
    End If
  End Sub


  ''' <summary>
  ''' Values within a relative 1e-10 of the default count as equal. For example, a default of 100
  ''' and a value of 100.000000001 differ by 1e-9, which is under 1e-8, so the text is grey. With a
  ''' default of 0, only an exact 0 is grey.
  ''' </summary>
  Public Shared Sub SetTextColour(ByVal ctl As Control, ByVal Value As Double, ByVal defaultValue As Double)
    If Math.Abs(defaultValue - Value) > 0.0000000001 * Math.Abs(defaultValue) Then
      ctl.ForeColor = SystemColors.WindowText
    Else
      ctl.ForeColor = Color.Gray
    End If
  End Sub
  Public Shared Sub SetTextColour(ByVal ctl As Control, ByVal Value As String, ByVal defaultValue As String)

    If defaultValue = Value Then
      ctl.ForeColor = Color.Gray
    Else
      ctl.ForeColor = SystemColors.WindowText
    End If
  End Sub

  Public Shared Sub SetTextColour(ByVal ctl As Control, ByVal Value As Integer, ByVal defaultValue As Integer)

    If defaultValue = Value Then
      ctl.ForeColor = Color.Gray
    Else
      ctl.ForeColor = SystemColors.WindowText
    End If
  End Sub

  ''' <summary>
  ''' Turns grey text back to the normal colour when the list opens. Attached by InitialiseCombo and
  ''' InitialiseComboFromSet.
  ''' </summary>
  Public Shared Sub DropDownHandler(ByVal sender As Object, ByVal e As EventArgs)
    Dim theCombo As ComboBox
    theCombo = CType(sender, ComboBox)
    If Object.Equals(theCombo.ForeColor, Color.Gray) Then
      theCombo.ForeColor = SystemColors.WindowText
    End If
  End Sub

  ''' <summary>
  ''' Applies NormalFont to the node and, by recursion, to every descendant.
  ''' </summary>
  Public Sub SetNodeFont(ByVal node As TreeNode)
    node.NodeFont = Me.NormalFont

    For Each n As TreeNode In node.Nodes
      SetNodeFont(n)
    Next
  End Sub


  ''' <summary>
  ''' Removes the columns listed in cols from tab-separated text and rebuilds it; an empty stack
  ''' returns src unchanged. One column is removed per pass, in the stack's enumeration order with
  ''' the most recently pushed first. Each index refers to the layout left by the previous pass.
  ''' </summary>
  Private Function RemoveHiddenCols(ByVal src As String, ByVal cols As Stack) As String
    Dim arrSrc(,) As String
    Dim arrRes(,) As String
    Dim nCols As Integer
    Dim nRows As Integer
    Dim col As Integer
    Dim rw As Integer
    Dim c As Integer

    If cols.Count = 0 Then
      Return src
    End If
    nCols = GetClipBoardCols(src)
    nRows = GetClipBoardRows(src)
    ReDim arrSrc(nRows, nCols)
    ReDim arrRes(nRows, arrSrc.GetUpperBound(1) - 1)
    arrSrc = ClipToArray(src)
    ' Each pass copies the columns left of col unchanged and shifts those to its right one place
    ' left, so a|b|c with col 1 becomes a|c.
    For Each col In cols
      ReDim arrRes(nRows, arrSrc.GetUpperBound(1) - 1)
      For rw = 0 To arrSrc.GetUpperBound(0)
        For c = 0 To arrSrc.GetUpperBound(1)
          Select Case c
            Case Is < col
              arrRes(rw, c) = arrSrc(rw, c)
            Case Is > col
              arrRes(rw, c - 1) = arrSrc(rw, c)
            Case Else
              'Do Nothing, ignore this column
          End Select
        Next
      Next
      ReDim arrSrc(arrRes.GetUpperBound(0), arrRes.GetUpperBound(1))
      ' Both arrays have the same bounds here, so the flat row-major copy keeps every cell in
      ' place for the next pass.
      Array.Copy(arrRes, arrSrc, arrRes.Length)
    Next
    ' After at least one pass, arrRes holds the final table.
    Return Me.ArrayToClip(arrRes)
  End Function

  ''' <summary>
  ''' Parses text into a table, splitting rows at carriage returns and cells at tabs. Sizes come
  ''' from the number of carriage returns and the tab count of the first row, giving one more row
  ''' and column than separators. For example, "a", tab, "b", CR, "c", tab, "d" gives 2 by 2.
  ''' </summary>
  Private Function ClipToArray(ByVal cbinfo As String) As String(,)
    Dim res(,) As String
    Dim rows As Integer
    Dim cols As Integer
    Dim r As Integer
    Dim c As Integer
    Dim arrRows() As String
    Dim arrCols() As String
    rows = GetClipBoardRows(cbinfo)
    cols = GetClipBoardCols(cbinfo)
    ReDim res(rows, cols)
    arrRows = Text.RegularExpressions.Regex.Split(cbinfo, "\r")
    For r = 0 To arrRows.GetUpperBound(0)
      arrCols = Text.RegularExpressions.Regex.Split(arrRows(r), "\t")
      For c = 0 To arrCols.GetUpperBound(0)
        res(r, c) = arrCols(c)
      Next
    Next
    Return res
  End Function

  ''' <summary>
  ''' Inverse of ClipToArray: cells are joined by tabs and rows by CR LF, with no line break after
  ''' the last row.
  ''' </summary>
  Private Function ArrayToClip(ByVal arrVals(,) As String) As String
    Dim res As String = ""
    Dim r As Integer
    Dim c As Integer
    For r = 0 To arrVals.GetUpperBound(0)
      For c = 0 To arrVals.GetUpperBound(1)
        If c = 0 Then
          res = res & arrVals(r, c).ToString
        Else
          res += vbTab & arrVals(r, c).ToString
        End If
      Next
      If r < arrVals.GetUpperBound(0) Then
        res += vbCrLf
      End If
    Next
    Return res
  End Function

  ''' <summary>
  ''' Counts carriage returns, which is one less than the number of rows ClipToArray fills.
  ''' </summary>
  Private Function GetClipBoardRows(ByVal cbInfo As String) As Integer
    Dim aRows As MatchCollection
    aRows = System.Text.RegularExpressions.Regex.Matches(cbInfo, "\r")
    Return aRows.Count
  End Function

  ''' <summary>
  ''' Counts tabs in the first row only, so later rows do not affect the column count.
  ''' </summary>
  Private Function GetClipBoardCols(ByVal cbInfo As String) As Integer
    Dim aCols As MatchCollection
    Dim r() As String
    r = System.Text.RegularExpressions.Regex.Split(cbInfo, "\r")
    aCols = System.Text.RegularExpressions.Regex.Matches(r(0), "\t")

    Return aCols.Count
  End Function


  ''' <summary>
  ''' Opens context help for a control by parsing its help keyword as an integer topic. A missing or
  ''' non-numeric keyword falls back to topic 0; the parse error is stored but not reported.
  ''' </summary>
  Public Shared Sub callHTMLHelp(ByVal controlContext As Object, ByRef control As Control, ByRef helpProvider As HelpProvider)
    Dim helpString As String
    Dim topicNum As Integer
    Dim exc As Exception

    helpString = helpProvider.GetHelpKeyword(control)
    topicNum = 0
    If Not helpProvider.GetHelpKeyword(control) Is Nothing Then
      Try
        topicNum = Convert.ToInt32(helpString)
      Catch ex As Exception
        exc = ex
      End Try
    End If
    controlContext.Application.Simulation.ShowContextHelp(helpProvider.HelpNamespace, topicNum)
  End Sub

  ''' <summary>
  ''' Shows the message and also writes it to the host application's message output through
  ''' ControlContext.
  ''' </summary>
  Public Sub ABMMsgBox(ByVal Msg As String)
    MsgBox(Msg, MsgBoxStyle.Exclamation, "Aspen Batch Modeler")
    ControlContext.Application.msg(Msg)
  End Sub

  ''' <summary>
  ''' Shared variant that only shows the box, usable where no instance or ControlContext is at hand.
  ''' </summary>
  Public Shared Sub ABMDlgMsgBox(ByVal Msg As String)
    MsgBox(Msg, MsgBoxStyle.Exclamation, "Aspen Batch Modeler")
  End Sub

  ''' <summary>
  ''' Regenerates the Flowsheet type text and compiles it, replacing whatever that type held. When
  ''' the block uses this reaction model, each custom reaction's rate is fixed at zero while the
  ''' block's InitMode is "Normal". This applies on the pot, and also on inner stages for a batch
  ''' distillation column reacting on all stages. With a different reaction model, only an empty
  ''' CONSTRAINTS ... END block is written.
  ''' </summary>
  Public Sub AddDummyFlowsheetConstraints(ByVal BlockName As String,
                                          ByVal ReactionModelName As String)
    Dim Text As String = "CONSTRAINTS" & vbCrLf
    Dim i As Integer
    Dim j As Integer
    Dim setToTouch As Object = ControlContext.NewStringSet()
    Dim name As String
    Dim found As Boolean = False
    Dim nStagesAct As Integer
    Dim rxnSet As Object
    Dim Reaction As Object
    Dim rxn As String
    Dim simulation As Object = ControlContext.Application.Simulation
    Dim flowsheet As Object = simulation.flowsheet
    Dim theBlock As Object
    Dim bname As String

    'Check for Custom_MB blocks in case of opening file with Custom_MB from older release
    For Each theBlock In flowsheet.Blocks
      bname = theBlock.name
      If bname.Contains("Custom_") Then
        flowsheet.RemoveBlock(bname)
      End If
    Next

    ' The block is looked up by name, so BlockName must exist on the flowsheet after the removals
    ' above.
    theBlock = simulation.Flowsheet.Blocks(BlockName)
    If theBlock.ReactionModel.value = ReactionModelName Then
      ' found records whether stage constraints are needed. It stays False for any other
      ' configuration or reaction mode, which get only the pot constraint.
      If CStr(theBlock.Configuration.value) = "Batch distillation column" And theBlock.ReactionMode.value = "All stages" Then
        nStagesAct = theBlock.NStageAct.value
        found = True
      End If
      Reaction = simulation.Flowsheet.Reactions.Resolve(ReactionModelName)
      rxnSet = Reaction.RxnSet.value
      Text = Text & "if (" & BlockName & ".InitMode == ""Normal"") then" & vbCrLf
      For Each rxn In rxnSet
        If Reaction.RxnParam(rxn).RxnClass.value = "Custom" Then
          If found Then
            ' Stages run from 2 to NStageAct - 1, so with NStageAct 5 the stages are 2, 3 and 4,
            ' each followed by the pot line for the same reaction.
            For j = 2 To nStagesAct - 1
              Text = Text & BlockName & ".Stage(" & j & ").IRxnModel(1).Rate(""" & rxn & """)=0;" & vbCrLf
            Next j
          End If
          Text = Text & BlockName & ".Pot.IRxnModel(1).Rate(""" & rxn & """)=0;" & vbCrLf
        End If
      Next rxn
      Text = Text & "Endif" & vbCrLf
    End If
    Text = Text & "END" & vbCrLf
    ' The text is set before compiling, so the compile uses the newly written constraints.
    simulation.SetTypeText("Flowsheet", Text)
    simulation.CompileType("Flowsheet")

  End Sub

End Class
