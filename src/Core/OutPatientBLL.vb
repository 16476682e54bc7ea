Imports Cylaza.Mediware.CAS.Domain
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Consulting sessions and doctors' leave.
    ''' </summary>
    Public Class OutPatientBLL

        Private Const LeaveSql As String = "SELECT l.do_code AS ""DO_CODE"", l.cs_code AS ""CS_CODE"", s.csc_desc AS ""CS_DESC"", l.doc_mhcode AS ""DOC_MHCODE"", l.do_date AS ""DO_DATE"", l.doc_remarks AS ""DOC_REMARKS"", l.us_code AS ""US_CODE"" FROM doctor_leave l JOIN consulting_session s ON s.cs_code = l.cs_code WHERE l.do_code = @p0 AND l.do_date BETWEEN @p1::date AND @p2::date AND l.doc_mhcode = @p3 ORDER BY l.do_date, l.cs_code"

        ''' <summary>
        ''' The consulting session of that code, or all of them for an empty code.
        ''' </summary>
        Public Function getDocSession(code As String) As DataTable
            ' The one value is bound as @p0 and used twice. An empty code makes the first test
            ' true for every row. Nothing is sent as DBNull, so neither comparison is true and no
            ' row comes back.
            Return Query("SELECT cs_code AS ""CS_CODE"", csc_desc AS ""CSC_DESC"" FROM consulting_session WHERE @p0 = '' OR cs_code = @p0 ORDER BY cs_code", code)
        End Function

        Public Function GetDocLeaveASDT(doctor As String, dateFrom As Date, dateTo As Date, hospital As String) As DataTable
            Return Query(LeaveSql, doctor, dateFrom, dateTo, hospital)
        End Function

        Public Function GetDocLeave(doctor As String, dateFrom As Date, dateTo As Date, hospital As String) As List(Of DoctorLeaveDto)
            ' SessionName and CS_DESC both take the session description. REMARKS and US_CODE go
            ' through Convert.ToString, which turns a DBNull into an empty string.
            Return (From row In GetDocLeaveASDT(doctor, dateFrom, dateTo, hospital).AsEnumerable()
                    Select New DoctorLeaveDto With {.DO_CODE = row("DO_CODE"), .CS_CODE = row("CS_CODE"), .CS_DESC = row("CS_DESC"), .SessionName = row("CS_DESC"),
                        .MH_CODE = row("DOC_MHCODE"), .SH_DATE = row("DO_DATE"), .REMARKS = Convert.ToString(row("DOC_REMARKS")), .US_CODE = Convert.ToString(row("US_CODE"))}).ToList()
        End Function

        ''' <summary>
        ''' Saves every entry in one transaction: C inserts the leave, U updates its remarks and
        ''' user, D removes the leave of that session, day and hospital.
        ''' </summary>
        Public Function SaveDoctorLeave(list As List(Of DoctorLeaveDto)) As Boolean
            ' Every command below runs on this connection inside this transaction. If any
            ' statement throws, the Using block disposes the transaction without a commit. That
            ' rolls back the earlier entries and lets the exception reach the caller.
            Using conn As NpgsqlConnection = Connect(), tran As NpgsqlTransaction = conn.BeginTransaction()
                For Each leave In list
                    Dim sql As String
                    ' Only C and U are matched. Any other status, including the Char default,
                    ' falls through to the delete.
                    Select Case leave.CREATE_STATUS
                        Case "C"c
                            sql = "INSERT INTO doctor_leave (do_code, cs_code, doc_mhcode, do_date, doc_remarks, us_code) VALUES (@p0, @p1, @p2, @p3::date, @p4, @p5)"
                        Case "U"c
                            sql = "UPDATE doctor_leave SET doc_remarks = @p4, us_code = @p5 WHERE do_code = @p0 AND cs_code = @p1 AND doc_mhcode = @p2 AND do_date = @p3::date"
                        Case Else
                            sql = "DELETE FROM doctor_leave WHERE do_code = @p0 AND cs_code = @p1 AND doc_mhcode = @p2 AND do_date = @p3::date"
                    End Select
                    ' The same six values are passed in the same order for every statement, so @p0
                    ' to @p5 mean the same fields in each SQL. The delete uses only @p0 to @p3.
                    Using cmd As NpgsqlCommand = Command(sql, conn, {leave.DO_CODE, leave.CS_CODE, leave.MH_CODE, leave.SH_DATE, leave.REMARKS, leave.US_CODE})
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                tran.Commit()
            End Using
            ' A failure leaves through the exception, so this line is reached only after the
            ' commit.
            Return True
        End Function

    End Class

End Namespace
