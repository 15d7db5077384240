''' <summary>The rules the page's jobs rest on, called directly.</summary>
Public Class RuleTests
    <Fact>
    Public Sub ConvertToDateTakesTheFormatOrItsDatePart()
        ' ConvertToDate and ToString use the current culture, which supplies the AM/PM
        ' designators, so it is fixed here.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")
        Dim Fun As New GenFunction
        Dim Value As Date
        Dim Shown As String = Fun.GetDateString(#12/3/2026 3:00:05 PM#, "dd/MM/yyyy hh:mm:ss tt")
        Assert.True(Fun.ConvertToDate(Shown, Value, "dd/MM/yyyy hh:mm:ss tt"))
        Assert.Equal(#12/3/2026 3:00:05 PM#, Value)
        ' A date alone is taken through the format's date part, dd/MM/yyyy, at midnight.
        Assert.True(Fun.ConvertToDate("05/12/2026", Value, "dd/MM/yyyy hh:mm:ss tt"))
        Assert.Equal(#12/5/2026#, Value)
        ' 31 February fails both formats, so False is returned and Value keeps 5 December.
        Assert.False(Fun.ConvertToDate("31/02/2026", Value, "dd/MM/yyyy hh:mm:ss tt"))
        Assert.Equal(#12/5/2026#, Value)
        Assert.Equal("", Fun.GetDateString(DBNull.Value, "dd/MM/yyyy"))
    End Sub

    <Fact>
    Public Sub PatientNumberConvertPadsTheShortForm()
        Dim Patients As New PatientBLL
        ' Two letters leave eight digits for the number, so 12 becomes 00000012; a space between
        ' prefix and number is allowed.
        Assert.Equal("OP00000012", Patients.PatientNumberConvert(" op12 "))
        Assert.Equal("IP00000003", Patients.PatientNumberConvert("IP 3"))
        Assert.Equal("OP00000012", Patients.PatientNumberConvert("OP00000012"))
        ' Digits before letters fail the pattern and come back only trimmed and upper-cased.
        Assert.Equal("12AB", Patients.PatientNumberConvert("12ab"))
    End Sub
End Class
