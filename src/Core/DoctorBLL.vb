Namespace Cylaza.Mediware.CAS.Core

    Public Class DoctorBLL

        ''' <summary>
        ''' Maps the field names that Criteria uses to the doctor table's columns. ToSql indexes
        ''' this dictionary, so a field that is not listed here throws KeyNotFoundException.
        ''' </summary>
        Private Shared ReadOnly Columns As New Dictionary(Of String, String) From {
            {"DoCode", "do_code"}, {"DocName", "doc_name"}, {"Active", "doc_active"}}

        ''' <summary>
        ''' The hospital's doctors that match the criteria.
        ''' </summary>
        Public Function RetrieveAsDt(criteria As Criteria, hospital As String) As DataTable
            ' The hospital goes in first so it binds to @p0. ToSql then appends each criteria
            ' value after it, which makes those values @p1, @p2 and so on.
            Dim values As New List(Of Object) From {hospital}
            ' ToSql's text ends in a space, so ORDER BY follows it directly. For example, a single
            ' DocName ILIKE condition gives "... AND doc_name ILIKE @p1  ORDER BY doc_name".
            Return Query("SELECT do_code AS ""DO_CODE"", doc_name AS ""DOC_NAME"", doc_active AS ""DOC_ACTIVE"", doc_notinappoiment AS ""DOC_NOTINAPPOIMENT"" FROM doctor WHERE doc_mhcode = @p0 AND " &
                         criteria.ToSql(Columns, values) & "ORDER BY doc_name", values.ToArray())
        End Function

    End Class

End Namespace
