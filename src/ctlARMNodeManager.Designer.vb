<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlARMNodeManager
    Inherits ctlNodeManager

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlARMNodeManager))
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.tabNodeManager.SuspendLayout()
        Me.tpgNodes.SuspendLayout()
        Me.pnlDataGrid.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        CType(Me.grdNodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabNodeManager
        '
        Me.tabNodeManager.Size = New System.Drawing.Size(393, 332)
        '
        'tpgNodes
        '
        Me.tpgNodes.Size = New System.Drawing.Size(385, 305)
        '
        'pnlDataGrid
        '
        Me.pnlDataGrid.Size = New System.Drawing.Size(265, 305)
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnImport)
        Me.pnlButtons.Controls.Add(Me.btnExport)
        Me.pnlButtons.Controls.Add(Me.btnCopy)
        Me.pnlButtons.Location = New System.Drawing.Point(265, 0)
        Me.pnlButtons.Size = New System.Drawing.Size(120, 305)
        Me.pnlButtons.Controls.SetChildIndex(Me.btnCopy, 0)
        Me.pnlButtons.Controls.SetChildIndex(Me.btnExport, 0)
        Me.pnlButtons.Controls.SetChildIndex(Me.btnImport, 0)
        '
        'grdNodes
        '
        Me.grdNodes.Size = New System.Drawing.Size(265, 305)
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(17, 137)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(75, 23)
        Me.btnCopy.TabIndex = 4
        Me.btnCopy.Text = "Copy..."
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(16, 169)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(76, 23)
        Me.btnExport.TabIndex = 5
        Me.btnExport.Text = "Export..."
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(16, 202)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 6
        Me.btnImport.Text = "Import..."
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'ctlARMNodeManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "ctlARMNodeManager"
        Me.Size = New System.Drawing.Size(393, 332)
        Me.tabNodeManager.ResumeLayout(False)
        Me.tpgNodes.ResumeLayout(False)
        Me.pnlDataGrid.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        CType(Me.grdNodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button

End Class
