Namespace Cylaza.Mediware.CAS.Domain
    Public Class HospitalSettings
        Public Property CentralStore As Boolean
    End Class

    Public Class SettingsBLL

        Public Function GetHospitalSettings() As HospitalSettings
            Dim dt As DataTable = GetTable("SELECT central_store FROM hospital_settings LIMIT 1")
            ' With an empty hospital_settings table, Rows(0) throws, and a NULL central_store
            ' makes CBool throw.
            Return New HospitalSettings With {.CentralStore = CBool(dt.Rows(0)("central_store"))}
        End Function
    End Class
End Namespace
