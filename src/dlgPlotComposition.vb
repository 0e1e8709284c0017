''' <summary>
''' Chooses what ctlPlotManager plots: the phase, the basis and the components. On OK it sets the
''' manager's Phase, Basis and comps, which its Create*Plot methods read. The flags show only the
''' choices a plot uses: Rates takes components only, Composition takes phase, basis (mole or
''' mass) and components, Holdup takes phase and basis, where volume is also offered.
''' </summary>
Public Class dlgPlotComposition
    Inherits Form

    Private mParent As ctlPlotManager
    Private mShowPhase, mShowBasis, mShowComponents As Boolean

    Public Sub New(ByVal Parent As ctlPlotManager, ByVal ShowPhase As Boolean, ByVal ShowBasis As Boolean, _
                   ByVal ShowComponents As Boolean, ByVal ShowVolume As Boolean, ByVal Title As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        mParent = Parent
        Me.Text = Title
        mShowPhase = ShowPhase
        mShowBasis = ShowBasis
        mShowComponents = ShowComponents
        grpPhase.Visible = ShowPhase
        grpBasis.Visible = ShowBasis
        grpComponents.Visible = ShowComponents
        InitialiseFields(ShowVolume)
    End Sub

    Private Sub InitialiseFields(ByVal ShowVolume As Boolean)
        Dim ControlContext As Object = mParent.ControlContext

        ' Phase names as the plot methods test them; two-liquid settings add the two liquids, as
        ' on the profile results page.
        cmbPhase.Items.Add("Vapor")
        cmbPhase.Items.Add("Liquid")
        Select Case CStr(ControlContext.ValidPhases.Value)
            Case "Vapor-Liquid-Liquid", _
                 "Vapor-Liquid-LiquidCondenser", _
                 "Vapor-Liquid-FreeWater", _
                 "Vapor-Liquid-FreeWaterCondenser"
                cmbPhase.Items.Add("Liquid1")
                cmbPhase.Items.Add("Liquid2")
        End Select
        If mParent.Phase <> "" AndAlso cmbPhase.Items.Contains(mParent.Phase) Then
            cmbPhase.SelectedItem = mParent.Phase
        Else
            cmbPhase.SelectedItem = "Liquid"
        End If

        cmbBasis.Items.Add("Mole")
        cmbBasis.Items.Add("Mass")
        If ShowVolume Then cmbBasis.Items.Add("Volume")
        If mParent.Basis <> "" AndAlso cmbBasis.Items.Contains(mParent.Basis) Then
            cmbBasis.SelectedItem = mParent.Basis
        Else
            cmbBasis.SelectedIndex = 0
        End If

        ' Components chosen last time stay ticked; the first time every component is ticked.
        For Each comp As Object In ControlContext.ComponentList.components
            clbComponents.Items.Add(CStr(comp), mParent.comps.Count = 0 OrElse mParent.comps.Contains(CStr(comp)))
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If mShowPhase Then mParent.Phase = CStr(cmbPhase.SelectedItem)
        If mShowBasis Then mParent.Basis = CStr(cmbBasis.SelectedItem)
        If mShowComponents Then
            mParent.comps.Clear()
            For Each comp As Object In clbComponents.CheckedItems
                mParent.comps.Add(CStr(comp))
            Next
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
