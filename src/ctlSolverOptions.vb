''' <summary>
''' "Solver Options" page, kept only when the block is embedded in a host (the ControlContext
''' setter removes the node when stand-alone; the stand-alone solver settings are
''' ctlABSSolverOptions, node "Solver options"). Nothing in src says which fields it shows, so it
''' shows none: it is the page the tree node opens, with the error image every input page holds.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctlSolverOptions
    Inherits ctlABSForm

    Public Sub New()
        MyBase.New()
        isInitialising = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        isInitialising = False
    End Sub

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlSolverOptions))
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.Images.SetKeyName(0, "")
        '
        'ctlSolverOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "ctlSolverOptions"
        Me.Size = New System.Drawing.Size(566, 441)
        Me.ResumeLayout(False)

    End Sub

End Class
