<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditStoic
    Inherits BatchSep.frmABSDlg

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditStoic))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtRxnName = New System.Windows.Forms.TextBox()
        Me.chkReversible = New System.Windows.Forms.CheckBox()
        Me.lblStoichiometry = New System.Windows.Forms.Label()
        Me.txtStoichiometry = New System.Windows.Forms.TextBox()
        Me.lblRxnName = New System.Windows.Forms.Label()
        Me.cmbRxnName = New System.Windows.Forms.ComboBox()
        Me.grpProducts = New System.Windows.Forms.GroupBox()
        Me.grdProducts = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.CMSProducts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopywithheadersProductsTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyProductsTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteProductsTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdRemoveProduct = New System.Windows.Forms.Button()
        Me.grpReac = New System.Windows.Forms.GroupBox()
        Me.grdReactants = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.CMSReactants = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyWithHeadersReactantsTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyReactantsTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteReactantsTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdRemoveReactant = New System.Windows.Forms.Button()
        Me.HelpProviderEditStoic = New System.Windows.Forms.HelpProvider()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProducts.SuspendLayout()
        CType(Me.grdProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMSProducts.SuspendLayout()
        Me.grpReac.SuspendLayout()
        CType(Me.grdReactants, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMSReactants.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(192, 309)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(329, 309)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtRxnName
        '
        Me.txtRxnName.Location = New System.Drawing.Point(120, 25)
        Me.txtRxnName.Name = "txtRxnName"
        Me.txtRxnName.Size = New System.Drawing.Size(121, 20)
        Me.txtRxnName.TabIndex = 0
        '
        'chkReversible
        '
        Me.chkReversible.AutoSize = True
        Me.chkReversible.Location = New System.Drawing.Point(329, 24)
        Me.chkReversible.Name = "chkReversible"
        Me.chkReversible.Size = New System.Drawing.Size(127, 17)
        Me.chkReversible.TabIndex = 2
        Me.chkReversible.Text = "Reaction is reversible"
        Me.chkReversible.UseVisualStyleBackColor = True
        '
        'lblStoichiometry
        '
        Me.lblStoichiometry.AutoSize = True
        Me.lblStoichiometry.Location = New System.Drawing.Point(24, 53)
        Me.lblStoichiometry.Name = "lblStoichiometry"
        Me.lblStoichiometry.Size = New System.Drawing.Size(73, 13)
        Me.lblStoichiometry.TabIndex = 8
        Me.lblStoichiometry.Text = "Stoichiometry:"
        '
        'txtStoichiometry
        '
        Me.txtStoichiometry.Location = New System.Drawing.Point(120, 51)
        Me.txtStoichiometry.Multiline = True
        Me.txtStoichiometry.Name = "txtStoichiometry"
        Me.txtStoichiometry.ReadOnly = True
        Me.txtStoichiometry.Size = New System.Drawing.Size(449, 29)
        Me.txtStoichiometry.TabIndex = 2
        Me.txtStoichiometry.TabStop = False
        '
        'lblRxnName
        '
        Me.lblRxnName.AutoSize = True
        Me.lblRxnName.Location = New System.Drawing.Point(25, 27)
        Me.lblRxnName.Name = "lblRxnName"
        Me.lblRxnName.Size = New System.Drawing.Size(84, 13)
        Me.lblRxnName.TabIndex = 7
        Me.lblRxnName.Text = "Reaction Name:"
        '
        'cmbRxnName
        '
        Me.cmbRxnName.FormattingEnabled = True
        Me.cmbRxnName.Location = New System.Drawing.Point(120, 25)
        Me.cmbRxnName.Name = "cmbRxnName"
        Me.cmbRxnName.Size = New System.Drawing.Size(121, 21)
        Me.cmbRxnName.TabIndex = 1
        Me.cmbRxnName.Tag = "RxnSet"
        '
        'grpProducts
        '
        Me.grpProducts.Controls.Add(Me.grdProducts)
        Me.grpProducts.Controls.Add(Me.cmdRemoveProduct)
        Me.grpProducts.Location = New System.Drawing.Point(329, 100)
        Me.grpProducts.Name = "grpProducts"
        Me.grpProducts.Size = New System.Drawing.Size(240, 190)
        Me.grpProducts.TabIndex = 4
        Me.grpProducts.TabStop = False
        Me.grpProducts.Text = "Products"
        '
        'grdProducts
        '
        Me.grdProducts.ContextMenuStrip = Me.CMSProducts
        Me.grdProducts.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        Me.grdProducts.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance2
        Me.grdProducts.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdProducts.Location = New System.Drawing.Point(6, 20)
        Me.grdProducts.Name = "grdProducts"
        Me.grdProducts.Size = New System.Drawing.Size(227, 135)
        Me.grdProducts.TabIndex = 0
        '
        'CMSProducts
        '
        Me.CMSProducts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopywithheadersProductsTSMI, Me.CopyProductsTSMI, Me.PasteProductsTSMI})
        Me.CMSProducts.Name = "ContextMenuStrip1"
        Me.CMSProducts.Size = New System.Drawing.Size(165, 70)
        '
        'CopywithheadersProductsTSMI
        '
        Me.CopywithheadersProductsTSMI.Enabled = False
        Me.CopywithheadersProductsTSMI.Name = "CopywithheadersProductsTSMI"
        Me.CopywithheadersProductsTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopywithheadersProductsTSMI.Text = "Copy with headers"
        '
        'CopyProductsTSMI
        '
        Me.CopyProductsTSMI.Name = "CopyProductsTSMI"
        Me.CopyProductsTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyProductsTSMI.Text = "Copy"
        '
        'PasteProductsTSMI
        '
        Me.PasteProductsTSMI.Name = "PasteProductsTSMI"
        Me.PasteProductsTSMI.Size = New System.Drawing.Size(164, 22)
        Me.PasteProductsTSMI.Text = "Paste"
        '
        'cmdRemoveProduct
        '
        Me.cmdRemoveProduct.Location = New System.Drawing.Point(98, 159)
        Me.cmdRemoveProduct.Name = "cmdRemoveProduct"
        Me.cmdRemoveProduct.Size = New System.Drawing.Size(81, 25)
        Me.cmdRemoveProduct.TabIndex = 1
        Me.cmdRemoveProduct.Text = "Remove"
        Me.cmdRemoveProduct.UseVisualStyleBackColor = True
        '
        'grpReac
        '
        Me.grpReac.Controls.Add(Me.grdReactants)
        Me.grpReac.Controls.Add(Me.cmdRemoveReactant)
        Me.grpReac.Location = New System.Drawing.Point(27, 100)
        Me.grpReac.Name = "grpReac"
        Me.grpReac.Size = New System.Drawing.Size(240, 190)
        Me.grpReac.TabIndex = 3
        Me.grpReac.TabStop = False
        Me.grpReac.Text = "Reactants"
        '
        'grdReactants
        '
        Me.grdReactants.ContextMenuStrip = Me.CMSReactants
        Me.grdReactants.DisplayLayout.Override.AllowMultiCellOperations = CType((Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy Or Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste), Infragistics.Win.UltraWinGrid.AllowMultiCellOperation)
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        Me.grdReactants.DisplayLayout.Override.RowSelectorHeaderAppearance = Appearance1
        Me.grdReactants.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.grdReactants.Location = New System.Drawing.Point(7, 20)
        Me.grdReactants.Name = "grdReactants"
        Me.grdReactants.Size = New System.Drawing.Size(227, 135)
        Me.grdReactants.TabIndex = 0
        '
        'CMSReactants
        '
        Me.CMSReactants.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyWithHeadersReactantsTSMI, Me.CopyReactantsTSMI, Me.PasteReactantsTSMI})
        Me.CMSReactants.Name = "ContextMenuStrip1"
        Me.CMSReactants.Size = New System.Drawing.Size(165, 70)
        '
        'CopyWithHeadersReactantsTSMI
        '
        Me.CopyWithHeadersReactantsTSMI.Enabled = False
        Me.CopyWithHeadersReactantsTSMI.Name = "CopyWithHeadersReactantsTSMI"
        Me.CopyWithHeadersReactantsTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyWithHeadersReactantsTSMI.Text = "Copy with headers"
        '
        'CopyReactantsTSMI
        '
        Me.CopyReactantsTSMI.Name = "CopyReactantsTSMI"
        Me.CopyReactantsTSMI.Size = New System.Drawing.Size(164, 22)
        Me.CopyReactantsTSMI.Text = "Copy"
        '
        'PasteReactantsTSMI
        '
        Me.PasteReactantsTSMI.Name = "PasteReactantsTSMI"
        Me.PasteReactantsTSMI.Size = New System.Drawing.Size(164, 22)
        Me.PasteReactantsTSMI.Text = "Paste"
        '
        'cmdRemoveReactant
        '
        Me.cmdRemoveReactant.Location = New System.Drawing.Point(81, 161)
        Me.cmdRemoveReactant.Name = "cmdRemoveReactant"
        Me.cmdRemoveReactant.Size = New System.Drawing.Size(91, 23)
        Me.cmdRemoveReactant.TabIndex = 1
        Me.cmdRemoveReactant.Text = "Remove"
        Me.cmdRemoveReactant.UseVisualStyleBackColor = True
        '
        'frmEditStoic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(601, 350)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblRxnName)
        Me.Controls.Add(Me.grpReac)
        Me.Controls.Add(Me.chkReversible)
        Me.Controls.Add(Me.grpProducts)
        Me.Controls.Add(Me.lblStoichiometry)
        Me.Controls.Add(Me.txtStoichiometry)
        Me.Controls.Add(Me.txtRxnName)
        Me.Controls.Add(Me.cmbRxnName)
        Me.HelpProviderEditStoic.SetHelpKeyword(Me, "15")
        Me.HelpProviderEditStoic.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Name = "frmEditStoic"
        Me.HelpProviderEditStoic.SetShowHelp(Me, False)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Stoichiometry"
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProducts.ResumeLayout(False)
        CType(Me.grdProducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMSProducts.ResumeLayout(False)
        Me.grpReac.ResumeLayout(False)
        CType(Me.grdReactants, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMSReactants.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpProducts As System.Windows.Forms.GroupBox
    Friend WithEvents grpReac As System.Windows.Forms.GroupBox
    Friend WithEvents lblRxnName As System.Windows.Forms.Label
    Friend WithEvents cmbRxnName As System.Windows.Forms.ComboBox
    Friend WithEvents txtStoichiometry As System.Windows.Forms.TextBox
    Friend WithEvents lblStoichiometry As System.Windows.Forms.Label
    Friend WithEvents cmdRemoveProduct As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveReactant As System.Windows.Forms.Button
    Friend WithEvents chkReversible As System.Windows.Forms.CheckBox
    Friend WithEvents txtRxnName As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grdReactants As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents grdProducts As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents CMSReactants As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyWithHeadersReactantsTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyReactantsTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteReactantsTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSProducts As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopywithheadersProductsTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyProductsTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteProductsTSMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents HelpProviderEditStoic As System.Windows.Forms.HelpProvider
End Class
