''' <summary>A browser's session on the running site, whose address the setting CAREDESK_URL gives.</summary>
Public Class Site
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("CAREDESK_URL"), "http://127.0.0.1:8080")
    Public Const PagePath As String = "/CareDesk/PendingProcedure.aspx"
    Public Shared ReadOnly Json As New JavaScriptSerializer()

    Public ReadOnly Client As HttpClient
    ''' <summary>The page as last served, whose hidden fields the next postback sends back.</summary>
    Public Html As String
    ''' <summary>The page's query string, as the browser was sent to it.</summary>
    Public Query As String

    Public Sub New()
        Client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False}) With {.BaseAddress = New Uri(BaseUrl)}
    End Sub

    ''' <summary>Signs in through the stand-in and opens the page, as the browser is sent.</summary>
    Public Shared Function SignedIn(ByVal UserCode As String, Optional ByVal Query As String = "?Module=OP") As Site
        Dim Browser As New Site() With {.Query = Query}
        Dim Answer = Browser.Client.PostAsync("/Login.aspx?ReturnUrl=" & Uri.EscapeDataString(PagePath & Query),
            New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserCode", UserCode}, {"HoCode", "H01"}})).Result
        Browser.Html = Browser.Client.GetStringAsync(Answer.Headers.Location.OriginalString).Result
        Return Browser
    End Function

    ''' <summary>The page's form as the browser posts it for EventTarget, with Fields typed in; an async postback when Async.</summary>
    Public Function PostBack(ByVal EventTarget As String, ByVal Fields As Dictionary(Of String, String), Optional ByVal Async As Boolean = True) As String
        Dim Form As New Dictionary(Of String, String)
        For Each Hidden As Match In Regex.Matches(Html, "name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            Form(Hidden.Groups(1).Value) = WebUtility.HtmlDecode(Hidden.Groups(2).Value)
        Next
        For Each Box In {"txtFromDate", "TxtToDate", "Txtptno", "TxtPtname", "txtDoctor", "txtProcedure", "hdndocode", "hdnPdCode"}
            Form(Box) = ""
        Next
        Form("OptPending") = "OptPending"
        Form("__EVENTTARGET") = EventTarget
        For Each Field In Fields
            Form(Field.Key) = Field.Value
        Next
        Dim Request As New HttpRequestMessage(HttpMethod.Post, PagePath & Query)
        If Async Then
            Form("ScriptManager1") = "UpdatePanel1|" & EventTarget
            Form("__ASYNCPOST") = "true"
            Request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        End If
        Request.Content = New FormUrlEncodedContent(Form)
        Return Client.SendAsync(Request).Result.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>Calls a web method of the page with JSON, as the page's script does, and returns its answer.</summary>
    Public Function PageMethod(ByVal Name As String, ByVal ParamData As Object) As String
        Dim Content As New StringContent(Json.Serialize(New Dictionary(Of String, Object) From {{"paramData", ParamData}}), Text.Encoding.UTF8, "application/json")
        Dim Answer = Client.PostAsync(PagePath & "/" & Name, Content).Result
        Return CStr(Json.Deserialize(Of Dictionary(Of String, Object))(Answer.Content.ReadAsStringAsync().Result)("d"))
    End Function

    ''' <summary>The patient numbers of the list's rows, in order.</summary>
    Public Shared Function ListedPatients(ByVal Html As String) As String()
        Return Regex.Matches(Html, "lblPtno_\d+"">([^<]*)<").Cast(Of Match).Select(Function(M) M.Groups(1).Value).ToArray()
    End Function
End Class
