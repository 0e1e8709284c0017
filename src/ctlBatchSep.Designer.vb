Partial Class ctlBatchSep
  Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

  'UserControl overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
          If Not (components Is Nothing) Then
              components.Dispose()
          End If
          mUserControls.Clear()
          mDataSet.Dispose()
      End If
      MyBase.Dispose(disposing)
  End Sub

  Friend WithEvents imlTreeIcons As System.Windows.Forms.ImageList
  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
      components = New System.ComponentModel.Container
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlBatchSep))
      Me.imlTreeIcons = New System.Windows.Forms.ImageList(Me.components)
      Me.pnlLeftSplit1 = New System.Windows.Forms.Panel
      Me.pnlTreeView = New System.Windows.Forms.Panel
      Me.tvwNodeTree = New System.Windows.Forms.TreeView
      Me.cmbRunMode = New System.Windows.Forms.ComboBox
      Me.splTreePanel = New System.Windows.Forms.Splitter
      Me.pnlRightSplit1 = New System.Windows.Forms.Panel
      Me.pnlDataPanel = New System.Windows.Forms.Panel
      Me.splHorizontal = New System.Windows.Forms.Splitter
      Me.rtbHelpText = New System.Windows.Forms.RichTextBox
      Me.ComponentChangeTimer = New System.Windows.Forms.Timer(Me.components)
      Me.pnlLeftSplit1.SuspendLayout()
      Me.pnlTreeView.SuspendLayout()
      Me.pnlRightSplit1.SuspendLayout()
      Me.SuspendLayout()
      '
      'imlTreeIcons
      '
      Me.imlTreeIcons.ImageStream = CType(resources.GetObject("imlTreeIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
      Me.imlTreeIcons.TransparentColor = System.Drawing.Color.Transparent
      Me.imlTreeIcons.Images.SetKeyName(0, "FormInputComplete16.ico")
      Me.imlTreeIcons.Images.SetKeyName(1, "FormIncomplete16.ico")
      Me.imlTreeIcons.Images.SetKeyName(2, "ClosedFolderRequiredInputComplete16.ico")
      Me.imlTreeIcons.Images.SetKeyName(3, "ClosedFolderRequiredInputIncomplete16.ico")
      Me.imlTreeIcons.Images.SetKeyName(4, "OpenFolderRequiredInputComplete16.ico")
      Me.imlTreeIcons.Images.SetKeyName(5, "OpenFolderRequiredInputIncomplete16.ico")
      Me.imlTreeIcons.Images.SetKeyName(6, "FolderClosed16.ico")
      Me.imlTreeIcons.Images.SetKeyName(7, "FolderOpen16.ico")
      Me.imlTreeIcons.Images.SetKeyName(8, "FormNoResultsPresent16.ico")
      Me.imlTreeIcons.Images.SetKeyName(9, "FormResultsOK16.ico")
      Me.imlTreeIcons.Images.SetKeyName(10, "FormInputChanged16.ico")
      '
      'pnlLeftSplit1
      '
      Me.pnlLeftSplit1.Controls.Add(Me.pnlTreeView)
      Me.pnlLeftSplit1.Controls.Add(Me.cmbRunMode)
      Me.pnlLeftSplit1.Dock = System.Windows.Forms.DockStyle.Left
      Me.pnlLeftSplit1.Location = New System.Drawing.Point(0, 0)
      Me.pnlLeftSplit1.Name = "pnlLeftSplit1"
      Me.pnlLeftSplit1.Size = New System.Drawing.Size(173, 328)
      Me.pnlLeftSplit1.TabIndex = 3
      '
      'pnlTreeView
      '
      Me.pnlTreeView.Controls.Add(Me.tvwNodeTree)
      Me.pnlTreeView.Dock = System.Windows.Forms.DockStyle.Fill
      Me.pnlTreeView.Location = New System.Drawing.Point(0, 21)
      Me.pnlTreeView.Name = "pnlTreeView"
      Me.pnlTreeView.Size = New System.Drawing.Size(173, 307)
      Me.pnlTreeView.TabIndex = 3
      '
      'tvwNodeTree
      '
      Me.tvwNodeTree.Dock = System.Windows.Forms.DockStyle.Fill
      Me.tvwNodeTree.ImageIndex = 0
      Me.tvwNodeTree.ImageList = Me.imlTreeIcons
      Me.tvwNodeTree.Location = New System.Drawing.Point(0, 0)
      Me.tvwNodeTree.Name = "tvwNodeTree"
      Me.tvwNodeTree.SelectedImageIndex = 0
      Me.tvwNodeTree.Size = New System.Drawing.Size(173, 307)
      Me.tvwNodeTree.TabIndex = 0
      '
      'cmbRunMode
      '
      Me.cmbRunMode.Dock = System.Windows.Forms.DockStyle.Top
      Me.cmbRunMode.FormattingEnabled = True
      Me.cmbRunMode.Location = New System.Drawing.Point(0, 0)
      Me.cmbRunMode.Name = "cmbRunMode"
      Me.cmbRunMode.Size = New System.Drawing.Size(173, 21)
      Me.cmbRunMode.TabIndex = 2
      Me.cmbRunMode.Tag = "ABSRunMode"
      '
      'splTreePanel
      '
      Me.splTreePanel.Location = New System.Drawing.Point(173, 0)
      Me.splTreePanel.Name = "splTreePanel"
      Me.splTreePanel.Size = New System.Drawing.Size(3, 328)
      Me.splTreePanel.TabIndex = 4
      Me.splTreePanel.TabStop = False
      '
      'pnlRightSplit1
      '
      Me.pnlRightSplit1.Controls.Add(Me.pnlDataPanel)
      Me.pnlRightSplit1.Controls.Add(Me.splHorizontal)
      Me.pnlRightSplit1.Controls.Add(Me.rtbHelpText)
      Me.pnlRightSplit1.Dock = System.Windows.Forms.DockStyle.Fill
      Me.pnlRightSplit1.Location = New System.Drawing.Point(176, 0)
      Me.pnlRightSplit1.Name = "pnlRightSplit1"
      Me.pnlRightSplit1.Size = New System.Drawing.Size(404, 328)
      Me.pnlRightSplit1.TabIndex = 5
      '
      'pnlDataPanel
      '
      Me.pnlDataPanel.Dock = System.Windows.Forms.DockStyle.Fill
      Me.pnlDataPanel.Location = New System.Drawing.Point(0, 0)
      Me.pnlDataPanel.Name = "pnlDataPanel"
      Me.pnlDataPanel.Size = New System.Drawing.Size(404, 275)
      Me.pnlDataPanel.TabIndex = 0
      '
      'splHorizontal
      '
      Me.splHorizontal.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.splHorizontal.Location = New System.Drawing.Point(0, 275)
      Me.splHorizontal.Name = "splHorizontal"
      Me.splHorizontal.Size = New System.Drawing.Size(404, 3)
      Me.splHorizontal.TabIndex = 1
      Me.splHorizontal.TabStop = False
      '
      'rtbHelpText
      '
      Me.rtbHelpText.BackColor = System.Drawing.SystemColors.Control
      Me.rtbHelpText.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.rtbHelpText.Location = New System.Drawing.Point(0, 278)
      Me.rtbHelpText.Name = "rtbHelpText"
      Me.rtbHelpText.ReadOnly = True
      Me.rtbHelpText.Size = New System.Drawing.Size(404, 50)
      Me.rtbHelpText.TabIndex = 1
      Me.rtbHelpText.TabStop = False
      Me.rtbHelpText.Text = ""
      '
      'ComponentChangeTimer
      '
      '
      'ctlBatchSep
      '
      Me.Controls.Add(Me.pnlRightSplit1)
      Me.Controls.Add(Me.splTreePanel)
      Me.Controls.Add(Me.pnlLeftSplit1)
      Me.Name = "ctlBatchSep"
      Me.Size = New System.Drawing.Size(580, 328)
      Me.pnlLeftSplit1.ResumeLayout(False)
      Me.pnlTreeView.ResumeLayout(False)
      Me.pnlRightSplit1.ResumeLayout(False)
      Me.ResumeLayout(False)
  End Sub

#End Region


  Friend WithEvents pnlLeftSplit1 As System.Windows.Forms.Panel
  Friend WithEvents cmbRunMode As System.Windows.Forms.ComboBox
  Friend WithEvents splTreePanel As System.Windows.Forms.Splitter
  Friend WithEvents pnlRightSplit1 As System.Windows.Forms.Panel
  Friend WithEvents pnlDataPanel As System.Windows.Forms.Panel
  Friend WithEvents splHorizontal As System.Windows.Forms.Splitter
  Private WithEvents rtbHelpText As System.Windows.Forms.RichTextBox
  Friend WithEvents pnlTreeView As System.Windows.Forms.Panel
  Friend WithEvents tvwNodeTree As System.Windows.Forms.TreeView
  Friend WithEvents ComponentChangeTimer As System.Windows.Forms.Timer
End Class
