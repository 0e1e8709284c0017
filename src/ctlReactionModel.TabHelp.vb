' Forwards help requests from the reaction-model tab control and its activity, configuration and
' heat-of-reaction pages to Utilities.callHTMLHelp, passing the control context, the requesting
' control and the shared HelpProviderReactionModel, so every page resolves its help through one
' provider.
Partial Class ctlReactionModel
    Inherits BatchSep.ATNodeControl

    Private Sub HH_TabReactionModel(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles TabReactionModel.HelpRequested
        Utilities.callHTMLHelp(ControlContext, TabReactionModel, HelpProviderReactionModel)
    End Sub

    Private Sub HH_tpgActivity(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgActivity.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tpgActivity, HelpProviderReactionModel)
    End Sub

    Private Sub HH_tpgConfiguration(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgConfiguration.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tpgConfiguration, HelpProviderReactionModel)
    End Sub

    ''' <summary>
    ''' A new tab page needs its own handler like these, naming that page in both the Handles clause
    ''' and the call.
    ''' </summary>
    Private Sub HH_tpgHeatOfReaction(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgHeatOfReaction.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tpgHeatOfReaction, HelpProviderReactionModel)
    End Sub
End Class
