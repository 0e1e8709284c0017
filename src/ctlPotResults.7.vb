Partial Friend Class ctlPotResults
    Inherits ctlABSForm

    Private Const FirstHeaderColumn As Integer = 0
    Private Const UnitsColumn As Integer = 1
    Private Const TotalColumn As Integer = 2

    ''' <summary>
    ''' Rows of grdHoldup below its header row, for one liquid phase and for two.
    ''' </summary>
    Private Enum HoldupRows
        Level = 1
        TotalCompoundHoldup
        TotalAtomicHoldup
        LiquidVolume
        VaporFlow
        VaporMolarFlow
    End Enum

    Private Enum HoldupRowsLLV
        Level = 1
        Level_L2
        TotalCompoundHoldup
        TotalAtomicHoldup
        LiquidVolume
        LiquidFraction
        VaporFlow
        VaporMolarFlow
    End Enum

    Private Sub RemoveTabPages()
    End Sub

    Private Sub RestoreRemovedTabPages()
    End Sub

    Private Sub UpdateHoldupGrid()
    End Sub

    Private Sub UpdateHldCompositionGrid()
    End Sub

End Class
