''' <summary>
''' Matches the scrollbar Scroll event signature, so existing handlers fit.
''' </summary>
Public Delegate Sub GridHScrolled(ByVal sender As Object, ByVal se As System.Windows.Forms.ScrollEventArgs)

Friend Delegate Sub RunEventsHandler(ByVal EventName As String) ' Delegates
