Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' One consulting session of a doctor's leave on one day. CREATE_STATUS says what a save does
    ''' with it: C inserts, U updates, D removes.
    ''' </summary>
    Public Class DoctorLeaveDto
        Public Property DO_CODE As String
        Public Property CS_CODE As String
        Public Property CS_DESC As String
        Public Property SessionName As String
        Public Property SH_DATE As Date
        Public Property MH_CODE As String
        Public Property US_CODE As String
        Public Property REMARKS As String
        Public Property CheckAppointment As String
        Public Property CREATE_STATUS As Char
    End Class

End Namespace
