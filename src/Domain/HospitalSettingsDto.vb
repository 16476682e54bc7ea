Namespace Cylaza.Mediware.CAS.Domain

    Public Class HospitalSettingsDto
        ''' <summary>
        ''' Set True by SettingsBLL only where hs_centralhospital holds "Y".
        ''' </summary>
        Public Property CentralHospital As Boolean
    End Class

End Namespace
