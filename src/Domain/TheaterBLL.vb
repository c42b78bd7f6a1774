Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Both queries go through GetTable, which opens a connection per call from the "Theatre"
    ''' connection string and returns Nothing on a database error, so callers must handle Nothing as
    ''' well as an empty table.
    ''' </summary>
    Public Class TheaterBLL
        ' A patient's medicine requisitions, newest first. orderType "T": from theatre outlets only; "A": from all outlets.
        Public Function GetPatientNumberWiseRequistions(ByVal ptNo As String, ByVal orderType As String) As DataTable
            ' ptNo is compared exactly, so a number typed without its leading zeros matches no
            ' row. An orderType other than "A" or "T" makes both sides of the OR false and returns
            ' an empty table. The inner joins drop any requisition whose outlet, doctor or patient
            ' row is missing.
            Return GetTable("SELECT r.dr_slno, p.pt_no, p.patientname, r.drd_date, o.ouc_desc, d.doc_name, r.drc_priority, r.stat, r.billed" &
                            " FROM drug_request r JOIN patient p ON p.pt_no = r.pt_no JOIN outlet o ON o.ouc_code = r.ouc_code" &
                            " JOIN doctor d ON d.doc_code = r.doc_code" &
                            " WHERE r.pt_no = @ptno AND (@ordertype = 'A' OR (@ordertype = 'T' AND o.is_theatre))" &
                            " ORDER BY r.drd_date DESC",
                            New NpgsqlParameter("ptno", ptNo), New NpgsqlParameter("ordertype", orderType))
        End Function

        ' A requisition's medicines with their quantities and rates.
        Public Function GetRequesitionDetails(ByVal drSlno As String) As DataTable
            ' Casting dr_slno to text lets any string be passed without parsing, so an unknown id
            ' such as "999" gives an empty table rather than an error. Lines come back in the
            ' order they were entered.
            Return GetTable("SELECT i.itc_desc, l.drn_qty, i.itn_rate FROM drug_request_line l JOIN item i ON i.itc_code = l.itc_code" &
                            " WHERE l.dr_slno::text = @drslno ORDER BY l.drn_slno",
                            New NpgsqlParameter("drslno", drSlno))
        End Function

        ' Nothing when the database fails.
        Private Function GetTable(ByVal sql As String, ByVal ParamArray parameters() As NpgsqlParameter) As DataTable
            Try
                ' Fill opens and closes the connection itself, and Using disposes the adapter on
                ' both the return and the error path.
                Using adapter As New NpgsqlDataAdapter(sql, ConfigurationManager.ConnectionStrings("Theatre").ConnectionString)
                    adapter.SelectCommand.Parameters.AddRange(parameters)
                    Dim dt As New DataTable
                    adapter.Fill(dt)
                    Return dt
                End Using
            Catch ex As NpgsqlException
                Return Nothing
            End Try
        End Function
    End Class
End Namespace
