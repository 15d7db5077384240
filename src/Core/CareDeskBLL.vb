Namespace Cylaza.Mediware.CAS.Core
    Public Class CareDeskBLL
        ''' <summary>
        ''' The bills whose procedures of the user's department are pending (Filter "P", one row per bill, dated by the bill)
        ''' or completed (Filter "C", one row per bill and completion time, dated by that time).
        ''' Each other argument filters only when given; dates compare by day, both days included.
        ''' </summary>
        Public Function GetPendingProcedure(ByVal Filter As String, ByVal UserCode As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal PtNo As String,
                                            ByVal PtName As String, ByVal DoCode As String, ByVal PdCode As String, ByVal EntryFrom As String) As DataTable
            ' Completed rows are dated by the completion time, which is also selected, so DISTINCT
            ' keeps one row per bill and completion time. Pending rows carry the bill date and
            ' collapse to one row per bill.
            Dim DateColumn As String = If(Filter = "C", "bp.bmc_nursmarked", "b.bmc_date")
            ' A null user becomes an empty string. The join of app_user on department keeps only
            ' bills with a procedure of that user's department.
            Dim Params As New List(Of NpgsqlParameter) From {New NpgsqlParameter("user", If(UserCode, ""))}
            Dim Sql As String = "SELECT DISTINCT " & DateColumn & " AS LstDate, b.pt_no, b.do_code, b.bmc_slno, p.ptc_ptname AS ptname, p.ptn_yearage || 'Y' AS age," &
                " p.ptc_sex AS Sex, d.doc_name AS Doc_Name FROM bill b JOIN bill_procedure bp ON bp.bmc_slno = b.bmc_slno" &
                " JOIN procedure_master pm ON pm.pd_code = bp.pd_code JOIN app_user u ON u.dp_code = pm.dp_code" &
                " JOIN patient p ON p.pt_no = b.pt_no JOIN doctor d ON d.do_code = b.do_code" &
                " WHERE u.us_code = @user AND bp.bmc_nursmarked IS " & If(Filter = "C", "NOT NULL", "NULL")
            ' Appends a condition and its parameter together, so each placeholder in Sql has its
            ' value in Params. A filter that is not given adds neither.
            Dim AddFilter = Sub(Given As Boolean, Condition As String, Name As String, Value As Object)
                                If Not Given Then Return
                                Sql &= " AND " & Condition
                                Params.Add(New NpgsqlParameter(Name, Value))
                            End Sub
            ' Date's Nothing is its minimum value, so an unset date adds no bound. The ::date cast
            ' compares by day, so a ToDate of 03/12/2026 still takes a row at 23:59 that day.
            AddFilter(FromDate <> Nothing, DateColumn & "::date >= @fromdate", "fromdate", FromDate.Date)
            AddFilter(ToDate <> Nothing, DateColumn & "::date <= @todate", "todate", ToDate.Date)
            AddFilter(Not String.IsNullOrEmpty(PtNo), "b.pt_no = @ptno", "ptno", PtNo)
            ' This is a contains match and ignores case, so any casing of part of the name
            ' matches.
            AddFilter(Not String.IsNullOrEmpty(PtName), "p.ptc_ptname ILIKE '%' || @ptname || '%'", "ptname", PtName)
            AddFilter(Not String.IsNullOrEmpty(DoCode), "b.do_code = @docode", "docode", DoCode)
            AddFilter(Not String.IsNullOrEmpty(PdCode), "bp.pd_code = @pdcode", "pdcode", PdCode)
            ' With no EntryFrom, bills of every module are listed.
            AddFilter(Not String.IsNullOrEmpty(EntryFrom), "b.bmc_module = @module", "module", EntryFrom)
            Return DataAccess.GetDataTable(Sql & " ORDER BY LstDate, b.bmc_slno", Params)
        End Function

        ''' <summary>The bill's pending procedures (Filter "P"), or those completed at BillDate (Filter "C").</summary>
        Public Function GetPendingProcedureList(ByVal Filter As String, ByVal BillDate As Date, ByVal BmcSlno As String) As DataTable
            ' CInt throws when BmcSlno is not a whole number, before any query runs.
            Dim Params As New List(Of NpgsqlParameter) From {New NpgsqlParameter("slno", CInt(BmcSlno))}
            Dim Sql As String = "SELECT " & If(Filter = "C", "bp.bmc_nursmarked", "b.bmc_date") & " AS LstDate, pm.pdc_desc, bp.pd_code, bp.remarks, bp.bmc_nursremark," &
                " bp.bmc_nursmarked FROM bill_procedure bp JOIN bill b ON b.bmc_slno = bp.bmc_slno JOIN procedure_master pm ON pm.pd_code = bp.pd_code" &
                " WHERE bp.bmc_slno = @slno AND bp.bmc_nursmarked "
            ' Completed procedures are picked by an exact match on bmc_nursmarked. BillDate must
            ' therefore be the stored completion time to the second, as the list shows it.
            If Filter = "C" Then
                Sql &= "= @marked"
                Params.Add(New NpgsqlParameter("marked", BillDate))
            Else
                Sql &= "IS NULL"
            End If
            Return DataAccess.GetDataTable(Sql & " ORDER BY pm.pdc_desc", Params)
        End Function

        ''' <summary>Marks each procedure done now, to the second, with its remark and user (ProcMark True), or returns it to pending; returns how many were updated.</summary>
        Public Function SaveNurseProcedureStatus(ByVal Procedures As List(Of NurseProcRequestDto), ByVal Filter As String) As Integer
            ' Every procedure of one call gets the same completion time, so they list together as
            ' one completed row of the bill.
            Dim Marked As Date = Date.Now
            ' Drops the fraction of the second so the stored time equals its shown form when sent
            ' back. For 09:15:00.734, the 7,340,000 ticks past the second are removed, leaving
            ' 09:15:00.
            Marked = Marked.AddTicks(-(Marked.Ticks Mod TimeSpan.TicksPerSecond))
            Dim Updated As Integer = 0
            ' One transaction covers the whole list. If any update throws, Commit is never reached
            ' and disposing the transaction rolls all of them back.
            Using Con As NpgsqlConnection = DataAccess.Open(), Tran As NpgsqlTransaction = Con.BeginTransaction()
                For Each Proc As NurseProcRequestDto In Procedures
                    ' The IS NULL and IS NOT NULL guards make an update change nothing when the
                    ' procedure is already in the wanted state. A repeated mark therefore keeps
                    ' its first time and counts 0.
                    Dim Sql As String = If(Proc.ProcMark,
                        "UPDATE bill_procedure SET bmc_nursmarked = @marked, bmc_nursremark = @remark, bmc_nursuser = @user WHERE bmc_slno = @slno AND pd_code = @pdcode AND bmc_nursmarked IS NULL",
                        "UPDATE bill_procedure SET bmc_nursmarked = NULL, bmc_nursuser = NULL WHERE bmc_slno = @slno AND pd_code = @pdcode AND bmc_nursmarked IS NOT NULL")
                    Using Cmd As New NpgsqlCommand(Sql, Con, Tran)
                        ' Both statements receive the same parameters; the one returning a
                        ' procedure to pending uses only slno and pdcode.
                        Cmd.Parameters.AddWithValue("marked", Marked)
                        Cmd.Parameters.AddWithValue("remark", If(Proc.ProcNurseRemarks, ""))
                        Cmd.Parameters.AddWithValue("user", If(Proc.ProcUsCode, ""))
                        Cmd.Parameters.AddWithValue("slno", CInt(Proc.ProcBmcSlno))
                        Cmd.Parameters.AddWithValue("pdcode", If(Proc.ProcPdCode, ""))
                        ' Adds the rows each update changed, so the result counts the procedures
                        ' whose state actually moved.
                        Updated += Cmd.ExecuteNonQuery()
                    End Using
                Next
                Tran.Commit()
            End Using
            Return Updated
        End Function

        ''' <summary>Doctors (code, name) whose name holds Text, those that start with it first.</summary>
        Public Function GetDoctors(ByVal Text As String) As DataTable
            ' The boolean sort key is false for names starting with Text, and false sorts first,
            ' so prefix matches lead, then the rest by name. An empty Text matches every doctor,
            ' and LIMIT keeps the first 20.
            Return DataAccess.GetDataTable("SELECT do_code AS code, doc_name AS name FROM doctor WHERE doc_name ILIKE '%' || @text || '%'" &
                                           " ORDER BY doc_name NOT ILIKE @text || '%', doc_name LIMIT 20", {New NpgsqlParameter("text", If(Text, ""))})
        End Function

        ''' <summary>Procedures (code, description) whose description holds Text, those that start with it first.</summary>
        Public Function GetProcedures(ByVal Text As String) As DataTable
            ' Uses the same ordering and limit as GetDoctors, applied to procedure descriptions.
            Return DataAccess.GetDataTable("SELECT pd_code AS code, pdc_desc AS name FROM procedure_master WHERE pdc_desc ILIKE '%' || @text || '%'" &
                                           " ORDER BY pdc_desc NOT ILIKE @text || '%', pdc_desc LIMIT 20", {New NpgsqlParameter("text", If(Text, ""))})
        End Function
    End Class
End Namespace
