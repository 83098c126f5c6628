' Shared routines that switch the visibility of groups on the add-in's Ribbon1. The filled-in
' routine reveals the curate, profile, analyse, sampling, investigate, utility, analysis and help
' groups, and hides the activation group.
Partial Public Class GlobalVariable1

    Public Shared Sub unHide_eCAAT_Groups()

        ' Each line sets Visible directly rather than toggling it, so calling the routine again
        ' leaves the same state.
        Globals.Ribbons.Ribbon1.Group_Curate.Visible = True
        Globals.Ribbons.Ribbon1.Group_Profile.Visible = True
        Globals.Ribbons.Ribbon1.Group_Analyse.Visible = True
        Globals.Ribbons.Ribbon1.Group_Sampling.Visible = True
        Globals.Ribbons.Ribbon1.Group_Investigate.Visible = True
        Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
        Globals.Ribbons.Ribbon1.Grp_Analysis.Visible = True
        Globals.Ribbons.Ribbon1.Grp_Help_Options.Visible = True
        ' The activation group is hidden in the same pass that reveals the feature groups, so
        ' after this call it is not shown alongside them.
        Globals.Ribbons.Ribbon1.Group_Activate_Wincaat.Visible = False

    End Sub


    Public Shared Sub unHide_eCTemplate_Groups()

    End Sub


    Public Shared Sub unHide_eCAAT_BI_Groups()

    End Sub


    Public Shared Sub unHide_eCAAT_TS_Groups()

    End Sub


    Public Shared Sub Un_Hide_sCAAT_Groups()

    End Sub


    Public Shared Sub unHide_sCAAT_Template_Groups()

    End Sub


    Public Shared Sub unHide_eCAAT_Pro_Groups()

    End Sub


    Public Shared Sub unHide_eCTemplatePro_Groups()

    End Sub

End Class
