Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Hospital settings (table settings) and mandatory fields.</summary>
    Public Class SettingsBLL

        ''' <summary>
        ''' Builds the DTO from every row of the settings table. Keys are upper-cased before
        ''' matching, so any letter case works. Keys not listed below are ignored. If a key appears
        ''' twice, the last row read wins. A key that has no row leaves that DTO property at
        ''' whatever value the new DTO starts with.
        ''' </summary>
        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim settings As New HospitalSettingsDto
            ' COALESCE turns a NULL value into an empty string, so each matched property gets a
            ' string.
            For Each row As DataRow In Db.Query("SELECT ST_KEY, COALESCE(ST_VALUE, '') AS ST_VALUE FROM settings").Rows
                Select Case row("ST_KEY").ToString().ToUpper()
                    Case "FTPIMAGEPATH" : settings.FtpImagePath = row("ST_VALUE").ToString()
                    Case "FTPUSERNAME" : settings.FtpUserName = row("ST_VALUE").ToString()
                    Case "FTPPASSWORD" : settings.FtpPassword = row("ST_VALUE").ToString()
                    Case "WEBIMAGEPATH" : settings.WebImagePath = row("ST_VALUE").ToString()
                End Select
            Next
            Return settings
        End Function

        ''' <summary>
        ''' Returns the (screen, field) pairs marked mandatory for one module code. The entry form
        ''' passes "RD" and treats zero rows as "nothing mandatory".
        ''' </summary>
        Public Function GetMandatoryFieldsForModule(ByVal moduleCode As String) As DataTable
            Return Db.Query("SELECT MDC_SCREEN, MDC_FIELD FROM mandatoryfield WHERE MDC_MODULE = @m", "@m", moduleCode)
        End Function

    End Class

End Namespace
