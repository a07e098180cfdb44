Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Doctors; the page only creates it.</summary>
    Public Class DoctorBLL
    End Class

End Namespace
