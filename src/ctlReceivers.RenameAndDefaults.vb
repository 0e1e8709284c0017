' Keeps the side-draw receiver names in ControlContext.SDRec in step with the SideDraws grid, and
' tells the grid which cells still hold their defaults. A rename builds a new name set holding
' both names, copies the old receiver's Stage, Phase, FlowBasis and ProdStream under the new name,
' then drops the old name. A row delete drops its name the same way. Both set ReInit and, when
' hosted, raise ParameterChanged for it. Help requests on the tab control and its pages go to
' callHTMLHelp.
Option Explicit On
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolTip
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTabs
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Excel
Imports Infragistics.Win

Partial Class ctlReceivers
    Inherits ctlABSForm

#Region " Windows Form Designer generated code "

#End Region

   Public Delegate Sub PageValidChangedEventHandler(ByVal sender As TabPage, ByVal state As Boolean)

#Region "Rename Recogniser"
   
    Private Sub ReallyRename(ByVal newName As String, ByVal oldName As String)
        ' The new set is filled from each current name plus newName and then assigned to SDRec.
        Dim mySDRec = ControlContext.SDRec.value, ids As String, NewRec = ControlContext.NewStringSet()

        For Each ids In mySDRec
            NewRec.addvalues(ids)
        Next
        NewRec.addvalues(newName)

        ' The grid is bound to "Dummy" while SDRec changes and is bound back to "SideDraws" at the
        ' end.
        grdSideDraws.SetDataBinding(DataSet, "Dummy")
        ' SDRec is first assigned with both names present, so SDRecv(newName) can be resolved
        ' while SDRecv(oldName) still exists; the old name is removed only after its values are
        ' copied.
        ControlContext.SDRec.value = NewRec

        ' rename the Views lists
        Dim oldId As String = "SDRecv(""" + oldName + """)"
        Dim newId As String = "SDRecv(""" + newName + """)"
        ' Renaming "SD1" to "SD2" copies SDRecv("SD1").Stage into SDRecv("SD2").Stage, and the
        ' three lines below do the same for Phase, FlowBasis and ProdStream.
        ControlContext.resolve(newId).Stage.value = ControlContext.resolve(oldId).Stage.value
        ControlContext.resolve(newId).Phase.value = ControlContext.resolve(oldId).Phase.value
        ControlContext.resolve(newId).FlowBasis.value = ControlContext.resolve(oldId).FlowBasis.value
        ControlContext.resolve(newId).ProdStream.value = ControlContext.resolve(oldId).ProdStream.value
        NewRec.removevalues(oldName)

        ControlContext.SDRec.value = NewRec
        ' ParameterChanged is raised only when ReInit goes from false to true, so repeated edits
        ' send one notice; in stand-alone mode no notice is sent.
        If Not ControlContext.ReInit.value Then
            ControlContext.ReInit.value = True
            If Not IsStandAlone Then ControlContext.RaiseParameterChanged("ReInit")
        End If
        grdSideDraws.SetDataBinding(DataSet, "SideDraws")
    End Sub

    Private Sub ReallyDeleteRow(ByVal row As System.Data.DataRow)
        ' Rows removed while initialising leave SDRec unchanged.
        If Not isInitialising Then
            Dim ids As String
            Dim oldName As String = row.Item("Name")
            Dim mySDRec = ControlContext.SDRec.value
            Dim NewRec = ControlContext.NewStringSet()
            For Each ids In mySDRec
                NewRec.addvalues(ids)
            Next
            NewRec.removevalues(oldName)
            ControlContext.SDRec.value = NewRec
            If Not ControlContext.ReInit.value Then
                ControlContext.ReInit.value = True
                If Not IsStandAlone Then ControlContext.RaiseParameterChanged("ReInit")
            End If
        End If
    End Sub

#End Region

#Region "Views Page, SideDraws"

    ''' <summary>
    ''' Grid callback that flags a SideDraws cell as default when its value equals its default.
    ''' Column meanings depend on Configuration: outside "Pot", columns 1 to 4 are Stage, Phase,
    ''' FlowBasis and ProdStream; for "Pot" there is no Stage, so columns 1 to 3 are Phase,
    ''' FlowBasis and ProdStream.
    ''' </summary>
    Private Sub SetIsDefaultValues(sender As Object, e As DataGridDefaultValEventArgs)
        Dim MyProp As String
        ' Any failure, and column 0 or an out-of-range row or column, leaves e.IsDefault as it
        ' was.
        Try

            If e.Column >= SideDraws.Columns.Count Then
                Exit Sub
            End If

            Dim psd As DataColumn = SideDraws.Columns(e.Column)
            Dim myprop2 As String

            Dim sideframe As Object

            Dim Type As String = ControlContext.Configuration.value


            If e.Row >= SideDraws.Rows.Count Then Exit Sub

            Dim row As DataRow = SideDraws.Rows(e.Row)
            Dim sidename As String = row.Item("Name")

            If Type <> "Pot" Then
                Select Case SideDraws.Columns.IndexOf(psd)
                    Case 0
                        Exit Sub
                    Case 1
                        MyProp = "Stage"
                    Case 2
                        MyProp = "Phase"
                    Case 3
                        MyProp = "FlowBasis"
                    Case 4
                        MyProp = "ProdStream"
                End Select
            Else
                Select Case SideDraws.Columns.IndexOf(psd)
                    Case 0
                        Exit Sub
                    Case 1
                        MyProp = "Phase"
                    Case 2
                        MyProp = "FlowBasis"
                    Case 3
                        MyProp = "ProdStream"
                End Select
            End If

            ' For row "SD1" in the Phase column this resolves SDRecv("SD1").Phase.
            myprop2 = "SDRecv(""" + sidename + """)." + MyProp

            sideframe = ControlContext.resolve(myprop2)

            If MyProp <> "ProdStream" Then

                If sideframe.DefaultValue = sideframe.value Then
                    e.IsDefault = True
                Else
                    e.IsDefault = False
                End If
            Else
                ' ProdStream is compared with the grid column's DefaultValue rather than the
                ' resolved item's own DefaultValue.
                If psd.DefaultValue = sideframe.value Then
                    e.IsDefault = True
                Else
                    e.IsDefault = False
                End If
            End If
        Catch
        End Try
    End Sub

#End Region

#Region "Tab Control Events"
   
    ''' <summary>
    ''' The three help handlers pass the tab control or page to callHTMLHelp with the same
    ''' HelpProviderRecievers.
    ''' </summary>
    Private Sub HH_tabReceivers(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabReceivers.HelpRequested
        callHTMLHelp(ControlContext, tabReceivers, HelpProviderRecievers)
    End Sub
   
    Private Sub HH_tpgDistillate(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgDistillate.HelpRequested
        callHTMLHelp(ControlContext, tpgDistillate, HelpProviderRecievers)
    End Sub
   
    Private Sub HH_tpgSideDraws(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgSideDraws.HelpRequested
        callHTMLHelp(ControlContext, tpgSideDraws, HelpProviderRecievers)
    End Sub

#End Region

 
End Class
