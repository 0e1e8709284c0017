Imports Infragistics.Win.UltraWinGrid

Partial Friend Class ctlReactionModel
    Inherits BatchSep.ATNodeControl

    ''' <summary>
    ''' Column 0 of the grid ("Component") becomes a drop-down of the block's components, so a
    ''' component is picked rather than typed.
    ''' </summary>
    Private Sub SetCompList(ByVal grd As UltraGrid)
        Dim compList As Infragistics.Win.ValueList
        Dim listName As String = grd.Name & "Comps"

        If Not grd.DisplayLayout.ValueLists.Exists(listName) Then
            compList = grd.DisplayLayout.ValueLists.Add(listName)
        Else
            compList = grd.DisplayLayout.ValueLists(listName)
        End If
        ' Cleared first so a reload does not list the components twice.
        compList.ValueListItems.Clear()
        For Each component As String In ControlContext.ComponentList.Components
            compList.ValueListItems.Add(component, component)
        Next

        With grd.DisplayLayout.Bands(0).Columns(0)
            .ValueList = compList
            .Style = ColumnStyle.DropDownList
        End With
    End Sub

End Class
