' Stand-in for the SourceGrid2 grid library: the cell look (VisualModels.Common) and the cell
' borders (Border, RectangleBorder). A visual model is shared by reference by every cell given it;
' Clone makes an independent copy.
Namespace SourceGrid2

    ''' <summary>One border line: colour and width in pixels (0 draws nothing).</summary>
    Public Structure Border
        Public Color As Color
        Public Width As Integer

        Public Sub New(ByVal p_Color As Color, ByVal p_Width As Integer)
            Color = p_Color
            Width = p_Width
        End Sub
    End Structure

    ''' <summary>The right and bottom border lines drawn on each cell.</summary>
    Public Structure RectangleBorder
        Public Right As Border
        Public Bottom As Border
    End Structure

End Namespace

Namespace SourceGrid2.VisualModels

    Public Class Common
        Implements ICloneable

        Public BackColor As Color = SystemColors.Window
        Public ForeColor As Color = SystemColors.WindowText
        Public Font As Font
        Public Border As RectangleBorder
        Public FocusBackColor As Color = SystemColors.Highlight
        Public FocusForeColor As Color = SystemColors.HighlightText
        Public FocusBorder As RectangleBorder
        Public SelectionBackColor As Color = SystemColors.Highlight
        Public SelectionForeColor As Color = SystemColors.HighlightText
        Public SelectionBorder As RectangleBorder
        Public TextAlignment As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Public ImageAlignment As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Public AlignTextToImage As Boolean
        Public Image As Image

        Public Sub New()
            Dim line As New SourceGrid2.Border(SystemColors.ControlDark, 1)
            Border.Right = line
            Border.Bottom = line
            FocusBorder = Border
            SelectionBorder = Border
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function

        ''' <summary>The default look of header cells: a grey button face.</summary>
        Friend Shared Function NewHeader() As Common
            Dim vm As New Common
            vm.BackColor = SystemColors.Control
            vm.ForeColor = SystemColors.ControlText
            Return vm
        End Function
    End Class

End Namespace
