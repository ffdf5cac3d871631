Imports System.Configuration
Imports Cylaza.Sysatro.CAS.Domain
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>
    ''' Reads and marks rows of diet_booking in PostgreSQL; every call opens its own connection, so
    ''' the object keeps no state beyond the connection string.
    ''' </summary>
    Public Class InPatDietBookingBLL

        ''' <summary>
        ''' This is read when the object is built, so a missing "CAS" connection string fails at
        ''' construction rather than at the first query.
        ''' </summary>
        Private ReadOnly _connectionString As String = ConfigurationManager.ConnectionStrings("CAS").ConnectionString

        ' The booked diets of one admission that are not marked 'Y' yet, with the grid's column names.
        Public Function getDietPendingList(ByVal patientNo As String, ByVal ipNo As String) As DataTable
            ' The aliases are quoted so that PostgreSQL keeps them upper-case, which is how the
            ' grid and the tests read the columns. Rows whose dbc_mark is NULL also fail the <>
            ' 'Y' test and are left out.
            Const sql As String = "SELECT b.db_slno AS ""DB_SLNO"", b.dbn_order AS ""DBN_ORDER"", p.pt_no AS ""PT_NO"", p.ptc_ptname AS ""PTC_PTNAME"", " &
                "b.ip_no AS ""IP_NO"", p.ptc_sex AS ""PTC_SEX"", p.ptn_yearage AS ""PTN_YEARAGE"", p.ptn_monthage AS ""PTN_MONTHAGE"", " &
                "p.ptn_dayage AS ""PTN_DAYAGE"", b.dtc_desc AS ""DTC_DESC"", b.csc_desc AS ""CSC_DESC"" " &
                "FROM diet_booking b JOIN patient p ON p.pt_no = b.pt_no " &
                "WHERE b.pt_no = @pt_no AND b.ip_no = @ip_no AND b.dbc_mark <> 'Y' ORDER BY b.db_slno, b.dbn_order"
            Dim dt As New DataTable
            Using con As New NpgsqlConnection(_connectionString), cmd As New NpgsqlCommand(sql, con), da As New NpgsqlDataAdapter(cmd)
                cmd.Parameters.AddWithValue("pt_no", patientNo)
                cmd.Parameters.AddWithValue("ip_no", ipNo)
                da.Fill(dt)
            End Using
            Return dt
        End Function

        ' Marks each item's row, keyed by DB_SLNO and DBN_ORDER, in one transaction: True only when every item was saved.
        Public Function UpdateDietPendingList(ByVal items As List(Of DietItem)) As Boolean
            ' to_date reads DietMarkDate as day/month/year, so "15/12/2026" is stored as
            ' 2026-12-15.
            Const sql As String = "UPDATE diet_booking SET dbc_mark = @mark, dbd_markdate = to_date(@markdate, 'DD/MM/YYYY'), dbc_markuser = @markuser " &
                "WHERE db_slno = @db_slno AND dbn_order = @dbn_order"
            Using con As New NpgsqlConnection(_connectionString)
                con.Open()
                Using tran As NpgsqlTransaction = con.BeginTransaction()
                    For Each item As DietItem In items
                        Using cmd As New NpgsqlCommand(sql, con, tran)
                            cmd.Parameters.AddWithValue("mark", item.DietMark)
                            cmd.Parameters.AddWithValue("markdate", item.DietMarkDate)
                            ' A user code of Nothing is sent as SQL NULL.
                            cmd.Parameters.AddWithValue("markuser", If(CObj(item.DietMarkUser), DBNull.Value))
                            ' Keys arrive as text. A non-numeric one throws here, and leaving the
                            ' Using blocks rolls the transaction back.
                            cmd.Parameters.AddWithValue("db_slno", CInt(item.ListDbSlno))
                            cmd.Parameters.AddWithValue("dbn_order", CInt(item.DietBookOrders))
                            ' If zero or several rows match, the call returns before Commit, and
                            ' disposing the uncommitted transaction undoes the updates already
                            ' run, so one unknown key saves nothing.
                            If cmd.ExecuteNonQuery() <> 1 Then Return False
                        End Using
                    Next
                    tran.Commit()
                End Using
            End Using
            ' An empty list commits no changes and still returns True.
            Return True
        End Function

    End Class

End Namespace
