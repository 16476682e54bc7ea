Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Conditions for a WHERE clause. Each names a field, an operator, a value and the word that
    ''' joins it to the next condition (empty on the last).
    ''' </summary>
    Public Class Criteria

        Private ReadOnly _conditions As New List(Of Tuple(Of String, String, Object, String))

        Public Sub Add(field As String, [operator] As String, value As Object, joiner As String)
            _conditions.Add(Tuple.Create(field, [operator], value, joiner))
        End Sub

        ''' <summary>
        ''' The conditions as SQL, each field through its column in columns and each value appended
        ''' to values as the next parameter.
        ''' </summary>
        Friend Function ToSql(columns As IDictionary(Of String, String), values As List(Of Object)) As String
            Dim sql As New Text.StringBuilder
            For Each condition In _conditions
                values.Add(condition.Item3)
                sql.Append(columns(condition.Item1)).Append(" "c).Append(condition.Item2).Append(" @p").Append(values.Count - 1).Append(" "c).Append(condition.Item4).Append(" "c)
            Next
            Return sql.ToString()
        End Function

    End Class

End Namespace
