''' <summary>
''' "Multiple Batches Results" page (stand-alone only). Nothing in src says what it shows: no
''' model variable of multiple batches is read by any results code (the inputs NumberOfBatches,
''' MaxNumberOfBatches, EndCondition and the tolerances are on the operating steps manager's Multiple
''' Batches tab). So it shows no fields.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctlMultipleBatchesResults
    Inherits ctlABSForm

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'ctlMultipleBatchesResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "ctlMultipleBatchesResults"
        Me.Size = New System.Drawing.Size(566, 441)
        Me.ResumeLayout(False)

    End Sub

End Class
