Partial Friend Class ctlPotHT
    Inherits ATNodeControl

    ''' <summary>
    ''' InitializeComponent must run first. Every control field stays Nothing until it does, so any
    ''' setup that reads these controls belongs after the call.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Overrides Dispose to clean up resources.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Component-held resources are released only on an explicit Dispose call (disposing is
        ' True). From a finalizer, those objects may already be finalized and must not be touched.
        If disposing Then
            ' The components container can be Nothing when no component was added to it, so it is
            ' checked before being disposed.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If

        End If
        ' The base class is always given the chance to release its own resources, whichever path
        ' called Dispose.
        MyBase.Dispose(disposing)
    End Sub

End Class
