''' <summary>
''' Matches the scrollbar Scroll event signature, so existing handlers fit.
''' </summary>
Public Delegate Sub GridHScrolled(ByVal sender As Object, ByVal se As System.Windows.Forms.ScrollEventArgs)

Friend Delegate Sub RunEventsHandler(ByVal EventName As String) ' Delegates

''' <summary>
''' Indexes into ctlBatchSep.imlTreeIcons (its SetKeyName order): folder nodes and the results
''' nodes' state icons.
''' </summary>
Public Enum enumIcons
    FolderClosed = 6
    FolderOpen = 7
    FormNoResultsPresent = 8
    FormResultsOK = 9
    FormInputChanged = 10
End Enum

''' <summary>
''' Rows of a results grid that hold column headers.
''' </summary>
Public Enum ColumnHeaders
    Top = 0
End Enum
