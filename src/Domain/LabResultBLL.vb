Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Report types and report templates (FORMATEDFORM).</summary>
    Public Class LabResultBLL

        Public Function GetFormatedReportType() As DataTable
            ' Every report type, by name; DATA_CODE is the value FORMATEDFORM joins on.
            Return Db.Query("SELECT DATATYPE, DATA_CODE FROM formattype ORDER BY DATATYPE")
        End Function

        ''' <summary>Templates; filter is the caller's SQL condition, used as given.</summary>
        Public Function GetFormatedReportForm(ByVal filter As String) As DataTable
            ' The LEFT JOIN keeps templates without a report type, shown with an empty DATATYPE;
            ' filter follows WHERE directly, so it must be a complete condition.
            Return Db.Query("SELECT FORMATEDFORM.FORMID, FORMATEDFORM.REPORTNAME, COALESCE(formattype.DATATYPE, '') AS DATATYPE, " &
                            "FORMATEDFORM.PD_CODE, FORMATEDFORM.SRC_HTMLDATA, FORMATEDFORM.FORMATEDDATA, FORMATEDFORM.FORMATEDIMP, FORMATEDFORM.STATUS " &
                            "FROM FORMATEDFORM LEFT JOIN formattype ON formattype.DATA_CODE = FORMATEDFORM.DATA_CODE WHERE " & filter &
                            " ORDER BY FORMATEDFORM.REPORTNAME")
        End Function

    End Class

End Namespace
