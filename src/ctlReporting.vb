''' <summary>
''' Reporting page (stand-alone only). What src tells of it is one message on the profile results
''' page: "Calculation of transport properties disabled on Reporting form, Contents tab", shown
''' when the block's CalcProps is False. So the page has a Contents tab with that switch and
''' nothing else.
''' </summary>
Partial Public Class ctlReporting
    Inherits ctlABSForm

    Public Sub New()
        MyBase.New()
        isInitialising = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        isInitialising = False
    End Sub

    Public Overrides Sub InitialiseFields()
        If ControlContext Is Nothing OrElse Not IsEnabled Then Exit Sub
        Me.isInitialising = True
        MyBase.InitialiseFields()
        Utils.InitialiseCheckBoxTrueFalse(chkCalcProps, "")
        Me.isInitialising = False
    End Sub

    Private Sub chkCalcProps_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCalcProps.CheckedChanged
        If isInitialising Then Exit Sub
        Utils.BooleanUpdate(chkCalcProps, "", False)
    End Sub

End Class
