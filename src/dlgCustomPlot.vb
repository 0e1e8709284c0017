''' <summary>
''' Asks for the name of a new custom plot. The name follows the model's naming rules and must
''' not already be in the manager's custom plot table (its Name column), as node names are
''' checked; a failed rule is shown and the dialog stays open. On OK the name is left in the
''' manager's NewCustomPlotName, which btnNew_Click reads.
''' </summary>
Public Class dlgCustomPlot
    Inherits Form

    Private mParent As ctlPlotManager
    Private mTable As DataTable

    Public Sub New(ByVal Parent As ctlPlotManager, ByVal PlotTable As DataTable)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        mParent = Parent
        mTable = PlotTable
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim newName As String = txtName.Text
        Try
            Utilities.ValidNameP(newName)
            Utilities.NameUniqueP(newName, "", mTable)
            mParent.NewCustomPlotName = newName
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch bsEx As BatchSepBadACMName
            rtbMessage.Text = bsEx.Message
        Catch bsUNx As BatchSepNonUniqueName
            rtbMessage.Text = bsUNx.Message
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
