Partial Friend Class ctlPotHT
    Inherits ATNodeControl

#Region "Tab Pages"

    ''' <summary>
    ''' Both handlers pass a help request from the tab control or its page to
    ''' Utilities.callHTMLHelp, together with the control context, the requesting control and the
    ''' shared HelpProviderPotHT.
    ''' </summary>
    Private Sub HH_tabPotHT(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) _
        Handles tabPotHT.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, Me.tabPotHT, Me.HelpProviderPotHT)
    End Sub

    Private Sub HH_tpgPotHT(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) _
        Handles tpgPotHT.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, Me.tpgPotHT, Me.HelpProviderPotHT)
    End Sub

#End Region

End Class
