Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Anaesthesia types.</summary>
    Public Class IPSurgeryRequestBLL

        Public Function GetAnaesType(ByVal filter As String) As DataTable
            ' Active anaesthesia types whose description contains the filter text, compared
            ' upper-cased; a Nothing filter becomes %% and lists all.
            Return Db.Query("SELECT ANC_DESC, AN_CODE FROM anaesthesiatype WHERE ANC_STATUS = 'Y' AND UPPER(ANC_DESC) LIKE @f ORDER BY ANC_DESC",
                            "@f", Db.Pattern(filter))
        End Function

    End Class

End Namespace
