Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction
        ''' <summary>The hospital system's sign-in page; it comes back to ReturnUrl once Session("UserCode") is set.</summary>
        Public Const SignInUrl As String = "~/Login.aspx"

        Public Sub CheckSession()
            Dim Context As HttpContext = HttpContext.Current
            If String.IsNullOrEmpty(CStr(Context.Session("UserCode"))) Then
                Context.Response.Redirect(SignInUrl & "?ReturnUrl=" & HttpUtility.UrlEncode(Context.Request.RawUrl), True)
            End If
        End Sub

        ''' <summary>Parses Text with Format, or with its date part alone; leaves Value as it was when Text is neither.</summary>
        Public Function ConvertToDate(ByVal Text As String, ByRef Value As Date, ByVal Format As String) As Boolean
            Dim Parsed As Date
            If Not Date.TryParseExact(If(Text, "").Trim, {Format, Format.Split(" "c)(0)}, CultureInfo.CurrentCulture, DateTimeStyles.None, Parsed) Then Return False
            Value = Parsed
            Return True
        End Function

        ''' <summary>Runs Script in the browser after a full or an async postback: as a client script block, or at the end of the form.</summary>
        Public Sub RunScript(ByVal Page As Page, ByVal Script As String, ByVal ClientBlock As Boolean)
            If ClientBlock Then
                ScriptManager.RegisterClientScriptBlock(Page, Page.GetType(), Guid.NewGuid().ToString(), Script, True)
            Else
                ScriptManager.RegisterStartupScript(Page, Page.GetType(), Guid.NewGuid().ToString(), Script, True)
            End If
        End Sub

        Public Function GetDateString(ByVal Value As Object, ByVal Format As String) As String
            If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
            Return CDate(Value).ToString(Format)
        End Function
    End Class
End Namespace
