' Adds seven shared, parameterless subroutines to the partial class; each has an empty body, so
' calling any of them returns at once and changes no state.
Partial Public Class GlobalVariable1

    Public Shared Sub Disable_eCTemplate_Menus_on_No_License()
    End Sub

    Public Shared Sub Disable_eCAAT_BI_Menus_on_No_License()
    End Sub

    Public Shared Sub Disable_eCAAT_TS_Menus_on_No_License()
    End Sub

    Public Shared Sub Disable_sCAAT_Menus_on_No_License()
    End Sub

    Public Shared Sub Disable_sCTemplatePro_Menus_on_no_License()
    End Sub

    Public Shared Sub Disable_eCAAT_Pro_menus_on_No_License()
    End Sub

    Public Shared Sub Disable_eCTemplatePro_Menus_on_no_License()
    End Sub

End Class
