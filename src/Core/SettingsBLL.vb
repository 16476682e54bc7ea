Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core

    Public Class SettingsBLL

        ''' <summary>
        ''' The hospital settings, or Nothing where there are none.
        ''' </summary>
        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim table As DataTable = Query("SELECT hs_centralhospital FROM hospital_settings LIMIT 1")
            If table.Rows.Count = 0 Then Return Nothing
            Return New HospitalSettingsDto With {.CentralHospital = table.Rows(0)(0) = "Y"}
        End Function

    End Class

End Namespace
