''' <summary>
''' A message shown by a page's info provider beside a control, and where its icon sits. Pages keep
''' them in their Info collection keyed by the control's Name.
''' </summary>
Public Class InfoItem

    Public Sub New(ByVal info As String, ByVal pos As ErrorIconAlignment)
        Me.Info = info
        Me.Pos = pos
    End Sub

    Public ReadOnly Property Info As String
    Public ReadOnly Property Pos As ErrorIconAlignment

End Class
