Namespace Cylaza.Mediware.CAS.Core

    Public Class AppointmentBLL

        ''' <summary>
        ''' The doctor's bookings in the range: APPTYPE 'A' for an appointment, 'D' for a visit.
        ''' </summary>
        Public Function GetAppointmentAsDt(doctor As String, dateFrom As Date, dateTo As Date, hospital As String) As DataTable
            Return Query("SELECT apbk_sessioncode AS ""APBK_SESSIONCODE"", apptype AS ""APPTYPE"", apbk_appdate AS ""APBK_APPDATE"", apbk_appcancel AS ""APBK_APPCANCEL"", to_char(apbk_appdate, 'DD/MM/YYYY') AS ""APBK_CAPPDATE"" " &
                         "FROM appointment_booking WHERE apbk_doccode = @p0 AND apbk_appdate BETWEEN @p1::date AND @p2::date AND apbk_mhcode = @p3", doctor, dateFrom, dateTo, hospital)
        End Function

    End Class

End Namespace
