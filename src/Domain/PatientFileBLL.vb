Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Where a patient's scanned files are kept.</summary>
    Public Class PatientFileBLL

        Public Function GetScannedFilePath(ByVal ptNo As String) As DataTable
            ' Every path row stored for the patient number; an unknown number gives an empty
            ' table.
            Return Db.Query("SELECT SFC_FTPPATH, SFC_FTPPATHUSNAME, SFC_FTPPATHPWD, SFC_HTTPPATH FROM scannedfilepath WHERE PT_NO = @pt", "@pt", ptNo)
        End Function

    End Class

End Namespace
