Imports System.Web.UI
Imports Cylaza.Mediware.CAS.Domain
Imports System.Data
Imports Cylaza.Mediware.CAS.Core

Public Class CareDesk_PendingProcedure
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents ScriptManager1 As System.Web.UI.ScriptManager
    Protected WithEvents divLoadMessage As System.Web.UI.UpdateProgress
    Protected WithEvents hdnremarks As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnBmcSlno As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnPdCode As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdndocode As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnParamData As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtFromDate As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents Txtptno As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtProcedure As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents OptPending As System.Web.UI.HtmlControls.HtmlInputRadioButton
    Protected WithEvents TxtToDate As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents TxtPtname As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtDoctor As System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents OptCompleted As System.Web.UI.HtmlControls.HtmlInputRadioButton
    Protected WithEvents btnSearch As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnClear As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents UpdatePanel1 As System.Web.UI.UpdatePanel
    Protected WithEvents rptProcReq As System.Web.UI.WebControls.Repeater
    Protected WithEvents updPanel1 As System.Web.UI.UpdatePanel
    Protected WithEvents ApprovalDiv As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnClose As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Runs only on the first request and not on postbacks: the session is checked first, then the
    ''' grid gets its default pending list.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If IsPostBack = False Then
            Dim Fun As New GenFunction
            Fun.CheckSession()
            LoadPatient()
        End If

    End Sub
    ''' <summary>
    ''' Fills the repeater with the default list: status "P", no date range, and empty patient,
    ''' name, doctor and procedure filters. The user comes from the session and the module from the
    ''' request. It always returns True.
    ''' </summary>
    Private Function LoadPatient() As Boolean
        Dim Dt As DataTable = New DataTable
        Dim BL As New CareDeskBLL
        Dt = BL.GetPendingProcedure("P", Session("UserCode"), Nothing, Nothing, "", "", "", "", Request("Module"))
        rptProcReq.DataSource = Dt
        rptProcReq.DataBind()
        Return True
    End Function
    ''' <summary>
    ''' Search handler. It normalises the patient number and reads the optional date range. It stops
    ''' with a client warning if a doctor or procedure was typed but not picked. It then rebinds the
    ''' grid and relabels the date column for the chosen status.
    ''' </summary>
    Protected Sub BtnShow_ServerClick(sender As Object, e As EventArgs) Handles btnSearch.ServerClick
        Dim Dt As DataTable = New DataTable
        Dim Bl As New CareDeskBLL
        Dim Fun As New GenFunction
        Dim FDate As Date
        Dim TDate As Date


        ' A typed patient number is passed through PatientNumberConvert. The script writes the
        ' converted value back into the box in the browser as well.
        If Txtptno.Value.Trim.Length > 0 Then
            Dim objPat As New PatientBLL
            Txtptno.Value = objPat.PatientNumberConvert(Txtptno.Value.Trim)
            RunScript("$('#Txtptno').val('" & Txtptno.Value & "')")
        End If

        ' FDate and TDate go to ConvertToDate with the format "dd/MM/yyyy hh:mm:ss tt". If a box
        ' is empty, its variable keeps the default Date value when it is passed to
        ' GetPendingProcedure.
        If Not txtFromDate.Value.Trim = "" Then
            Fun.ConvertToDate(txtFromDate.Value, FDate, "dd/MM/yyyy hh:mm:ss tt")
        End If
        If Not TxtToDate.Value.Trim = "" Then
            Fun.ConvertToDate(TxtToDate.Value, TDate, "dd/MM/yyyy hh:mm:ss tt")
        End If

        ' Text in the doctor box with no code in hdndocode means no doctor was chosen from the
        ' list. The search is abandoned so a free-typed name is never used as a filter.
        If Not txtDoctor.Value = "" Then
            If hdndocode.Value = "" Then
                Fun.RunScript(Me, "ShowError('Warning','Please select a valid doctor'); $('#txtDoctor').focus(); ", False)
                txtDoctor.Focus()
                Exit Sub
            End If
        End If

        ' Same rule for the procedure: text without a code in hdnPdCode blocks the search.
        If Not txtProcedure.Value = "" Then
            If hdnPdCode.Value = "" Then
                Fun.RunScript(Me, "ShowError('Warning','Please select a valid procedure'); $('#txtProcedure').focus(); ", False)
                txtProcedure.Focus()
                Exit Sub
            End If
        End If

        ' Status is "C" only when the Completed option is checked; otherwise it is "P", so the
        ' search falls back to pending. Doctor and procedure are filtered by their hidden codes,
        ' not by the visible text.
        Dt = Bl.GetPendingProcedure(IIf(OptCompleted.Checked, "C", "P"), Session("UserCode"), FDate, TDate, Txtptno.Value, TxtPtname.Value, hdndocode.Value, hdnPdCode.Value, Request("Module"))
        rptProcReq.DataSource = Dt
        rptProcReq.DataBind()

        ' The header cell and the date placeholders switch to match the status just searched. In
        ' completed mode they read "Completed Date" and "Completed Date From/To".
        If OptCompleted.Checked = True Then
            RunScript("$('#thbill').html('Completed Date');$('#txtFromDate').attr('placeholder','Completed Date From');$('#TxtToDate').attr('placeholder','Completed Date To');")
        Else
            RunScript("$('#thbill').html('Bill Date');$('#txtFromDate').attr('placeholder','Bill Date From');$('#TxtToDate').attr('placeholder','Bill Date To');")
        End If

    End Sub
    ''' <summary>
    ''' Each call uses a fresh GUID as the key. ScriptManager registers a script only once per key,
    ''' so the fixed key would let a second call in the same request be dropped.
    ''' </summary>
    Private Sub RunScript(Script As String)
        'Registers a script to run on the page once its controls are there
        ScriptManager.RegisterStartupScript(Me, Me.GetType(), Guid.NewGuid().ToString(), Script, True)
    End Sub
    ''' <summary>
    ''' A shared page method called from client script. It returns one HTML string: a patient header
    ''' followed by the procedure table for one bill. It reads the keys BillDate, filter, BmcSlno,
    ''' ptno and DocName from paramData and does not use the session.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function LoadPendingRequest(paramData As Dictionary(Of String, String)) As String
        Dim bllObj As New CareDeskBLL
        Dim Dt_Pat As New DataTable
        Dim dt As New DataTable
        Dim SrcHead As String = ""
        Dim Fun As New GenFunction
        Dim Dtchecked As New DataTable
        Dim IpvoBLL As New IPVerbalOrderBLL
        Dim DtOrder As New DataTable
        Dim Bdate As Date
        Dim strAge As String
        Dim strSex As String
        Dim objPat As New PatientBLL
        Dim NurseRemarks As String = String.Empty
        Try
            ' BillDate is parsed with the same format the grid uses. It is then passed with the
            ' filter and BmcSlno to GetPendingProcedureList.
            Fun.ConvertToDate(paramData("BillDate"), Bdate, "dd/MM/yyyy hh:mm:ss tt")
            dt = bllObj.GetPendingProcedureList(paramData("filter"), Bdate, paramData("BmcSlno"))
            SrcHead = ""
            SrcHead += "<div id='dvPat'style='width:90%;margin-top: 0px;box-sizing: border-box;height:5%;'>"
            SrcHead += "<label style='font-size: 14px;line-height: 14px;margin: 0px 10px;float: left;display: block;border-left: 5px solid rgb(254, 165, 0);font-weight: bold;padding: 3px;'>" & paramData("ptno") & "</label>"
            ' The header always shows the patient number. Name and age/sex labels are added only
            ' when GetPatientById returns a row. A null name or a null sex/year-age still emits an
            ' empty label, so the layout keeps its slots.
            Dt_Pat = objPat.GetPatientById(paramData("ptno"), "", "", "", "")
            If Dt_Pat.Rows.Count > 0 Then
                If Not IsDBNull(Dt_Pat.Rows(0)("PTC_PTNAME")) Then
                    SrcHead += "<label style='font-size: 14px;line-height: 14px;margin: 0px 10px;float: left;display: block;border-left: 5px solid rgb(254, 165, 0);font-weight: bold;padding: 3px;'>" & StrConv(Dt_Pat.Rows(0)("PTC_PTNAME").ToString, VbStrConv.ProperCase) + "</label>"
                Else
                    SrcHead += "<label style='font-size: 14px;line-height: 14px;margin: 0px 10px;float: left;display: block;border-left: 5px solid rgb(254, 165, 0);font-weight: bold;padding: 3px;'></label>"
                End If
                If Not IsDBNull(Dt_Pat.Rows(0)("PTC_SEX")) And Not IsDBNull(Dt_Pat.Rows(0)("PTN_YEARAGE")) Then

                    strAge = ""

                    ' Only non-zero age parts are used, each separated by a space. For example, 5
                    ' years, 3 months and 0 days gives "5Y 3M". Together with sex "M" the label
                    ' reads "5Y 3M/Male".
                    If Dt_Pat.Rows(0)("PTN_YEARAGE") > 0 Then
                        If strAge <> "" Then strAge = strAge & "/ "
                        strAge = strAge & Dt_Pat.Rows(0)("PTN_YEARAGE") & "Y"
                    End If

                    If Dt_Pat.Rows(0)("PTN_MONTHAGE") > 0 Then
                        If strAge <> "" Then strAge = strAge & " "
                        strAge = strAge & Dt_Pat.Rows(0)("PTN_MONTHAGE") & "M"
                    End If

                    If Dt_Pat.Rows(0)("PTN_DAYAGE") > 0 Then
                        If strAge <> "" Then strAge = strAge & " "
                        strAge = strAge & Dt_Pat.Rows(0)("PTN_DAYAGE") & "D"
                    End If


                    strSex = ""
                    ' Codes M, F and T map to their words. "O" and any other code both show as
                    ' "Other".
                    Select Case Dt_Pat.Rows(0)("PTC_SEX")
                        Case "M"
                            strSex = "Male"
                        Case "F"
                            strSex = "Female"
                        Case "T"
                            strSex = "Transgender"
                        Case "O"
                            strSex = "Other"
                        Case Else
                            strSex = "Other"
                    End Select

                    SrcHead += "<label style='font-size: 14px;line-height: 14px;margin: 0px 10px;float: left;display: block;border-left: 5px solid rgb(254, 165, 0);font-weight: bold;padding: 3px;'>" & strAge & "/" & strSex & "</label>"
                Else
                    SrcHead += "<label style='font-size: 14px;line-height: 14px;margin: 0px 10px;float: left;display: block;border-left: 5px solid rgb(254, 165, 0);font-weight: bold;padding: 3px;'></label>"
                End If
            End If
            SrcHead = SrcHead + "</div>"

            Dim GRidCnt As Integer = 0
            ' With rows, a table is built under a heading for the filter. With no rows, or a null
            ' table, a "No procedure is pending" message is shown instead.
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                SrcHead += "<div id='dvProc' style='width: 100%;margin-top:2px;padding:5px;box-sizing:border-box;height:95%;' class='TSDashBoard SixtyPerW LGBorder '>"
                If paramData("filter") = "C" Then
                    SrcHead += "<h4 style='font-size:15px;'>Completed Procedure List</h4>"
                Else
                    SrcHead += "<h4 style='font-size:15px;'>Pending Procedure List</h4>"
                End If

                SrcHead = SrcHead + "<div class='DashContent' style='margin-bottom: 0px;width:100%;height:80%;overflow-auto;' >"
                SrcHead = SrcHead + "<table id='TblProcPending' runat='server' class='CommonTable' style='width: 100%;padding: 0px;margin-top: 1px;' cellpadding='0px' cellspacing='0px' >"
                SrcHead = SrcHead + "<tr>"
                SrcHead = SrcHead + "<th class='TableHead'>Sl#</th>"
                If paramData("filter") = "C" Then
                    SrcHead = SrcHead + "<th class='TableHead'>Completed Date</th>"
                Else
                    SrcHead = SrcHead + "<th class='TableHead'>Bill Date</th>"
                End If

                SrcHead = SrcHead + "<th class='TableHead' style='white-space:initial'>Procedure</th>"
                SrcHead = SrcHead + "<th class='TableHead'>Doctor</th>"
                SrcHead = SrcHead + "<th class='TableHead'>Doctor's remarks</th>"
                SrcHead = SrcHead + "<th class='TableHead'>Remarks</th>"
                SrcHead = SrcHead + "<th class='TableHead'>Mark</th>"
                SrcHead = SrcHead + "</tr>"

                ' GRidCnt is the 1-based row number. It is shown in the Sl# column and suffixed to
                ' the hidden inputs and remark boxes, so each row's codes and remark can be found
                ' by the same index.
                GRidCnt = 0

                For Each Dtrow As DataRow In dt.Rows
                    GRidCnt = GRidCnt + 1
                    NurseRemarks = String.Empty
                    SrcHead = SrcHead + "<tr class='clsSel'>"
                    SrcHead = SrcHead + "<td class='TableData'>" & GRidCnt & "</td>"
                    ' LstDate fills the date column, whether it is headed Bill Date or Completed
                    ' Date.
                    SrcHead = SrcHead & "<td class='TableData'>" & Fun.GetDateString(Dtrow("LstDate"), "dd/MM/yyyy hh:mm:ss tt") & "</td>"
                    SrcHead = SrcHead + "<td class='TableData'>" & IIf(IsDBNull(Dtrow("PDC_DESC")), "", Dtrow("PDC_DESC")) & " <input type='hidden'id='hdnPdCode" & GRidCnt & "' value=" & Dtrow("pd_code") & " runat='server'></td>"
                    ' Every row shows the same doctor name and BmcSlno, taken from paramData
                    ' rather than from the row.
                    SrcHead = SrcHead + "<td class='TableData'>" & paramData("DocName") & "<input type='hidden' id='hdnBmcSlno" & GRidCnt & "' value=" & paramData("BmcSlno") & " runat='server' ></td>"
                    ' The doctor's remark is HTML-encoded. A null remark shows as empty.
                    SrcHead = SrcHead + "<td class='TableData' style='width: 25%;'>" & HttpUtility.HtmlEncode(IIf(IsDBNull(Dtrow("remarks")), "", Dtrow("remarks"))) & "</td>"
                    If Not IsDBNull(Dtrow("bmc_nursremark")) AndAlso Not String.IsNullOrEmpty(Dtrow("bmc_nursremark")) Then
                        ' Apostrophes become &apos; because the nurse remark is placed inside
                        ' single-quoted value and title attributes. A raw quote would end the
                        ' attribute early.
                        NurseRemarks = Dtrow("bmc_nursremark").Replace("'", "&apos;")
                    End If
                    ' For completed rows where bmc_nursmarked is not null, the remark box is
                    ' disabled and the checkbox starts checked. All other rows get an editable
                    ' remark box and an unchecked box. The checkbox id is "chk" plus the procedure
                    ' code.
                    If paramData("filter") = "C" And Not IsDBNull(Dtrow("bmc_nursmarked")) Then
                        SrcHead = SrcHead + "<td class=""TableData""><input class=""tdRemarks"" type=""text"" disabled=""disabled"" style=""width:95%;"" maxlength=""1000"" id =""TxtRemarks" & GRidCnt & """ value='" & NurseRemarks & "' title='" & NurseRemarks & "'></td>"
                        SrcHead = SrcHead + "<td class='TableData'><input type='checkbox' checked id ='chk" & Dtrow("pd_code") & "' runat='server'></td>"
                    Else
                        SrcHead = SrcHead + "<td class=""TableData""><input type=""text"" style=""width:93%;"" maxlength=""1000"" id =""TxtRemarks" & GRidCnt & """ value='" & NurseRemarks & "' ></td>"
                        SrcHead = SrcHead + "<td class='TableData'><input type='checkbox'  id ='chk" & Dtrow("pd_code") & "' runat='server'></td>"
                    End If
                    SrcHead = SrcHead + "</tr>"

                Next
                ' Closes the table, the content div and the dvProc div.
                SrcHead = SrcHead + "</table></div></div>"
            Else
                SrcHead += "<div id='dvProc' style='width: 100%;margin-top:2px;padding:5px;box-sizing:border-box;height:95%;' class='TSDashBoard SixtyPerW LGBorder '>"
                SrcHead += "<div style='float:left;width:100%; margin-top: 10px;text-align: center;color:black;'>No procedure is pending for this patient</div></div></div>"
            End If
            SrcHead = SrcHead + "</div>"
            ' Assigning to the function name sets its return value. The Catch only rethrows, so
            ' errors reach the caller unchanged.
            LoadPendingRequest = SrcHead
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Session is enabled here because the saving user is read from it. Each dictionary is one
    ''' procedure row sent by client script.
    ''' </summary>
    <System.Web.Services.WebMethod(EnableSession:=True)> _
    Public Shared Function Save(paramData As List(Of Dictionary(Of String, String))) As String
        Dim bllObj As New CareDeskBLL
        Dim Dt_Pat As New DataTable
        Dim dt As DataTable
        Dim Fun As GenFunction
        Dim Filter As String = ""
        Dim ChildDto As List(Of NurseProcRequestDto)
        Dim Response As String
        dt = New DataTable
        Fun = New GenFunction
        ChildDto = New List(Of NurseProcRequestDto)
        ' Every entry becomes one NurseProcRequestDto. CBool needs "Select" to hold text that
        ' converts to a Boolean, such as "true" or "false"; other text throws. Filter ends up
        ' holding the last entry's value and is used for the whole batch.
        For i As Integer = 0 To paramData.Count - 1
            'Fetching the parameters from paramData dictionary which has already been fetched from the page from javascript; the user comes from the session
            Dim ProcDto As New NurseProcRequestDto
            ProcDto.ProcUsCode = HttpContext.Current.Session("UserCode")
            ProcDto.ProcNurseRemarks = paramData(i)("Remark")
            ProcDto.ProcBmcSlno = paramData(i)("BmcSlno")
            ProcDto.ProcPdCode = paramData(i)("PdCode")
            ProcDto.ProcMark = CBool(paramData(i)("Select"))
            Filter = paramData(i)("filter")

            ChildDto.Add(ProcDto)
        Next
        ' The session check runs after the list is built, so a lost session returns a sign-in
        ' message and nothing is saved. An empty list returns "No procedure selected". Otherwise
        ' the result of SaveNurseProcedureStatus is returned as a string.
        If String.IsNullOrEmpty(HttpContext.Current.Session("UserCode")) Then
            Response = "Please sign in again"
        ElseIf ChildDto.Count > 0 Then
            Response = CStr(bllObj.SaveNurseProcedureStatus(ChildDto, Filter))
        Else
            Response = "No procedure selected"
        End If
        Return Response
    End Function
    ''' <summary>
    ''' Unbinds the grid and clears the search inputs in the browser. The hidden doctor and
    ''' procedure codes are cleared too, so a later search is not blocked or filtered by stale
    ''' codes.
    ''' </summary>
    Protected Sub btnClear_ServerClick(sender As Object, e As EventArgs) Handles btnClear.ServerClick
        rptProcReq.DataSource = Nothing
        rptProcReq.DataBind()
        RunScript("$('#Txtptno').val('');$('#hdndocode').val('');$('#hdnPdCode').val('');$('#TxtPtname').val('');$('#txtDoctor').val('');$('#txtFromDate').val('');$('#TxtToDate').val('');$('#txtProcedure').val('');$('#Txtptno').focus();")
    End Sub

    ''' <summary>
    ''' Clears every filter on the server and reruns the search handler. With no text in the doctor
    ''' or procedure boxes the validation passes. The grid reloads with no filters under whichever
    ''' status option is still checked.
    ''' </summary>
    Protected Sub btnClose_ServerClick(sender As Object, e As EventArgs) Handles btnClose.ServerClick
        Txtptno.Value = ""
        hdndocode.Value = ""
        hdnPdCode.Value = ""
        TxtPtname.Value = ""
        txtDoctor.Value = ""
        txtFromDate.Value = ""
        TxtToDate.Value = ""
        txtProcedure.Value = ""

        BtnShow_ServerClick(sender, e)
    End Sub
End Class
