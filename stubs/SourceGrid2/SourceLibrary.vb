' Stand-in for the SourceLibrary helper library that came with the SourceGrid2 grid: only the
' ContentAlignment enum that the results cells and visual models are given. Its values are those of
' System.Drawing.ContentAlignment, so the two convert into each other unchanged.
Namespace SourceLibrary.Drawing

    Public Enum ContentAlignment
        TopLeft = 1
        TopCenter = 2
        TopRight = 4
        MiddleLeft = 16
        MiddleCenter = 32
        MiddleRight = 64
        BottomLeft = 256
        BottomRight = 1024
    End Enum

End Namespace
