<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgPlotComposition
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlChoices = New System.Windows.Forms.FlowLayoutPanel()
        Me.grpPhase = New System.Windows.Forms.GroupBox()
        Me.cmbPhase = New System.Windows.Forms.ComboBox()
        Me.grpBasis = New System.Windows.Forms.GroupBox()
        Me.cmbBasis = New System.Windows.Forms.ComboBox()
        Me.grpComponents = New System.Windows.Forms.GroupBox()
        Me.clbComponents = New System.Windows.Forms.CheckedListBox()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlChoices.SuspendLayout()
        Me.grpPhase.SuspendLayout()
        Me.grpBasis.SuspendLayout()
        Me.grpComponents.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlChoices
        '
        Me.pnlChoices.Controls.Add(Me.grpPhase)
        Me.pnlChoices.Controls.Add(Me.grpBasis)
        Me.pnlChoices.Controls.Add(Me.grpComponents)
        Me.pnlChoices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChoices.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlChoices.Location = New System.Drawing.Point(0, 0)
        Me.pnlChoices.Name = "pnlChoices"
        Me.pnlChoices.Size = New System.Drawing.Size(232, 283)
        Me.pnlChoices.TabIndex = 0
        Me.pnlChoices.WrapContents = False
        '
        'grpPhase
        '
        Me.grpPhase.Controls.Add(Me.cmbPhase)
        Me.grpPhase.Name = "grpPhase"
        Me.grpPhase.Size = New System.Drawing.Size(220, 48)
        Me.grpPhase.TabIndex = 0
        Me.grpPhase.TabStop = False
        Me.grpPhase.Text = "Phase"
        '
        'cmbPhase
        '
        Me.cmbPhase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPhase.Location = New System.Drawing.Point(8, 18)
        Me.cmbPhase.Name = "cmbPhase"
        Me.cmbPhase.Size = New System.Drawing.Size(204, 21)
        Me.cmbPhase.TabIndex = 0
        '
        'grpBasis
        '
        Me.grpBasis.Controls.Add(Me.cmbBasis)
        Me.grpBasis.Name = "grpBasis"
        Me.grpBasis.Size = New System.Drawing.Size(220, 48)
        Me.grpBasis.TabIndex = 1
        Me.grpBasis.TabStop = False
        Me.grpBasis.Text = "Basis"
        '
        'cmbBasis
        '
        Me.cmbBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBasis.Location = New System.Drawing.Point(8, 18)
        Me.cmbBasis.Name = "cmbBasis"
        Me.cmbBasis.Size = New System.Drawing.Size(204, 21)
        Me.cmbBasis.TabIndex = 0
        '
        'grpComponents
        '
        Me.grpComponents.Controls.Add(Me.clbComponents)
        Me.grpComponents.Name = "grpComponents"
        Me.grpComponents.Size = New System.Drawing.Size(220, 170)
        Me.grpComponents.TabIndex = 2
        Me.grpComponents.TabStop = False
        Me.grpComponents.Text = "Components"
        '
        'clbComponents
        '
        Me.clbComponents.CheckOnClick = True
        Me.clbComponents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbComponents.Name = "clbComponents"
        Me.clbComponents.TabIndex = 0
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 283)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(232, 34)
        Me.pnlButtons.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(44, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(89, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(139, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(89, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'dlgPlotComposition
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(232, 317)
        Me.Controls.Add(Me.pnlChoices)
        Me.Controls.Add(Me.pnlButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgPlotComposition"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlChoices.ResumeLayout(False)
        Me.grpPhase.ResumeLayout(False)
        Me.grpBasis.ResumeLayout(False)
        Me.grpComponents.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlChoices As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpPhase As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPhase As System.Windows.Forms.ComboBox
    Friend WithEvents grpBasis As System.Windows.Forms.GroupBox
    Friend WithEvents cmbBasis As System.Windows.Forms.ComboBox
    Friend WithEvents grpComponents As System.Windows.Forms.GroupBox
    Friend WithEvents clbComponents As System.Windows.Forms.CheckedListBox
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
