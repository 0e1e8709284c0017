Imports AspenCustomModelerLibrary

' Issue 11: attaching the control to a block, run mode, host events, component list, tree and help.
Public Class AttachTests

    <Fact>
    Public Sub StandaloneAttachBuildsTheTreeAndShowsConfiguration()
        Using s As New Session()
            Assert.Empty(s.Messages)
            Assert.NotNull(s.Node("Species"))
            Assert.Null(s.Node("Solver Options"))
            Dim page = s.Open("Configuration")
            Assert.True(page.Visible)
        End Using
    End Sub

End Class
