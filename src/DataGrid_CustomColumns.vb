''' <summary>
''' Defines DataGrid column styles that edit a cell through a control laid over it: a NumericUpDown
''' or a NoKeyUpCombo takes the place and width of the base text box in Edit and hides it. Edit
''' saves the CurrencyManager and row number, and the later event handlers (Leave, key press,
''' selection) write to that row with SetColumnValueAtRow, so Edit must run before them. Commit and
''' Abort are the grid's own calls that close or cancel the edit. The "default" columns raise
''' CheckCellIsDefault for every painted cell and draw its text grey when the handler leaves
''' IsDefault set, black otherwise.
''' </summary>
Friend Class DataGridNumberUpDownColumn
    Inherits DataGridHasDefaultTextBoxColumn

    Public WithEvents ColumnNumberUpDown As NumericUpDown

    Private WithEvents _source As CurrencyManager

    Private _rowNum As Integer

    Private _isEditing As Boolean
    ''' <summary>
    ''' Public flag set by the owner; while it is True, Commit returns False, value changes do not
    ''' start an edit and ColumnNumberUpDown_Leave returns at once.
    ''' </summary>
    Public isInitialising As Boolean = False

    Public Sub New(ByVal col As Integer)
        MyBase.New(col)
        _source = Nothing 'Just to shut the compiler up

        _isEditing = False
        ' Assigning the WithEvents field here hooks the Handles methods before the AddHandler
        ' calls below, so on each Leave ColumnNumberUpDown_Leave runs first and LeaveNumberUpDown
        ' second.
        ColumnNumberUpDown = New NumericUpDown
        AddHandler ColumnNumberUpDown.Leave, AddressOf LeaveNumberUpDown
        AddHandler ColumnNumberUpDown.ValueChanged, AddressOf NumberUpDownStartEditing
    End Sub

    Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal readOnly1 As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)

        MyBase.Edit(source, rowNum, bounds, readOnly1, instantText, cellIsVisible)

        _rowNum = rowNum
        _source = source

        ColumnNumberUpDown.Parent = TextBox.Parent
        ColumnNumberUpDown.Location = TextBox.Location
        ' Takes the cell's width but keeps the up-down's own height.
        ColumnNumberUpDown.Size = New Size(TextBox.Size.Width, ColumnNumberUpDown.Size.Height)
        ColumnNumberUpDown.Text = TextBox.Text

        TextBox.Visible = False
        ColumnNumberUpDown.Visible = True
        ColumnNumberUpDown.BringToFront()
        ColumnNumberUpDown.Focus()
    End Sub

    ''' <summary>
    ''' Returns False while initialising or when an edit ends with empty text, so the grid treats
    ''' the commit as failed; True without writing anything when no edit is in progress.
    ''' </summary>
    Protected Overrides Function Commit(ByVal dataSource As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer) As Boolean

        If isInitialising = False Then
            If _isEditing Then
                If ColumnNumberUpDown.Text = "" Then
                    _isEditing = False
                    Return False
                End If
                _isEditing = False

                ' Every path stores Value, the text checked against the box's range.
                SetColumnValueAtRow(dataSource, rowNum, ColumnNumberUpDown.Value)
            End If
            Return True
        End If
        Return False
    End Function

    Private Sub NumberUpDownStartEditing(ByVal sender As Object, ByVal e As EventArgs)
        If isInitialising = False Then
            _isEditing = True
            ' Tells the grid the cell is being edited, so that the grid later calls Commit or
            ' Abort for it.
            MyBase.ColumnStartedEditing(CType(sender, Control))
        End If
    End Sub

    ''' <summary>
    ''' Empty text cancels the pending row edit on the saved CurrencyManager; any other text writes
    ''' Value to the saved row and repaints. The box is hidden either way. When
    ''' ColumnNumberUpDown_Leave has already finished the edit, _isEditing is False here and this
    ''' only hides.
    ''' </summary>
    Private Sub LeaveNumberUpDown(ByVal sender As Object, ByVal e As EventArgs)
        If _isEditing Then
            If ColumnNumberUpDown.Text = "" Then
                ColumnNumberUpDown.Hide()
                _source.CancelCurrentEdit()
                _isEditing = False
            Else
                SetColumnValueAtRow(_source, _rowNum, ColumnNumberUpDown.Value)
                _isEditing = False
                Invalidate()
            End If
        End If
        ColumnNumberUpDown.Hide()
    End Sub

    Private Sub ColumnNumberUpDown_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles ColumnNumberUpDown.KeyPress
        ' Enter ends the edit exactly as losing focus does in LeaveNumberUpDown.
        If e.KeyChar = vbCr Then
            If _isEditing Then
                If ColumnNumberUpDown.Text = "" Then
                    ColumnNumberUpDown.Hide()
                    _source.CancelCurrentEdit()
                    _isEditing = False
                Else
                    SetColumnValueAtRow(_source, _rowNum, ColumnNumberUpDown.Value)

                    _isEditing = False
                    Invalidate()
                End If
            End If
            ColumnNumberUpDown.Hide()
        End If
    End Sub

    Private Sub ColumnNumberUpDown_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles ColumnNumberUpDown.Leave
        Dim numUpDown As NumericUpDown = DirectCast(sender, NumericUpDown)
        Dim cursorPosAbsolute As Point = Cursor.Position
        Dim cursorPosInControl As Point = numUpDown.PointToClient(cursorPosAbsolute)
        Dim NupDownBounds As Rectangle = numUpDown.Bounds
        ' The test region starts at (0,0) in client coordinates and ends at the parent-relative
        ' right and bottom edges. For example, with Bounds X=100, Y=20, W=80, H=20, the region is
        ' 0<X<180, 0<Y<40; a cursor at client (50,10) returns early, one at (200,10) does not.
        Dim numUpDownLeft As Integer = 0
        Dim numUpDownTop As Integer = 0
        Dim numUpDownRight As Integer = NupDownBounds.X + NupDownBounds.Width
        Dim numUpDownBottom As Integer = NupDownBounds.Y + NupDownBounds.Height

        ' An early return leaves _isEditing as it is, so LeaveNumberUpDown, which runs after this,
        ' still writes or cancels.
        If isInitialising OrElse (cursorPosInControl.X > numUpDownLeft And cursorPosInControl.X < numUpDownRight And _
        (cursorPosInControl.Y > numUpDownTop And _
        cursorPosInControl.Y < numUpDownBottom)) Then
            Return
        End If

        ' The value is written only if the CurrencyManager is still on the edited row; after a row
        ' change it is dropped, and clearing _isEditing stops LeaveNumberUpDown from writing it.
        If _source.Position = _rowNum Then
            If ColumnNumberUpDown.Text <> "" Then
                SetColumnValueAtRow(_source, _rowNum, ColumnNumberUpDown.Value)
            End If
        End If
        _isEditing = False
        Invalidate()
        ColumnNumberUpDown.Hide()

    End Sub


    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        MyBase.Abort(rowNum)
        ' Uses the CurrencyManager saved by the last Edit, discarding the row's uncommitted
        ' changes as well as the cell's.
        _source.CancelCurrentEdit()

    End Sub

    Protected Overrides Function GetMinimumHeight() As Integer
    End Function

    Protected Overrides Function GetPreferredHeight(ByVal g As Graphics, ByVal value As Object) As Integer
    End Function

    Protected Overrides Function GetPreferredSize(ByVal g As Graphics, ByVal value As Object) As Size
    End Function

    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer)

    End Sub

    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal alignToRight As Boolean)

    End Sub
End Class


'This is a 'fix' to stop pesky datagridview 'enter' moving the currently selected cell down after
'selecting a cell containing a combobox
'By providing a separate class for combo boxes which are called in datagridview columns,
'these are totally isolated from other combo box functions which should keep the keyup

Friend Class NoKeyUpCombo
    Inherits ComboBox

    ''' <summary>
    ''' Holds the Win32 WM_KEYUP message code set in New and tested in WndProc.
    ''' </summary>
    Private WM_KEYUP As Integer

    Public Sub New()
        WM_KEYUP = &H101
    End Sub
    Protected Overrides Sub WndProc(ByRef m As Message)
        'Ignore all Key Up
        If m.Msg <> WM_KEYUP Then
            MyBase.WndProc(m)

        End If
    End Sub

    ''' <summary>
    ''' Also hides when Edit of DataGridComboBoxColumn sets SelectedIndex; that Edit makes the combo
    ''' visible only after loading the value, so this hide is undone.
    ''' </summary>
    Private Sub NoKeyUpCombo_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SelectedValueChanged
        Me.Hide()
    End Sub
End Class

''' <summary>
''' Text column whose foreground colour each painted cell asks the owner for through
''' CheckCellIsDefault.
''' </summary>
Friend Class DataGridHasDefaultTextBoxColumn
    Inherits DataGridTextBoxColumn

    Public Delegate Sub DefaultCellEventHandler(ByVal sender As Object, ByVal e As DataGridDefaultValEventArgs)
    Public Event CheckCellIsDefault As DefaultCellEventHandler


    ''' <summary>
    ''' Column index passed to handlers in DataGridDefaultValEventArgs so they can find the cell.
    ''' </summary>
    Private col As Integer

    Public Sub New(ByVal column As Integer)
        col = column
    End Sub


    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)


        ' Starts True, so with no subscriber the event changes nothing and the text is painted
        ' grey.
        Dim IsValueDefault As Boolean = True
        ' When the grid is disabled the caller's foreBrush is used as given and no event is
        ' raised.
        If Me.DataGridTableStyle.DataGrid.Enabled Then


            Dim DefaultValueArgs As New DataGridDefaultValEventArgs(rowNum, col, IsValueDefault)

            RaiseEvent CheckCellIsDefault(Me, DefaultValueArgs)

            If DefaultValueArgs.IsDefault Then
                foreBrush = Brushes.Gray
            Else
                foreBrush = Brushes.Black
            End If
        End If
        MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)


    End Sub

End Class

''' <summary>
''' Carries the row and column being painted; handlers answer by setting IsDefault, which the
''' painting column reads after the event returns.
''' </summary>
Friend Class DataGridDefaultValEventArgs
    Inherits EventArgs

    Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal val As Boolean)
        Me.Row = row
        Me.Column = col
        Me.IsDefault = val
    End Sub

    Private mColumn As Integer
    Public Property Column() As Integer
        Get
            Return mColumn
        End Get
        Set(ByVal value As Integer)
            mColumn = value
        End Set
    End Property

    Private mRow As Integer
    Public Property Row() As Integer
        Get
            Return mRow
        End Get
        Set(ByVal value As Integer)
            mRow = value
        End Set
    End Property

    Private mIsDefault As Boolean
    Public Property IsDefault() As Boolean
        Get
            Return mIsDefault
        End Get
        Set(ByVal value As Boolean)
            mIsDefault = value
        End Set
    End Property

End Class

''' <summary>
''' DataGrid column edited through a drop-down list. The list is ColumnComboBox, which the owner
''' fills; it is laid over the cell while the cell is edited and a chosen item is written straight
''' to the row.
''' </summary>
Friend Class DataGridComboBoxColumn
    Inherits DataGridTextBoxColumn

    ''' <summary>
    ''' Visible only while a cell is being edited; the owner fills its Items and sets its
    ''' DropDownStyle.
    ''' </summary>
    Public WithEvents ColumnComboBox As NoKeyUpCombo

    Private _source As CurrencyManager
    Private _rowNum As Integer
    ' True while Edit loads the cell's value into the combo, so that load is not written back.
    Private _isLoading As Boolean

    Public Sub New()
        ColumnComboBox = New NoKeyUpCombo
        ColumnComboBox.Visible = False
    End Sub

    Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal readOnly1 As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)

        MyBase.Edit(source, rowNum, bounds, readOnly1, instantText, cellIsVisible)
        ' Read-only or hidden cells keep the base text-box editing and do not save the source or
        ' row.
        If readOnly1 Or Me.ReadOnly Or Not cellIsVisible Then Exit Sub

        _rowNum = rowNum
        _source = source

        ' The combo takes the text box's place, width and position.
        _isLoading = True
        ColumnComboBox.Parent = TextBox.Parent
        ColumnComboBox.Location = TextBox.Location
        ColumnComboBox.Width = TextBox.Width
        Dim current As String = TextBox.Text
        If ColumnComboBox.DropDownStyle = ComboBoxStyle.DropDownList Then
            ' A value not in the list gives IndexOf -1, which clears the selection.
            ColumnComboBox.SelectedIndex = ColumnComboBox.Items.IndexOf(current)
        Else
            ColumnComboBox.Text = current
        End If
        _isLoading = False

        TextBox.Visible = False
        ColumnComboBox.Visible = True
        ColumnComboBox.BringToFront()
        ColumnComboBox.Focus()
    End Sub

    Protected Overrides Function Commit(ByVal dataSource As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer) As Boolean
        ' The combo is hidden before the base commit, and its text is written only when it differs
        ' from the text box, which the handlers below keep in step after their own writes.
        If ColumnComboBox.Visible Then
            ColumnComboBox.Hide()
            If ColumnComboBox.Text <> TextBox.Text Then
                SetColumnValueAtRow(dataSource, rowNum, ColumnComboBox.Text)
            End If
        End If
        Return MyBase.Commit(dataSource, rowNum)
    End Function

    ''' <summary>
    ''' Hides the combo so it does not stay over the grid after the edit is cancelled.
    ''' </summary>
    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        ColumnComboBox.Hide()
        MyBase.Abort(rowNum)
    End Sub

    ''' <summary>
    ''' A chosen item goes to the row at once (NoKeyUpCombo hides itself on the same change).
    ''' </summary>
    Private Sub ColumnComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles ColumnComboBox.SelectionChangeCommitted
        ' SelectionChangeCommitted comes from user choices; the guards also skip it before any
        ' Edit has saved a source and when nothing is selected.
        If _isLoading OrElse _source Is Nothing OrElse ColumnComboBox.SelectedItem Is Nothing Then Exit Sub
        Dim chosen As String = ColumnComboBox.SelectedItem.ToString()
        SetColumnValueAtRow(_source, _rowNum, chosen)
        ' Keeps the text box in step so Commit and ColumnComboBox_Leave see no difference and do
        ' not write the same value again.
        TextBox.Text = chosen
        ColumnStartedEditing(ColumnComboBox)
        Invalidate()
    End Sub

    ''' <summary>
    ''' Text typed into an editable combo is written when the combo loses focus.
    ''' </summary>
    Private Sub ColumnComboBox_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles ColumnComboBox.Leave
        ' Visible is checked first because a combo already hidden by a selection or Commit has
        ' nothing left to write.
        If ColumnComboBox.Visible AndAlso _source IsNot Nothing AndAlso ColumnComboBox.Text <> TextBox.Text Then
            SetColumnValueAtRow(_source, _rowNum, ColumnComboBox.Text)
            TextBox.Text = ColumnComboBox.Text
            Invalidate()
        End If
        ColumnComboBox.Hide()
    End Sub
End Class

''' <summary>
''' Combo column whose cells show grey while they hold the model's default value; the owner answers
''' CheckCellIsDefault for each painted cell, as for DataGridHasDefaultTextBoxColumn.
''' </summary>
Friend Class DataGridComboBoxColumnWithDefault
    Inherits DataGridComboBoxColumn

    ''' <summary>
    ''' Declared apart from the event of DataGridHasDefaultTextBoxColumn, so the owner subscribes to
    ''' each column type separately.
    ''' </summary>
    Public Event CheckCellIsDefault As DataGridHasDefaultTextBoxColumn.DefaultCellEventHandler

    ''' <summary>
    ''' Column index reported in DataGridDefaultValEventArgs.
    ''' </summary>
    Private col As Integer

    Public Sub New(ByVal column As Integer)
        col = column
    End Sub

    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
        If Me.DataGridTableStyle.DataGrid.Enabled Then
            ' IsDefault starts True here as well, so a column with no subscriber paints grey while
            ' the grid is enabled.
            Dim DefaultValueArgs As New DataGridDefaultValEventArgs(rowNum, col, True)
            RaiseEvent CheckCellIsDefault(Me, DefaultValueArgs)
            If DefaultValueArgs.IsDefault Then
                foreBrush = Brushes.Gray
            Else
                foreBrush = Brushes.Black
            End If
        End If
        MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
    End Sub
End Class

''' <summary>
''' Unit column of the Downcomers table (rows are ctlInternalSection.DowncomerInfo objects). The
''' row's UOM property checks the unit and raises Refresh, so the column only edits.
''' </summary>
Friend Class DataGridComboBoxColumnTPSAR
    Inherits DataGridComboBoxColumn
End Class

''' <summary>
''' Value column of the Downcomers table. The row's setter may refuse or reformat the text, so the
''' cell is repainted from the row after every commit.
''' </summary>
Friend Class DataGridTextBoxColumnTPSAR
    Inherits DataGridTextBoxColumn

    ''' <summary>
    ''' Repaints even when the base commit returns False, so the cell shows what the row holds.
    ''' </summary>
    Protected Overrides Function Commit(ByVal dataSource As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer) As Boolean
        Dim result As Boolean = MyBase.Commit(dataSource, rowNum)
        Invalidate()
        Return result
    End Function
End Class
