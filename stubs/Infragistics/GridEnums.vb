' Stand-in for the enums of Infragistics.Win.UltraWinGrid that src names (member names as src
' spells them; the numeric values are this stand-in's own).
Namespace Infragistics.Win.UltraWinGrid

    Public Enum Activation
        AllowEdit = 0
        NoEdit
        Disabled
    End Enum

    Public Enum UltraGridAction
        Copy = 1
        Paste
        DeleteRows
        CommitRow
        EnterEditMode
        ExitEditMode
        DropDown
        CloseDropDown
        AboveCell
        BelowCell
        NextCell
        NextCellByTab
        PrevCell
        ' src passes the raw value 44 right after adding a row; this stand-in takes it as a commit.
        UpdateRow = 44
    End Enum

    <Flags>
    Public Enum AllowMultiCellOperation
        ''' <summary>
        ''' The library's enum also has Cut, Delete and Redo flags, which this stub leaves out.
        ''' </summary>
        None = 0
        Copy = 1
        CopyWithHeaders = 2
        Paste = 16
        Undo = 32
    End Enum

    Public Enum AutoFitStyle
        None = 0
        ResizeAllColumns
        ExtendLastColumn
    End Enum

    Public Enum AllowAddNew
        [Default] = 0
        Yes
        TemplateOnBottom
        TemplateOnTop
        FixedAddRowOnTop
        FixedAddRowOnBottom
    End Enum

    Public Enum ButtonDisplayStyle
        [Default] = 0
        Always
    End Enum

    Public Enum FixedHeaderIndicator
        [Default] = 0
        Button
        None
    End Enum

    Public Enum SummaryType
        Average = 0
        Count
        Sum
    End Enum

    Public Enum CellClickAction
        [Default] = 0
        RowSelect
        CellSelect
        EditAndSelectText
    End Enum

    Public Enum ColumnStyle
        [Default] = 0
        Edit
        Text
        DropDown
        DropDownList
        DropDownValidate
        CheckBox
        SpinButtons
    End Enum

    Public Enum MultiCellOperation
        Copy = 0
        Paste
    End Enum

    Public Enum ErrorType
        Generic = 0
        Data
        MultiCellOperation
    End Enum

    Public Enum RowSelectorHeaderStyle
        [Default] = 0
        ColumnChooserButton
    End Enum

    Public Enum UpdateMode
        OnRowChange = 0
        OnCellChange
        OnCellChangeOrLostFocus
    End Enum

    Public Enum ViewStyleBand
        Vertical = 0
        OutlookGroupBy
    End Enum

    Public Enum HeaderClickAction
        [Default] = 0
        [Select]
        SortMulti
    End Enum

    Public Enum AllowColMoving
        [Default] = 0
        NotAllowed
    End Enum

    Public Enum ScrollStyle
        [Default] = 0
        Immediate
    End Enum

    Public Enum ScrollBounds
        [Default] = 0
        ScrollToFill
    End Enum

    Public Enum AllowRowSummaries
        [Default] = 0
        [True]
    End Enum

    Public Enum TipStyle
        [Default] = 0
        Hide
    End Enum

End Namespace
