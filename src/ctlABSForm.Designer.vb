Partial Class ctlABSForm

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
    Public imlImages As System.Windows.Forms.ImageList
    Friend WithEvents ABDHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents infoProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ttToolTip As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlABSForm))
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ttToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ABDHelpProvider = New System.Windows.Forms.HelpProvider
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'infoProvider
        '
        Me.infoProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.infoProvider.ContainerControl = Me
        Me.infoProvider.Icon = CType(resources.GetObject("infoProvider.Icon"), System.Drawing.Icon)
        '
        'imlImages
        '
        Me.imlImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imlImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'ABDHelpProvider
        '
        Me.ABDHelpProvider.HelpNamespace = "ABS"
        '
        'ctlABSForm
        '
        Me.AutoScroll = True
        Me.ABDHelpProvider.SetHelpKeyword(Me, "")
        Me.ABDHelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Name = "ctlABSForm"
        Me.ABDHelpProvider.SetShowHelp(Me, False)
        Me.Size = New System.Drawing.Size(425, 275)
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
