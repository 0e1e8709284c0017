' Stand-in for the event argument classes and delegates of Infragistics.Win.UltraWinGrid that src
' handles. Every argument class derives from EventArgs, as several handlers take plain EventArgs.
Namespace Infragistics.Win.UltraWinGrid

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
        Public ReadOnly Property Layout As UltraGridLayout
    End Class

    Public Class InitializeRowEventArgs
        Inherits EventArgs
        Public Sub New(row As UltraGridRow, reInitialize As Boolean)
            Me.Row = row
            Me.ReInitialize = reInitialize
        End Sub
        Public ReadOnly Property Row As UltraGridRow
        Public ReadOnly Property ReInitialize As Boolean
    End Class

    Public Class CellEventArgs
        Inherits EventArgs
        Public Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub
        Public ReadOnly Property Cell As UltraGridCell
    End Class

    Public Class CancelableCellEventArgs
        Inherits System.ComponentModel.CancelEventArgs
        Public Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub
        Public ReadOnly Property Cell As UltraGridCell
    End Class

    Public Class BeforeCellUpdateEventArgs
        Inherits System.ComponentModel.CancelEventArgs
        Public Sub New(cell As UltraGridCell, newValue As Object)
            Me.Cell = cell
            Me.NewValue = newValue
        End Sub
        Public ReadOnly Property Cell As UltraGridCell
        Public ReadOnly Property NewValue As Object
    End Class

    Public Class BeforeRowsDeletedEventArgs
        Inherits System.ComponentModel.CancelEventArgs
        Public Sub New(rows As UltraGridRow(), displayPromptMsg As Boolean)
            Me.Rows = rows
            Me.DisplayPromptMsg = displayPromptMsg
        End Sub
        Public ReadOnly Property Rows As UltraGridRow()
        Public Property DisplayPromptMsg As Boolean
    End Class

    ''' <summary>
    ''' Only the inherited Cancel flag is carried here, while the Infragistics class also gives a
    ''' handler the column chooser dialog about to be shown.
    ''' </summary>
    Public Class BeforeColumnChooserDisplayedEventArgs
        Inherits System.ComponentModel.CancelEventArgs
    End Class

    ''' <summary>
    ''' Only the Cancel flag inherited from CancelEventArgs is carried here, while the Infragistics
    ''' class also tells a handler whether the exit is being forced and whether the edit is being
    ''' cancelled.
    ''' </summary>
    Public Class BeforeExitEditModeEventArgs
        Inherits System.ComponentModel.CancelEventArgs
    End Class

    Public Class AfterSelectChangeEventArgs
        Inherits EventArgs
        Public Sub New(type As Type)
            Me.Type = type
        End Sub
        Public ReadOnly Property Type As Type
    End Class

    Public Class AfterUltraGridPerformActionEventArgs
        Inherits EventArgs
        Public Sub New(action As UltraGridAction)
            UltraGridAction = action
        End Sub
        Public ReadOnly Property UltraGridAction As UltraGridAction
    End Class

    Public Class DoubleClickCellEventArgs
        Inherits EventArgs
        Public Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub
        Public ReadOnly Property Cell As UltraGridCell
    End Class

    ''' <summary>What went wrong in a multi-cell operation (paste), and what to do next.</summary>
    Public Class MultiCellOperationErrorInfo
        Public Enum ErrorAction
            [Stop] = 0
            [Continue]
            SkipCell
        End Enum

        Public Sub New(operation As MultiCellOperation, errorCell As UltraGridCell, ex As Exception)
            Me.Operation = operation
            Me.ErrorCell = errorCell
            Me.Exception = ex
        End Sub

        Public ReadOnly Property Operation As MultiCellOperation
        Public ReadOnly Property ErrorCell As UltraGridCell
        Public ReadOnly Property Exception As Exception
        Public Property Action As ErrorAction = ErrorAction.Stop
    End Class

    Public Class ErrorEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public Sub New(errorType As ErrorType, multiInfo As MultiCellOperationErrorInfo)
            Me.ErrorType = errorType
            Me.MultiCellOperationErrorInfo = multiInfo
        End Sub

        Public ReadOnly Property ErrorType As ErrorType
        Public ReadOnly Property MultiCellOperationErrorInfo As MultiCellOperationErrorInfo
    End Class

    Public Delegate Sub InitializeLayoutEventHandler(sender As Object, e As InitializeLayoutEventArgs)
    Public Delegate Sub InitializeRowEventHandler(sender As Object, e As InitializeRowEventArgs)
    Public Delegate Sub CellEventHandler(sender As Object, e As CellEventArgs)
    Public Delegate Sub CancelableCellEventHandler(sender As Object, e As CancelableCellEventArgs)
    Public Delegate Sub BeforeCellUpdateEventHandler(sender As Object, e As BeforeCellUpdateEventArgs)
    Public Delegate Sub BeforeRowsDeletedEventHandler(sender As Object, e As BeforeRowsDeletedEventArgs)
    Public Delegate Sub BeforeColumnChooserDisplayedEventHandler(sender As Object, e As BeforeColumnChooserDisplayedEventArgs)
    Public Delegate Sub BeforeExitEditModeEventHandler(sender As Object, e As BeforeExitEditModeEventArgs)
    Public Delegate Sub AfterSelectChangeEventHandler(sender As Object, e As AfterSelectChangeEventArgs)
    Public Delegate Sub AfterUltraGridPerformActionEventHandler(sender As Object, e As AfterUltraGridPerformActionEventArgs)
    Public Delegate Sub DoubleClickCellEventHandler(sender As Object, e As DoubleClickCellEventArgs)
    Public Delegate Sub ErrorEventHandler(sender As Object, e As ErrorEventArgs)

End Namespace
