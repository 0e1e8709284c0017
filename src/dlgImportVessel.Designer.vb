<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgImportVessel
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
        Me.lblVesselLibrary = New System.Windows.Forms.Label()
        Me.txtVesselLibrary = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.lblVesselID = New System.Windows.Forms.Label()
        Me.cmbVesselID = New System.Windows.Forms.ComboBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdVesselData = New System.Windows.Forms.DataGridView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.HelpProviderImportVessel = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVesselData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblVesselLibrary
        '
        Me.lblVesselLibrary.AutoSize = True
        Me.lblVesselLibrary.Location = New System.Drawing.Point(5, 13)
        Me.lblVesselLibrary.Name = "lblVesselLibrary"
        Me.lblVesselLibrary.Size = New System.Drawing.Size(74, 13)
        Me.lblVesselLibrary.TabIndex = 0
        Me.lblVesselLibrary.Text = "Vessel library :"
        '
        'txtVesselLibrary
        '
        Me.txtVesselLibrary.Location = New System.Drawing.Point(93, 10)
        Me.txtVesselLibrary.Name = "txtVesselLibrary"
        Me.txtVesselLibrary.Size = New System.Drawing.Size(279, 20)
        Me.txtVesselLibrary.TabIndex = 1
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(378, 10)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(72, 20)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "Browse..."
        '
        'lblVesselID
        '
        Me.lblVesselID.AutoSize = True
        Me.lblVesselID.Location = New System.Drawing.Point(5, 39)
        Me.lblVesselID.Name = "lblVesselID"
        Me.lblVesselID.Size = New System.Drawing.Size(58, 13)
        Me.lblVesselID.TabIndex = 3
        Me.lblVesselID.Text = "Vessel ID :"
        '
        'cmbVesselID
        '
        Me.cmbVesselID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVesselID.Location = New System.Drawing.Point(93, 36)
        Me.cmbVesselID.Name = "cmbVesselID"
        Me.cmbVesselID.Size = New System.Drawing.Size(357, 21)
        Me.cmbVesselID.TabIndex = 4
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(5, 66)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(66, 13)
        Me.lblDescription.TabIndex = 5
        Me.lblDescription.Text = "Description :"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(93, 63)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.Size = New System.Drawing.Size(357, 20)
        Me.txtDescription.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVesselData)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 92)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(446, 281)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Vessel properties"
        '
        'grdVesselData
        '
        Me.grdVesselData.AllowUserToAddRows = False
        Me.grdVesselData.AllowUserToDeleteRows = False
        Me.grdVesselData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdVesselData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdVesselData.Name = "grdVesselData"
        Me.grdVesselData.ReadOnly = True
        Me.grdVesselData.RowHeadersVisible = False
        Me.grdVesselData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdVesselData.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(258, 383)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(89, 23)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(353, 383)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(94, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'dlgImportVessel
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(462, 418)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.cmbVesselID)
        Me.Controls.Add(Me.lblVesselID)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtVesselLibrary)
        Me.Controls.Add(Me.lblVesselLibrary)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgImportVessel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Load vessel from user library"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVesselData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVesselLibrary As System.Windows.Forms.Label
    Friend WithEvents txtVesselLibrary As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblVesselID As System.Windows.Forms.Label
    Friend WithEvents cmbVesselID As System.Windows.Forms.ComboBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdVesselData As System.Windows.Forms.DataGridView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents HelpProviderImportVessel As System.Windows.Forms.HelpProvider

End Class
