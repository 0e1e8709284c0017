<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlReporting
    Inherits ctlABSForm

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlReporting))
        Me.TabReporting = New System.Windows.Forms.TabControl
        Me.tpgContents = New System.Windows.Forms.TabPage
        Me.chkCalcProps = New System.Windows.Forms.CheckBox
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabReporting.SuspendLayout()
        Me.tpgContents.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'TabReporting
        '
        Me.TabReporting.Controls.Add(Me.tpgContents)
        Me.TabReporting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabReporting.Location = New System.Drawing.Point(0, 0)
        Me.TabReporting.Name = "TabReporting"
        Me.TabReporting.SelectedIndex = 0
        Me.TabReporting.Size = New System.Drawing.Size(566, 441)
        Me.TabReporting.TabIndex = 0
        '
        'tpgContents
        '
        Me.tpgContents.Controls.Add(Me.chkCalcProps)
        Me.tpgContents.Location = New System.Drawing.Point(4, 22)
        Me.tpgContents.Name = "tpgContents"
        Me.tpgContents.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgContents.Size = New System.Drawing.Size(558, 415)
        Me.tpgContents.TabIndex = 0
        Me.tpgContents.Text = "Contents"
        Me.tpgContents.UseVisualStyleBackColor = True
        '
        'chkCalcProps
        '
        Me.chkCalcProps.AutoSize = True
        Me.chkCalcProps.Location = New System.Drawing.Point(9, 12)
        Me.chkCalcProps.Name = "chkCalcProps"
        Me.chkCalcProps.Size = New System.Drawing.Size(200, 17)
        Me.chkCalcProps.TabIndex = 0
        Me.chkCalcProps.Tag = "CalcProps"
        Me.chkCalcProps.Text = "Calculate transport properties"
        Me.chkCalcProps.UseVisualStyleBackColor = True
        '
        'ctlReporting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabReporting)
        Me.Name = "ctlReporting"
        Me.Size = New System.Drawing.Size(566, 441)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabReporting.ResumeLayout(False)
        Me.tpgContents.ResumeLayout(False)
        Me.tpgContents.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabReporting As System.Windows.Forms.TabControl
    Friend WithEvents tpgContents As System.Windows.Forms.TabPage
    Friend WithEvents chkCalcProps As System.Windows.Forms.CheckBox

End Class
