''' <summary>The doctor and procedure names that the Pending Procedure page offers as the nurse types (JSON).</summary>
<System.Web.Script.Services.ScriptService()>
Public Class CareDesk_Lookup
    Inherits System.Web.Services.WebService

    ''' <summary>
    ''' Called from the page's script as JSON (ScriptService), so the list comes back wrapped in a
    ''' "d" member; each entry has a code and a name.
    ''' </summary>
    <System.Web.Services.WebMethod()>
    Public Function GetDoctors(ByVal Text As String) As List(Of Dictionary(Of String, String))
        Return ToList(New CareDeskBLL().GetDoctors(Text))
    End Function

    <System.Web.Services.WebMethod()>
    Public Function GetProcedures(ByVal Text As String) As List(Of Dictionary(Of String, String))
        Return ToList(New CareDeskBLL().GetProcedures(Text))
    End Function

    ''' <summary>
    ''' Needs columns named code and name, which both CareDeskBLL lookups alias; an empty table
    ''' gives an empty list.
    ''' </summary>
    Private Shared Function ToList(ByVal Dt As DataTable) As List(Of Dictionary(Of String, String))
        Return Dt.Rows.Cast(Of DataRow).Select(Function(Row) New Dictionary(Of String, String) From {{"code", Row("code").ToString}, {"name", Row("name").ToString}}).ToList()
    End Function
End Class
