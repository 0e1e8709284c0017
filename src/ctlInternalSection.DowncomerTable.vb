' Sets up and sizes the downcomer grid of an internals section, and validates the section.
' BuildDCTable binds arrDCList to grdVTrayDown and builds one table style. That style always has
' Description, Side and SideUOM columns, plus Center and Off-Center column pairs chosen by
' nudVTraySpecPasses. It then calls AutoSizeDCTable, which sizes each column to the widest text
' among its header and the clsTDCClr, clsTDCWT, clsTDCWB and clsTDCSH rows. Validate runs
' tabMain_Validated, which collects page messages in ErrorMsg through AppendMsg, shows them, then
' validates sibling sections. CheckStageNumbers reports stage ranges that are reversed, uncovered
' or overlapping.
Option Strict Off
Option Explicit On 

Imports System.Math
Imports System.Drawing.Drawing2D

Partial Friend Class ctlInternalSection
    Inherits BatchSep.ATNodeControl

    Private Sub BuildDCTable()
        ' Static keeps its value between calls on this control instance. The first call has no
        ' style to remove; later calls drop the old style so the new one becomes TableStyles(0),
        ' the index AutoSizeDCTable reads.
        Static isBuilt As Boolean

        If isBuilt Then grdVTrayDown.TableStyles.RemoveAt(0)
        ' Runs before the DataSource assignment so the grid binds arrDCList as this call leaves
        ' it.
        BuildDCArrayList()

        grdVTrayDown.DataSource = arrDCList
        Dim tsDCTable As New DataGridTableStyle
        ' A DataGrid bound to an ArrayList applies a table style only when MappingName is the
        ' list's type name, "ArrayList".
        tsDCTable.MappingName = "ArrayList"
        tsDCTable.AllowSorting = False
        tsDCTable.PreferredRowHeight = 23

        Dim tcDC As New DataGridTextBoxColumn
        tcDC.HeaderText = ""
        ' Column MappingNames must match the property names of the list's items, or the column
        ' shows nothing.
        tcDC.MappingName = "Description"
        tcDC.ReadOnly = True
        tsDCTable.GridColumnStyles.Add(tcDC)

        Dim tcSide As New DataGridTextBoxColumnTPSAR
        tcSide.HeaderText = "Side"
        tcSide.MappingName = "Side"
        tcSide.ReadOnly = False
        tsDCTable.GridColumnStyles.Add(tcSide)

        Dim cmbSideUOM As New DataGridComboBoxColumnTPSAR
        cmbSideUOM.HeaderText = ""
        cmbSideUOM.MappingName = "SideUOM"
        cmbSideUOM.ReadOnly = False
        With cmbSideUOM.ColumnComboBox
            .DropDownStyle = ComboBoxStyle.DropDownList
            ' All three unit combos are filled from the same clsTDCClr.UOMRange list, and
            ' DropDownList stops free typing.
            .Items.AddRange(clsTDCClr.UOMRange)
        End With
        tsDCTable.GridColumnStyles.Add(cmbSideUOM)

        ' Column layout by passes: 1 gives indices 0-2 only; 2 adds Center at 3 and 4; 3 adds
        ' Off-Center at 3 and 4; 4 puts Center at 3 and 4 and Off-Center at 5 and 6.
        ' AutoSizeDCTable hardcodes these indices, so both conditions must change together.
        If nudVTraySpecPasses.Value = 2 Or nudVTraySpecPasses.Value = 4 Then
            Dim tcCenter As New DataGridTextBoxColumnTPSAR
            tcCenter.HeaderText = "Center"
            tcCenter.MappingName = "Center"
            tcCenter.ReadOnly = False
            tsDCTable.GridColumnStyles.Add(tcCenter)

            Dim cmbCenterUOM As New DataGridComboBoxColumnTPSAR
            cmbCenterUOM.HeaderText = ""
            cmbCenterUOM.MappingName = "CenterUOM"
            cmbCenterUOM.ReadOnly = False
            With cmbCenterUOM.ColumnComboBox
                .DropDownStyle = ComboBoxStyle.DropDownList
                .Items.AddRange(clsTDCClr.UOMRange)
            End With
            tsDCTable.GridColumnStyles.Add(cmbCenterUOM)
        End If

        If nudVTraySpecPasses.Value = 3 Or nudVTraySpecPasses.Value = 4 Then
            Dim tcOffCenter As New DataGridTextBoxColumnTPSAR
            tcOffCenter.HeaderText = "Off-Center"
            tcOffCenter.MappingName = "OffCenter"
            tcOffCenter.ReadOnly = False
            tsDCTable.GridColumnStyles.Add(tcOffCenter)

            Dim cmbOffCenterUOM As New DataGridComboBoxColumnTPSAR
            cmbOffCenterUOM.HeaderText = ""
            cmbOffCenterUOM.MappingName = "OffCenterUOM"
            cmbOffCenterUOM.ReadOnly = False
            With cmbOffCenterUOM.ColumnComboBox
                .DropDownStyle = ComboBoxStyle.DropDownList
                .Items.AddRange(clsTDCClr.UOMRange)
            End With
            tsDCTable.GridColumnStyles.Add(cmbOffCenterUOM)
        End If

        ' The style is added only after every column is configured, and it then replaces any
        ' earlier style in slot 0.
        grdVTrayDown.TableStyles.Add(tsDCTable)

        ' Sizing must follow the Add, because it indexes TableStyles(0).GridColumnStyles by
        ' position.
        AutoSizeDCTable()

        isBuilt = True
    End Sub

    ''' <summary>
    ''' Each column's width becomes the largest MeasureTextWidth over the column's header and the
    ''' same property of the four row objects. A width is written only when it differs from the
    ''' current one.
    ''' </summary>
    Private Sub AutoSizeDCTable()

        'Width of description column
        Dim MeasuredTextWidth As Integer = 0

        ' The Description and UOM columns have empty headers, so their maximum starts from 0
        ' rather than a header width.
        If MeasuredTextWidth < MeasureTextWidth(clsTDCClr.Description, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCClr.Description, grdVTrayDown)
        End If
        If MeasuredTextWidth < MeasureTextWidth(clsTDCWT.Description, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCWT.Description, grdVTrayDown)
        End If
        If MeasuredTextWidth < MeasureTextWidth(clsTDCWB.Description, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCWB.Description, grdVTrayDown)
        End If
        If MeasuredTextWidth < MeasureTextWidth(clsTDCSH.Description, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCSH.Description, grdVTrayDown)
        End If

        If grdVTrayDown.TableStyles(0).GridColumnStyles(0).Width <> MeasuredTextWidth Then _
        grdVTrayDown.TableStyles(0).GridColumnStyles(0).Width = MeasuredTextWidth

        ' Data columns start from the header width so the header is never cut off; if "Side"
        ' measures 40 and every value less, the width stays 40.
        MeasuredTextWidth = MeasureTextWidth("Side", grdVTrayDown)

        If MeasuredTextWidth < MeasureTextWidth(clsTDCClr.Side, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCClr.Side, grdVTrayDown)
        End If
        If MeasuredTextWidth < MeasureTextWidth(clsTDCWT.Side, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCWT.Side, grdVTrayDown)
        End If
        If MeasuredTextWidth < MeasureTextWidth(clsTDCWB.Side, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCWB.Side, grdVTrayDown)
        End If
        If MeasuredTextWidth < MeasureTextWidth(clsTDCSH.Side, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCSH.Side, grdVTrayDown)
        End If

        If grdVTrayDown.TableStyles(0).GridColumnStyles(1).Width <> MeasuredTextWidth Then _
        grdVTrayDown.TableStyles(0).GridColumnStyles(1).Width = MeasuredTextWidth

        ' Reset to 0 because the SideUOM header is empty and must not inherit the Side column's
        ' width.
        MeasuredTextWidth = 0

        If MeasuredTextWidth < MeasureTextWidth(clsTDCClr.SideUOM, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCClr.SideUOM, grdVTrayDown)
        End If
        If MeasuredTextWidth < MeasureTextWidth(clsTDCWT.SideUOM, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCWT.SideUOM, grdVTrayDown)
        End If
        If MeasuredTextWidth < MeasureTextWidth(clsTDCWB.SideUOM, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCWB.SideUOM, grdVTrayDown)
        End If
        If MeasuredTextWidth < MeasureTextWidth(clsTDCSH.SideUOM, grdVTrayDown) Then
            MeasuredTextWidth = MeasureTextWidth(clsTDCSH.SideUOM, grdVTrayDown)
        End If

        If grdVTrayDown.TableStyles(0).GridColumnStyles(2).Width <> MeasuredTextWidth Then _
        grdVTrayDown.TableStyles(0).GridColumnStyles(2).Width = MeasuredTextWidth

        ' Center widths are computed only when the Center pair exists, matching the columns
        ' BuildDCTable added.
        If nudVTraySpecPasses.Value = 2 Or nudVTraySpecPasses.Value = 4 Then
            MeasuredTextWidth = MeasureTextWidth("Center", grdVTrayDown)

            If MeasuredTextWidth < MeasureTextWidth(clsTDCClr.Center, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCClr.Center, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCWT.Center, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCWT.Center, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCWB.Center, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCWB.Center, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCSH.Center, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCSH.Center, grdVTrayDown)
            End If

            If grdVTrayDown.TableStyles(0).GridColumnStyles(3).Width <> MeasuredTextWidth Then _
            grdVTrayDown.TableStyles(0).GridColumnStyles(3).Width = MeasuredTextWidth

            MeasuredTextWidth = 0

            If MeasuredTextWidth < MeasureTextWidth(clsTDCClr.CenterUOM, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCClr.CenterUOM, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCWT.CenterUOM, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCWT.CenterUOM, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCWB.CenterUOM, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCWB.CenterUOM, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCSH.CenterUOM, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCSH.CenterUOM, grdVTrayDown)
            End If

            If grdVTrayDown.TableStyles(0).GridColumnStyles(4).Width <> MeasuredTextWidth Then _
            grdVTrayDown.TableStyles(0).GridColumnStyles(4).Width = MeasuredTextWidth
        End If

        If nudVTraySpecPasses.Value = 3 Or nudVTraySpecPasses.Value = 4 Then
            MeasuredTextWidth = MeasureTextWidth("Off-Center", grdVTrayDown)

            If MeasuredTextWidth < MeasureTextWidth(clsTDCClr.OffCenter, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCClr.OffCenter, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCWT.OffCenter, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCWT.OffCenter, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCWB.OffCenter, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCWB.OffCenter, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCSH.OffCenter, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCSH.OffCenter, grdVTrayDown)
            End If

            ' With 3 passes there is no Center pair, so Off-Center sits at index 3; with 4 passes
            ' it follows Center at index 5.
            If nudVTraySpecPasses.Value = 3 Then
                If grdVTrayDown.TableStyles(0).GridColumnStyles(3).Width <> MeasuredTextWidth Then _
                grdVTrayDown.TableStyles(0).GridColumnStyles(3).Width = MeasuredTextWidth
            Else
                If grdVTrayDown.TableStyles(0).GridColumnStyles(5).Width <> MeasuredTextWidth Then _
                grdVTrayDown.TableStyles(0).GridColumnStyles(5).Width = MeasuredTextWidth
            End If

            MeasuredTextWidth = 0

            If MeasuredTextWidth < MeasureTextWidth(clsTDCClr.OffCenterUOM, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCClr.OffCenterUOM, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCWT.OffCenterUOM, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCWT.OffCenterUOM, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCWB.OffCenterUOM, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCWB.OffCenterUOM, grdVTrayDown)
            End If
            If MeasuredTextWidth < MeasureTextWidth(clsTDCSH.OffCenterUOM, grdVTrayDown) Then
                MeasuredTextWidth = MeasureTextWidth(clsTDCSH.OffCenterUOM, grdVTrayDown)
            End If

            ' The Off-Center unit column follows the same shift: index 4 for 3 passes, index 6 for
            ' 4 passes.
            If nudVTraySpecPasses.Value = 3 Then
                If grdVTrayDown.TableStyles(0).GridColumnStyles(4).Width <> MeasuredTextWidth Then _
                grdVTrayDown.TableStyles(0).GridColumnStyles(4).Width = MeasuredTextWidth
            Else
                If grdVTrayDown.TableStyles(0).GridColumnStyles(6).Width <> MeasuredTextWidth Then _
                grdVTrayDown.TableStyles(0).GridColumnStyles(6).Width = MeasuredTextWidth
            End If
        End If
    End Sub

    ''' <summary>
    ''' Measures value with two extra "W" characters appended as padding, using the font and a
    ''' Graphics object of root's parent, reached by late binding. Convert.ToInt32 rounds the float
    ''' width to the nearest integer. Using disposes the Graphics before return.
    ''' </summary>
    Private Function MeasureTextWidth(ByVal value As String, ByVal root As Object) As Integer
        Dim f As Font = root.Parent.font
        Using g As Graphics = root.Parent.CreateGraphics()

            Return Convert.ToInt32(g.MeasureString(value & "WW", f).Width)
        End Using
    End Function

    ''' <summary>
    ''' Calls the tab handler directly with empty EventArgs so the full page validation runs, then
    ''' the base Validate. It returns Valid as those calls leave it.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        Dim e As New System.EventArgs
        tabMain_Validated(tabMain, e)
        MyBase.Validate()

        Return Valid
    End Function

    ''' <summary>
    ''' Returns up to three problem texts joined by " | ", or "" when there are none; each text is
    ''' also passed to AppendMsg as it is found.
    ''' </summary>
    Private Function CheckStageNumbers() As String

        Dim sMessage As String = ""
        Dim sMissingMsg As String = ""
        Dim sOverlapMsg As String = ""

        Dim arrMissing As New ArrayList
        Dim slOverlaps As New SortedList

        ' Route & ".StartStage" resolves this section's own range; sibling ranges are resolved
        ' below from the same Route.
        If ControlContext.Resolve(Route & ".StartStage").Value > ControlContext.Resolve(Route & ".EndStage").Value Then
            sMessage = sMessage & "The start stage in section " & Index.ToString & " is greater than the end stage"
            AppendMsg(sMessage)
        End If

        ' Only stages 2 to Nstage-1 must be covered by some section; the first and last stages are
        ' never reported. Each sibling route is Route cut after its last "(" plus the item and
        ' ")", so a route ending "(2)" with item 5 becomes "...(5).StartStage".
        For stage As Integer = 2 To ControlContext.Nstage.value - 1
            Dim isIncluded As Boolean = False
            For Each item As Object In ControlContext.Resolve("InternalsSec").Value
                If stage >= ControlContext.resolve(Route.Substring(0, Route.LastIndexOf("(") + 1) & item & ").StartStage").Value And stage <= ControlContext.resolve(Route.Substring(0, Route.LastIndexOf("(") + 1) & item & ").EndStage").Value Then
                    isIncluded = True
                    Exit For
                End If
            Next
            If isIncluded = False Then
                arrMissing.Add(stage)
            End If
        Next

        ' One missing stage 4 gives "Stage 4 has not been included"; stages 3 and 7 give "Stages
        ' 3, 7 have not been included".
        If arrMissing.Count > 0 Then
            sMissingMsg = "Stage"
            If arrMissing.Count > 1 Then sMissingMsg = sMissingMsg & "s"
            sMissingMsg = sMissingMsg & " "
            For i As Integer = 0 To arrMissing.Count - 1
                sMissingMsg = sMissingMsg & arrMissing(i)
                If Not i = arrMissing.Count - 1 Then
                    sMissingMsg = sMissingMsg & ", "
                End If
            Next
            If arrMissing.Count = 1 Then
                sMissingMsg = sMissingMsg & " has"
            Else
                sMissingMsg = sMissingMsg & " have"
            End If
            sMissingMsg = sMissingMsg & " not been included"
            AppendMsg(sMissingMsg)
        End If

        ' For each other section, collects the stages of this section's range that also fall
        ' inside that section's range. A reversed own range makes the inner loop run zero times.
        For Each item As Object In ControlContext.Resolve("InternalsSec").Value
            Dim arrStages As New ArrayList
            If item <> Index Then
                ' The loop variable is Object because the resolved bounds are late-bound values.
                For stage As Object = ControlContext.Resolve(Route & ".StartStage").Value To ControlContext.Resolve(Route & ".EndStage").Value
                    If stage >= ControlContext.resolve(Route.Substring(0, Route.LastIndexOf("(") + 1) & item & ").StartStage").Value And stage <= ControlContext.resolve(Route.Substring(0, Route.LastIndexOf("(") + 1) & item & ").EndStage").Value Then
                        arrStages.Add(stage)
                    End If
                Next
            End If
            If arrStages.Count > 0 Then
                ' SortedList orders the report by section key, and Add throws if InternalsSec
                ' yields the same item twice.
                slOverlaps.Add(item, arrStages)
            End If
        Next

        ' Overlap text, traced: section 2 with stages 4 and 5, then section 3 with stage 6, gives
        ' "Section 1 overlaps with: section 2 stages 4, 5: section 3 stage 6".
        If slOverlaps.Count > 0 Then
            sOverlapMsg = "Section " & Index.ToString & " overlaps with:"
            For i As Integer = 0 To slOverlaps.GetKeyList.Count - 1
                Dim arrOverlap As ArrayList = slOverlaps.Item(slOverlaps.GetKey(i))
                sOverlapMsg = sOverlapMsg & " section " & slOverlaps.GetKey(i) & " stage"
                If arrOverlap.Count > 1 Then sOverlapMsg = sOverlapMsg & "s"
                sOverlapMsg = sOverlapMsg & " "
                For j As Integer = 0 To arrOverlap.Count - 1
                    sOverlapMsg = sOverlapMsg & arrOverlap(j)
                    If Not j = arrOverlap.Count - 1 Then
                        sOverlapMsg = sOverlapMsg & ", "
                    ElseIf Not i = slOverlaps.GetKeyList.Count - 1 Then
                        sOverlapMsg = sOverlapMsg & ":"
                    End If
                Next
            Next
            AppendMsg(sOverlapMsg)
        End If

        ' Parts are joined in a fixed order: reversed range, missing stages, then overlaps.
        If Not sMissingMsg.Equals("") Then
            If Not sMessage.Equals("") Then sMessage = sMessage & " | "
            sMessage = sMessage & sMissingMsg
        End If
        If Not sOverlapMsg.Equals("") Then
            If Not sMessage.Equals("") Then sMessage = sMessage & " | "
            sMessage = sMessage & sOverlapMsg
        End If

        Return sMessage

    End Function

    ''' <summary>
    ''' The holdup and stage flags are recomputed on every call, even during initialisation:
    ''' isCalculatedHoldups is true unless PressureHoldUps is "Fixed", and is2Stages is true when
    ''' NStage is 2 or less. The page checks run only outside initialisation and when no run is
    ''' already in progress.
    ''' </summary>
    Private Sub tabMain_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.Validated

        ' Per-instance flag that stays set while this handler runs. A sibling's Validate that
        ' loops back to this control returns at once, so the chain of sibling calls ends.
        Static is_Validating As Boolean

        Dim SH As String = ControlContext.Resolve("PressureHoldUps").Value
        isCalculatedHoldups = Not (SH.Equals("Fixed"))

        is2Stages = ControlContext.Resolve("NStage").Value <= 2

        If Not isInitialising Then
            If Not is_Validating Then
                is_Validating = True
                ' Cleared first so the page handlers and notes below rebuild ErrorMsg from scratch
                ' through AppendMsg.
                ErrorMsg = ""

                tpgMain_Validated(tpgMain, e)
                tpgDesign_Validated(tpgDesign, e)
                tpgLayout_Validated(tpgLayout, e)
                tpgDowncomers_Validated(tpgDowncomers, e)
                tpgStichlmair_Validated(tpgStichlmair, e)
                If Not isCalculatedHoldups Then AppendMsg("Fixed holdup specified, internals ignored")
                If is2Stages Then AppendMsg("2 stages secified, internals ignored")
                ' Shown only after every page and note has appended its message.
                BSTop.ShowHelp(ErrorMsg)

                ' Each sibling node whose text is not this Index gets its late-bound Tag.Validate
                ' call. Sibling messages therefore stay in step when this section's stage range
                ' changes their coverage or overlaps.
                For Each t1 As System.Windows.Forms.TreeNode In TreeNode.Parent.Nodes
                    If t1.Text <> Index Then t1.Tag.Validate()
                Next
                ' Cleared so the next validation of this control runs in full.
                is_Validating = False
            End If
        End If
    End Sub
End Class
