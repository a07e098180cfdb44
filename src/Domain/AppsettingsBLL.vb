Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Application settings (table settings).</summary>
    Public Class AppsettingsBLL

        ''' <summary>The file types allowed for attachments, a comma list like ".JPG,.PNG".</summary>
        Public Function GetImageFileTypes() As String
            Dim types As Object = Db.Scalar("SELECT ST_VALUE FROM settings WHERE ST_KEY = 'IMAGEFILETYPES'")
            Return If(types Is Nothing OrElse IsDBNull(types), "", types.ToString())
        End Function

    End Class

End Namespace
