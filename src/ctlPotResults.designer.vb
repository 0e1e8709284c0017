Partial Class ctlPotResults
    Inherits ctlABSForm

    Friend WithEvents grdJacketCool As ResultsGrid
    Friend WithEvents grdCoilsHeat As ResultsGrid
    Friend WithEvents grdCoilsCool As ResultsGrid
    Friend WithEvents grdExtHXHeat As ResultsGrid
    Friend WithEvents grdExtHXCool As ResultsGrid
End Class
