<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmABSDlg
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
        Me.components = New System.ComponentModel.Container()
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ttToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImlImages1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProviderABSDlg = New System.Windows.Forms.HelpProvider()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'infoProvider
        '
        Me.infoProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.infoProvider.ContainerControl = Me
        '
        'ImlImages1
        '
        Me.ImlImages1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImlImages1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImlImages1.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmABSDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(601, 398)
        Me.Name = "frmABSDlg"
        Me.Text = "frmTemplate"
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents infoProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ttToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ImlImages1 As System.Windows.Forms.ImageList
    Friend WithEvents HelpProviderABSDlg As System.Windows.Forms.HelpProvider

End Class
