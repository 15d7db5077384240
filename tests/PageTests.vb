''' <summary>The page's jobs (shared/JOBS.md) over HTTP against the running site and its sample data.</summary>
Public Class PageTests
    ''' <summary>
    ''' Builds the paramData that LoadPendingRequest takes. BillDate stays empty for pending bills
    ''' and must hold the listed completion time for filter C.
    ''' </summary>
    Private Shared Function Bill(ByVal BmcSlno As String, ByVal Filter As String, Optional ByVal BillDate As String = "") As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"ptno", ""}, {"BmcSlno", BmcSlno}, {"BillDate", BillDate}, {"filter", Filter}, {"DocName", "Dr"}}
    End Function

    ''' <summary>
    ''' A done mark is sent with filter P and a return to pending with C. Select carries the tick as
    ''' lower-case true or false.
    ''' </summary>
    Private Shared Function Mark(ByVal BmcSlno As String, ByVal PdCode As String, ByVal Remark As String, ByVal Done As Boolean) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"usercode", "NURSE1"}, {"Remark", Remark}, {"BmcSlno", BmcSlno}, {"PdCode", PdCode},
                                                        {"Select", Done.ToString.ToLower}, {"filter", If(Done, "P", "C")}}
    End Function

    ''' <summary>The date a row of the list shows for the patient, as the page's script sends it back.</summary>
    Private Shared Function ListedDate(ByVal Html As String, ByVal PtNo As String) As String
        ' The lookahead lets the date span match only if this patient's lblPtno span follows
        ' before any other lblDate, so the date comes from that patient's own row.
        Return Regex.Match(Html, "lblDate_\d+"">([^<]*)</span>(?=(?:(?!lblDate_).)*lblPtno_\d+"">" & PtNo & "<)", RegexOptions.Singleline).Groups(1).Value
    End Function

    <Fact>
    Public Sub SignInLeadsBackToTheUsersDepartmentList()
        ' Without a session the page answers 302 to the sign-in page. AllowAutoRedirect is off in
        ' Site, so the redirect itself is visible.
        Dim Stranger As New Site()
        Dim Answer = Stranger.Client.GetAsync(Site.PagePath & "?Module=OP").Result
        Assert.Equal(HttpStatusCode.Found, Answer.StatusCode)
        Assert.StartsWith("/Login.aspx?ReturnUrl=", Answer.Headers.Location.OriginalString)

        Dim Nurse = Site.SignedIn("NURSE1")
        Assert.Contains("var UserCode = 'NURSE1';", Nurse.Html)
        ' Only NURSE1's department and the OP module are listed, ordered by date and then by bill.
        Assert.Equal({"OP00000012", "OP00000015"}, Site.ListedPatients(Nurse.Html))
        Assert.Contains(">01/12/2026 09:15:00", Nurse.Html)
    End Sub

    <Fact>
    Public Sub ListDependsOnDepartmentAndModule()
        ' NURSE2's department sees one bill and an unknown user sees none. Module IP lists only
        ' in-patient bills, and an empty query lists every module.
        Assert.Equal({"OP00000015"}, Site.ListedPatients(Site.SignedIn("NURSE2").Html))
        Assert.Empty(Site.ListedPatients(Site.SignedIn("NOBODY").Html))
        Assert.Equal({"IP00000003"}, Site.ListedPatients(Site.SignedIn("NURSE1", "?Module=IP").Html))
        Assert.Equal({"OP00000012", "OP00000015", "IP00000003"}, Site.ListedPatients(Site.SignedIn("NURSE1", "").Html))
    End Sub

    <Fact>
    Public Sub EveryPieceOfThePageStandsAtItsSeam()
        Dim Html = Site.SignedIn("NURSE1").Html
        ' Each pattern pins two neighbouring pieces of the markup in order, so moving or dropping
        ' a block of the page fails the match for that seam.
        For Each Seam In {
            "custom\.css""[^>]*/><script type=""text/javascript"" src=""\.\./node_modules/jquery/",
            "</script>\s*<link href=""\.\./CSS/jquery\.datetimepicker\.css""[^>]*/><script type=""text/javascript"" src=""\.\./node_modules/jquery-datetimepicker/",
            "function ShowError\(title, text",
            "function ValidAlphabet\(e\)",
            "function alphabetOnly\(e\)",
            "var UserCode = 'NURSE1';\s*var MHCode = 'H01';\s*var EntryFrom = 'OP';\s*// Runs after",
            "\{ usercode: 'NURSE1', Select: 'true' \}",
            "\{ usercode: 'NURSE1', Select: 'false' \}",
            "</script>\s*</head>",
            "id=""hdnParamData"" type=""hidden"" /><div class=""PageTitle"">",
            "</div>\s*<div id=""UpdatePanel1"">\s*<div class=""SearchPanel"">",
            "<td>\s*<input name=""txtFromDate""[^>]*/></td>\s*<td>\s*<input name=""Txtptno""[^>]*/></td>\s*<td>\s*<input name=""txtProcedure""",
            "id=""OptPending""[^>]*/><label for=""OptPending"">",
            "</tr>\s*<tr>\s*<td>\s*<input name=""TxtToDate""[^>]*/></td>\s*<td>\s*<input name=""TxtPtname""[^>]*/></td>\s*<td>\s*<input name=""txtDoctor""",
            "id=""OptCompleted""[^>]*/><label for=""OptCompleted"">",
            "<td>\s*<input[^>]*id=""btnSearch""",
            "</div>\s*</div>\s*</div><div class=""ListTitle"">[^<]*</div>\s*<div id=""updPanel1"">\s*<table style=""width: 100%;"">",
            "<div class=""ListBox"">\s*<table id=""tblProcReq"" class=""CommonTable"">",
            "id=""thbill"">Bill Date</th>",
            "</tr>\s*<tr class=""tr"">",
            "</table>\s*</div>\s*</td>\s*</tr>\s*</table>\s*</div><div id=""divPopup"" style=""display: none;"">\s*<div id=""ApprovalDiv""",
            "</div><input type=""button"" id=""btnSave""[^>]*/>\s*<input[^>]*id=""btnClose""[^>]*/>\s*</div>"}
            Assert.Matches(Seam, Html)
        Next
    End Sub

    <Fact>
    Public Sub SearchFiltersTheListByEachBox()
        Dim Nurse = Site.SignedIn("NURSE1")
        ' A short patient number is padded by PatientNumberConvert and written back into the box
        ' by script in the async answer.
        Dim ShortNo = Nurse.PostBack("btnSearch", New Dictionary(Of String, String) From {{"Txtptno", "op12"}})
        Assert.Equal({"OP00000012"}, Site.ListedPatients(ShortNo))
        Assert.Contains("$('#Txtptno').val('OP00000012')", ShortNo)
        Assert.Contains("$('#thbill').html('Bill Date')", ShortNo)

        Assert.Equal({"OP00000015"}, Site.ListedPatients(Nurse.PostBack("btnSearch", New Dictionary(Of String, String) From {{"TxtPtname", "rAVi"}})))
        ' From and to on the same day still find that day's bill, since dates compare by day.
        Assert.Equal({"OP00000015"}, Site.ListedPatients(Nurse.PostBack("btnSearch", New Dictionary(Of String, String) From {{"txtFromDate", "03/12/2026"}, {"TxtToDate", "03/12/2026"}})))
        ' A doctor filter needs the hidden code picked from the lookup, not only the typed name.
        Assert.Equal({"OP00000015"}, Site.ListedPatients(Nurse.PostBack("btnSearch", New Dictionary(Of String, String) From {{"txtDoctor", "Arun Rao"}, {"hdndocode", "D002"}})))
        Assert.Equal({"OP00000012"}, Site.ListedPatients(Nurse.PostBack("btnSearch", New Dictionary(Of String, String) From {{"txtProcedure", "Suture Removal"}, {"hdnPdCode", "P002"}})))

        ' OptPending names the radio group, so the value OptCompleted switches the search to
        ' completed procedures.
        Dim Completed = Nurse.PostBack("btnSearch", New Dictionary(Of String, String) From {{"OptPending", "OptCompleted"}})
        Assert.Equal({"OP00000015", "OP00000020"}, Site.ListedPatients(Completed))
        ' StartsWith is used because the shown date carries an AM/PM part after the time.
        Assert.StartsWith("03/12/2026 03:00:05", ListedDate(Completed, "OP00000015"))
        Assert.Contains("$('#thbill').html('Completed Date')", Nurse.PostBack("btnSearch", New Dictionary(Of String, String) From {{"OptPending", "OptCompleted"}, {"Txtptno", "op15"}}))
    End Sub

    <Fact>
    Public Sub SearchRefusesANameNotPickedFromItsList()
        Dim Nurse = Site.SignedIn("NURSE1")
        ' A name typed without the code from the lookup is refused with a warning instead of being
        ' searched.
        Assert.Contains("ShowError('Warning','Please select a valid doctor')", Nurse.PostBack("btnSearch", New Dictionary(Of String, String) From {{"txtDoctor", "Arun"}}))
        Assert.Contains("ShowError('Warning','Please select a valid procedure')", Nurse.PostBack("btnSearch", New Dictionary(Of String, String) From {{"txtProcedure", "ECG"}}))
    End Sub

    <Fact>
    Public Sub LookupOffersMatchingDoctorsAndProcedures()
        Dim Browser As New Site()
        ' Posts JSON as the page's script does and unwraps the d member that the script service
        ' wraps the list in.
        Dim Ask = Function(Method As String, Text As String) Site.Json.Deserialize(Of Dictionary(Of String, List(Of Dictionary(Of String, String))))(
            Browser.Client.PostAsync("/CareDesk/Lookup.asmx/" & Method, New StringContent("{""Text"":""" & Text & """}", System.Text.Encoding.UTF8, "application/json")) _
            .Result.Content.ReadAsStringAsync().Result)("d")
        Dim Doctors = Ask("GetDoctors", "me")
        ' Both doctors' names contain "me"; the one starting with it comes first.
        Assert.Equal({"D001", "D003"}, Doctors.Select(Function(D) D("code")))
        Assert.Equal("Meera Nair", Doctors(0)("name"))
        ' Single also asserts that exactly one procedure contains "wou".
        Assert.Equal("P001", Ask("GetProcedures", "wou").Single()("code"))
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheListAndTheBoxes()
        ' Clear ignores the typed number: the list empties, and the boxes and hidden codes are
        ' reset by script.
        Dim Cleared = Site.SignedIn("NURSE1").PostBack("btnClear", New Dictionary(Of String, String) From {{"Txtptno", "OP00000012"}})
        Assert.Empty(Site.ListedPatients(Cleared))
        Assert.Contains("$('#Txtptno').val('');$('#hdndocode').val('');$('#hdnPdCode').val('')", Cleared)
    End Sub

    <Fact>
    Public Sub OpeningABillShowsThePatientAndItsProcedures()
        Dim Nurse = Site.SignedIn("NURSE1")
        ' Opening a pending bill shows the patient's details, then the bill's pending procedures
        ' with their remarks.
        Dim Pending = Nurse.PageMethod("LoadPendingRequest", New Dictionary(Of String, String) From {
            {"ptno", "OP00000012"}, {"BmcSlno", "1"}, {"BillDate", "01/12/2026 09:15:00 am"}, {"filter", "P"}, {"DocName", "Meera Nair"}})
        Assert.Contains(">Anita Sharma<", Pending)
        Assert.Contains(">30Y 2M/Female<", Pending)
        Assert.Contains("Suture Removal", Pending)
        Assert.Contains("Daily dressing, left foot", Pending)
        ' The remark comes back HTML-encoded, with < and & as entities.
        Assert.Contains(">Remove if wound &lt;2 cm &amp; dry<", Pending)

        ' The completion time is read from the completed list, since GetPendingProcedureList
        ' matches it exactly; any other time would find nothing.
        Dim Completed = Nurse.PageMethod("LoadPendingRequest", Bill("2", "C", ListedDate(Nurse.PostBack("btnSearch", New Dictionary(Of String, String) From {{"OptPending", "OptCompleted"}}), "OP00000015")))
        Assert.Contains("IM Injection", Completed)
        Assert.Contains("value='Given, right gluteal'", Completed)
        ' Only procedures completed at that time appear, not the bill's others.
        Assert.DoesNotContain("Wound Dressing", Completed)
        ' A bill without pending procedures gives a message instead of rows.
        Assert.Contains("No procedure is pending for this patient", Nurse.PageMethod("LoadPendingRequest", Bill("6", "P")))
    End Sub

    <Fact>
    Public Sub SaveMarksDoneAndReopens()
        Dim Nurse = Site.SignedIn("NURSE1", "?Module=IP")
        ' An empty list is answered with a message rather than a count.
        Assert.Equal("No procedure selected", Nurse.PageMethod("Save", New List(Of Object)))
        ' A fresh Site has no session, so Save refuses; the next call still finds the procedure
        ' pending and counts 1.
        Assert.Equal("Please sign in again", New Site().PageMethod("Save", New List(Of Object) From {Mark("3", "P002", "", True)}))
        ' The answer is the count SaveNurseProcedureStatus returns: one procedure changed.
        Assert.Equal("1", Nurse.PageMethod("Save", New List(Of Object) From {Mark("3", "P002", "Patient's sutures out", True)}))
        Assert.Contains("No procedure is pending", Nurse.PageMethod("LoadPendingRequest", Bill("3", "P")))

        ' The completion time is taken as listed, to the second, to open the bill's completed
        ' procedures.
        Dim Marked = ListedDate(Nurse.PostBack("btnSearch", New Dictionary(Of String, String) From {{"OptPending", "OptCompleted"}}), "IP00000003")
        Dim Completed = Nurse.PageMethod("LoadPendingRequest", Bill("3", "C", Marked))
        ' The apostrophe in the saved remark comes back encoded inside the value attribute.
        Assert.Contains("value='Patient&apos;s sutures out'", Completed)

        ' Returning the procedure to pending leaves the sample data as the test found it, so the
        ' tests can run again.
        Assert.Equal("1", Nurse.PageMethod("Save", New List(Of Object) From {Mark("3", "P002", "", False)}))
        Assert.Contains("Suture Removal", Nurse.PageMethod("LoadPendingRequest", Bill("3", "P")))
    End Sub

    <Fact>
    Public Sub CloseClearsTheFiltersAndShowsTheList()
        ' Close is a full postback (Async False); the list comes back unfiltered and the patient
        ' number box empty.
        Dim Closed = Site.SignedIn("NURSE1").PostBack("btnClose", New Dictionary(Of String, String) From {{"Txtptno", "OP00000015"}}, Async:=False)
        Assert.Equal({"OP00000012", "OP00000015"}, Site.ListedPatients(Closed))
        Assert.Matches("<input name=""Txtptno""(?![^>]*value=""OP)", Closed)
    End Sub
End Class
