Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Menu rights of a user.</summary>
    Public Class MenuBLL

        ''' <summary>The rights (CMENU_UNIQUEID) of the user for the module in the hospital.</summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleCode As String, ByVal kind As String, ByVal subMenu As String) As DataTable
            Return Db.Query("SELECT DISTINCT CMENU_UNIQUEID FROM usermenu WHERE MH_CODE = @ho AND US_CODE = @us AND MODULE = @m",
                            "@ho", hoCode, "@us", userCode, "@m", moduleCode)
        End Function

    End Class

End Namespace
