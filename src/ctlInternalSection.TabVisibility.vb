' Chooses, from the text in cboSectionType at the time of the call, which tab pages are passed to
' ToggleTabPage as shown and which help keyword each page gets. Each condition is an exact match
' on one or two section-type names.
Partial Friend Class ctlInternalSection
    Inherits ATNodeControl

#Region " Tabs "

    ''' <summary>
    ''' show the tabs that belong to the selected section type and set their help keywords
    ''' </summary>
    Private Sub ShowTabs()
        ' String.Equals is ordinal and case-sensitive, so "tray" or a trailing space falls through
        ' to the final Else.
        If cboSectionType.Text.Equals("Tray") Then
            Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgMain, "32")
        ElseIf cboSectionType.Text.Equals("Packing") Then
            Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgMain, "34")
        ElseIf cboSectionType.Text.Equals("Vendor Tray") Then
            Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgMain, "36")
        Else
            ' Any other text, including "Vendor Packing" or an empty box, gets this keyword.
            Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgMain, "41")
        End If

        ToggleTabPage(tabMain, tpgFlooding, cboSectionType.Text.Equals("Tray") OrElse cboSectionType.Text.Equals("Packing"))

        If cboSectionType.Text.Equals("Tray") Then
            Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgFlooding, "33")
        Else
            ' Packing and every other type land here, so this keyword is set even when flooding is
            ' not requested.
            Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgFlooding, "35")
        End If

        ToggleTabPage(tabMain, tpgDesign, cboSectionType.Text.Equals("Vendor Tray") OrElse cboSectionType.Text.Equals("Vendor Packing"))

        If cboSectionType.Text.Equals("Vendor Tray") Then
            Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgDesign, "39")
        Else
            Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgDesign, "43")
        End If

        ' Layout and downcomers share the Vendor Tray condition, and their keywords are set
        ' whatever that condition gives.
        ToggleTabPage(tabMain, tpgLayout, cboSectionType.Text.Equals("Vendor Tray"))
        Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgLayout, "38")
        ToggleTabPage(tabMain, tpgDowncomers, cboSectionType.Text.Equals("Vendor Tray"))
        Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgDowncomers, "40")
        ToggleTabPage(tabMain, tpgStichlmair, cboSectionType.Text.Equals("Vendor Packing"))
        Me.HelpProviderInternalSection.SetHelpKeyword(Me.tpgStichlmair, "44")

    End Sub
#End Region

End Class
