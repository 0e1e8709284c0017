' The project's own My.Resources (the project sets MyType Empty, so nothing generates it): the
' strings the pages read through My.Resources.
Namespace My.Resources

    Friend Module Resources

        ''' <summary>
        ''' Title of the pages' message boxes, the product name as the code's own message boxes
        ''' show it (ctlPlotManager's delete prompt).
        ''' </summary>
        Friend ReadOnly Property ProductName() As String
            Get
                Return "Batch Modeler"
            End Get
        End Property

    End Module

End Namespace
