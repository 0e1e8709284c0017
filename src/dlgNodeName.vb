''' <summary>
''' Collects a node name: OK with a blank name enlarges the form to its maximum height and shows an
''' error text instead of closing, while a non-blank name returns OK.
''' </summary>
Friend Class dlgNodeName
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtName.Text = "" Then
            Dim strErr As String = "Supplied name cannot be blank"
            Me.Height = Me.MaximumSize.Height
            Me.rtbNodeName.Text = strErr
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        ' Hiding rather than closing keeps the form, and the name typed into txtName, available to
        ' the caller afterwards.
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Hide()
    End Sub

End Class
