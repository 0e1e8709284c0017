<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgExportVessel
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
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.lblVesselID = New System.Windows.Forms.Label()
        Me.txtVesselID = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdVesselData = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtVesselLibrary = New System.Windows.Forms.TextBox()
        Me.lblVesselLibrary = New System.Windows.Forms.Label()
        Me.HelpProviderExportVessel = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVesselData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblVesselID
        '
        Me.lblVesselID.AutoSize = True
        Me.lblVesselID.Location = New System.Drawing.Point(5, 13)
        Me.lblVesselID.Name = "lblVesselID"
        Me.lblVesselID.Size = New System.Drawing.Size(58, 13)
        Me.lblVesselID.TabIndex = 1
        Me.lblVesselID.Text = "Vessel ID :"
        '
        'txtVesselID
        '
        Me.txtVesselID.Location = New System.Drawing.Point(93, 10)
        Me.txtVesselID.Name = "txtVesselID"
        Me.txtVesselID.Size = New System.Drawing.Size(357, 20)
        Me.txtVesselID.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(353, 413)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(94, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(258, 413)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(89, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(93, 36)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(357, 20)
        Me.txtDescription.TabIndex = 6
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(5, 38)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(66, 13)
        Me.lblDescription.TabIndex = 7
        Me.lblDescription.Text = "Description :"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVesselData)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 118)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(446, 255)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Vesssel properties"
        '
        'grdVesselData
        '
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Appearance2.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdVesselData.DisplayLayout.Appearance = Appearance2
        Me.grdVesselData.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdVesselData.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance3.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance3.BorderColor = System.Drawing.SystemColors.Window
        Me.grdVesselData.DisplayLayout.GroupByBox.Appearance = Appearance3
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdVesselData.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance4
        Me.grdVesselData.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance5.BackColor2 = System.Drawing.SystemColors.Control
        Appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance5.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdVesselData.DisplayLayout.GroupByBox.PromptAppearance = Appearance5
        Me.grdVesselData.DisplayLayout.MaxColScrollRegions = 1
        Me.grdVesselData.DisplayLayout.MaxRowScrollRegions = 1
        Appearance6.BackColor = System.Drawing.SystemColors.Window
        Appearance6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdVesselData.DisplayLayout.Override.ActiveCellAppearance = Appearance6
        Appearance7.BackColor = System.Drawing.SystemColors.Highlight
        Appearance7.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdVesselData.DisplayLayout.Override.ActiveRowAppearance = Appearance7
        Me.grdVesselData.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdVesselData.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance8.BackColor = System.Drawing.SystemColors.Window
        Me.grdVesselData.DisplayLayout.Override.CardAreaAppearance = Appearance8
        Appearance9.BorderColor = System.Drawing.Color.Silver
        Appearance9.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdVesselData.DisplayLayout.Override.CellAppearance = Appearance9
        Me.grdVesselData.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdVesselData.DisplayLayout.Override.CellPadding = 0
        Appearance10.BackColor = System.Drawing.SystemColors.Control
        Appearance10.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance10.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance10.BorderColor = System.Drawing.SystemColors.Window
        Me.grdVesselData.DisplayLayout.Override.GroupByRowAppearance = Appearance10
        Appearance11.TextHAlignAsString = "Left"
        Me.grdVesselData.DisplayLayout.Override.HeaderAppearance = Appearance11
        Me.grdVesselData.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdVesselData.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance12.BackColor = System.Drawing.SystemColors.Window
        Appearance12.BorderColor = System.Drawing.Color.Silver
        Me.grdVesselData.DisplayLayout.Override.RowAppearance = Appearance12
        Me.grdVesselData.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdVesselData.DisplayLayout.Override.TemplateAddRowAppearance = Appearance1
        Me.grdVesselData.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdVesselData.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdVesselData.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdVesselData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdVesselData.Location = New System.Drawing.Point(3, 16)
        Me.grdVesselData.Name = "grdVesselData"
        Me.grdVesselData.Size = New System.Drawing.Size(440, 236)
        Me.grdVesselData.TabIndex = 4
        Me.grdVesselData.Text = "UltraGrid1"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(378, 62)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(72, 19)
        Me.btnBrowse.TabIndex = 11
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtVesselLibrary
        '
        Me.txtVesselLibrary.Location = New System.Drawing.Point(93, 61)
        Me.txtVesselLibrary.Name = "txtVesselLibrary"
        Me.txtVesselLibrary.Size = New System.Drawing.Size(279, 20)
        Me.txtVesselLibrary.TabIndex = 10
        '
        'lblVesselLibrary
        '
        Me.lblVesselLibrary.AutoSize = True
        Me.lblVesselLibrary.Location = New System.Drawing.Point(5, 63)
        Me.lblVesselLibrary.Name = "lblVesselLibrary"
        Me.lblVesselLibrary.Size = New System.Drawing.Size(74, 13)
        Me.lblVesselLibrary.TabIndex = 9
        Me.lblVesselLibrary.Text = "Vessel library :"
        '
        'dlgExportVessel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(462, 448)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtVesselLibrary)
        Me.Controls.Add(Me.lblVesselLibrary)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtVesselID)
        Me.Controls.Add(Me.lblVesselID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProviderExportVessel.SetHelpKeyword(Me, "59")
        Me.HelpProviderExportVessel.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgExportVessel"
        Me.HelpProviderExportVessel.SetShowHelp(Me, False)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save vessel to user library"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVesselData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVesselID As System.Windows.Forms.Label
    Friend WithEvents txtVesselID As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdVesselData As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtVesselLibrary As System.Windows.Forms.TextBox
    Friend WithEvents lblVesselLibrary As System.Windows.Forms.Label
    Friend WithEvents HelpProviderExportVessel As System.Windows.Forms.HelpProvider
End Class
