Partial Class ctlNodeManager
	Inherits BatchSep.ctlABSForm

	'UserControl overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)

	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlNodeManager))
		Me.tabNodeManager = New System.Windows.Forms.TabControl()
		Me.tpgNodes = New System.Windows.Forms.TabPage()
		Me.pnlDataGrid = New System.Windows.Forms.Panel()
		Me.grdNodes = New System.Windows.Forms.DataGrid()
		Me.pnlButtons = New System.Windows.Forms.Panel()
		Me.btnDelete = New System.Windows.Forms.Button()
		Me.btnRename = New System.Windows.Forms.Button()
		Me.btnEdit = New System.Windows.Forms.Button()
		Me.btnNew = New System.Windows.Forms.Button()
		Me.imlBtnImages = New System.Windows.Forms.ImageList(Me.components)
		Me.HelpProviderNodeManager = New System.Windows.Forms.HelpProvider()
		CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabNodeManager.SuspendLayout()
		Me.tpgNodes.SuspendLayout()
		Me.pnlDataGrid.SuspendLayout()
		CType(Me.grdNodes, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlButtons.SuspendLayout()
		Me.SuspendLayout()
		'
		'imlImages
		'
		Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlImages.Images.SetKeyName(0, "")
		'
		'tabNodeManager
		'
		Me.tabNodeManager.Controls.Add(Me.tpgNodes)
		Me.tabNodeManager.Dock = System.Windows.Forms.DockStyle.Fill
		Me.HelpProviderNodeManager.SetHelpNavigator(Me.tabNodeManager, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tabNodeManager.ImageList = Me.imlImages
		Me.tabNodeManager.Location = New System.Drawing.Point(0, 0)
		Me.tabNodeManager.Name = "tabNodeManager"
		Me.tabNodeManager.SelectedIndex = 0
		Me.HelpProviderNodeManager.SetShowHelp(Me.tabNodeManager, False)
		Me.tabNodeManager.Size = New System.Drawing.Size(425, 275)
		Me.tabNodeManager.TabIndex = 0
		'
		'tpgNodes
		'
		Me.tpgNodes.Controls.Add(Me.pnlDataGrid)
		Me.tpgNodes.Controls.Add(Me.pnlButtons)
		Me.HelpProviderNodeManager.SetHelpNavigator(Me.tpgNodes, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpgNodes.Location = New System.Drawing.Point(4, 23)
		Me.tpgNodes.Name = "tpgNodes"
		Me.HelpProviderNodeManager.SetShowHelp(Me.tpgNodes, False)
		Me.tpgNodes.Size = New System.Drawing.Size(417, 248)
		Me.tpgNodes.TabIndex = 0
		Me.tpgNodes.Text = "Nodes"
		'
		'pnlDataGrid
		'
		Me.pnlDataGrid.Controls.Add(Me.grdNodes)
		Me.pnlDataGrid.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlDataGrid.Location = New System.Drawing.Point(0, 0)
		Me.pnlDataGrid.Name = "pnlDataGrid"
		Me.pnlDataGrid.Size = New System.Drawing.Size(297, 248)
		Me.pnlDataGrid.TabIndex = 1
		'
		'grdNodes
		'
		Me.grdNodes.AllowSorting = False
		Me.grdNodes.CaptionText = "Node Grid"
		Me.grdNodes.CaptionVisible = False
		Me.grdNodes.DataMember = ""
		Me.grdNodes.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdNodes.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.grdNodes.Location = New System.Drawing.Point(0, 0)
		Me.grdNodes.Name = "grdNodes"
		Me.grdNodes.Size = New System.Drawing.Size(297, 248)
		Me.grdNodes.TabIndex = 0
		'
		'pnlButtons
		'
		Me.pnlButtons.AutoScroll = True
		Me.pnlButtons.Controls.Add(Me.btnDelete)
		Me.pnlButtons.Controls.Add(Me.btnRename)
		Me.pnlButtons.Controls.Add(Me.btnEdit)
		Me.pnlButtons.Controls.Add(Me.btnNew)
		Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Right
		Me.pnlButtons.Location = New System.Drawing.Point(297, 0)
		Me.pnlButtons.Name = "pnlButtons"
		Me.pnlButtons.Size = New System.Drawing.Size(120, 248)
		Me.pnlButtons.TabIndex = 0
		'
		'btnDelete
		'
		Me.btnDelete.Location = New System.Drawing.Point(16, 104)
		Me.btnDelete.Name = "btnDelete"
		Me.btnDelete.Size = New System.Drawing.Size(75, 23)
		Me.btnDelete.TabIndex = 3
		Me.btnDelete.Text = "Delete"
		'
		'btnRename
		'
		Me.btnRename.Location = New System.Drawing.Point(16, 72)
		Me.btnRename.Name = "btnRename"
		Me.btnRename.Size = New System.Drawing.Size(75, 23)
		Me.btnRename.TabIndex = 2
		Me.btnRename.Text = "Rename"
		'
		'btnEdit
		'
		Me.btnEdit.Location = New System.Drawing.Point(16, 40)
		Me.btnEdit.Name = "btnEdit"
		Me.btnEdit.Size = New System.Drawing.Size(75, 23)
		Me.btnEdit.TabIndex = 1
		Me.btnEdit.Text = "Edit"
		'
		'btnNew
		'
		Me.btnNew.Location = New System.Drawing.Point(16, 8)
		Me.btnNew.Name = "btnNew"
		Me.btnNew.Size = New System.Drawing.Size(75, 23)
		Me.btnNew.TabIndex = 0
		Me.btnNew.Text = "New..."
		'
		'imlBtnImages
		'
		Me.imlBtnImages.ImageStream = CType(resources.GetObject("imlBtnImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlBtnImages.TransparentColor = System.Drawing.Color.Transparent
		Me.imlBtnImages.Images.SetKeyName(0, "")
		Me.imlBtnImages.Images.SetKeyName(1, "")
		'
		'ctlNodeManager
		'
		Me.Controls.Add(Me.tabNodeManager)
		Me.Name = "ctlNodeManager"
		CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabNodeManager.ResumeLayout(False)
		Me.tpgNodes.ResumeLayout(False)
		Me.pnlDataGrid.ResumeLayout(False)
		CType(Me.grdNodes, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlButtons.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents HelpProviderNodeManager As System.Windows.Forms.HelpProvider
	Public WithEvents tabNodeManager As System.Windows.Forms.TabControl
	Public WithEvents tpgNodes As System.Windows.Forms.TabPage
	Public WithEvents pnlDataGrid As System.Windows.Forms.Panel
	Public WithEvents pnlButtons As System.Windows.Forms.Panel
	Friend WithEvents btnNew As System.Windows.Forms.Button
	Friend WithEvents btnEdit As System.Windows.Forms.Button
	Friend WithEvents btnRename As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Public WithEvents grdNodes As System.Windows.Forms.DataGrid
	Friend WithEvents imlBtnImages As System.Windows.Forms.ImageList
End Class
