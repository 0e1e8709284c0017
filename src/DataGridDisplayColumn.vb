''' <summary>
''' A read-only DataGridTextBoxColumn that takes part in the grid without letting anything change or
''' appear in its cells. The column is marked ReadOnly, and its Edit override is empty, so no edit
''' control is ever placed. Commit always returns True, so no row is held back by this column. Both
''' Paint overloads are empty, so nothing is drawn in its cells. Abort, minimum height, preferred
''' height and preferred size all defer to the base column.
''' </summary>
Class DataGridDisplayColumn
    Inherits DataGridTextBoxColumn

	Public Sub New()

		MyBase.New()

		' Set this column to be read only
		Me.ReadOnly = True

	End Sub

    Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal readOnly1 As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)

		' Do nothing here effectively prevents editing of cells

	End Sub

	Protected Overrides Sub Abort(ByVal rowNum As Integer)

		MyBase.Abort(rowNum)

	End Sub

	Protected Overrides Function Commit(ByVal dataSource As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer) As Boolean

		Return True

	End Function

	Protected Overrides Function GetMinimumHeight() As Integer

		Return MyBase.GetMinimumHeight()

	End Function

	Protected Overrides Function GetPreferredHeight(ByVal g As System.Drawing.Graphics, ByVal value As Object) As Integer

		Return MyBase.GetPreferredHeight(g, value)

	End Function

	Protected Overrides Function GetPreferredSize(ByVal g As System.Drawing.Graphics, ByVal value As Object) As System.Drawing.Size

		Return MyBase.GetPreferredSize(g, value)

	End Function

	Protected Overloads Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer)

	End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal alignToRight As Boolean)

	End Sub

End Class
