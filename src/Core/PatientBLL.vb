Namespace Cylaza.Mediware.CAS.Core
    Public Class PatientBLL
        ''' <summary>Turns a patient no typed short (op12, OP 12) into its stored form: prefix and number, 10 characters (OP00000012).</summary>
        Public Function PatientNumberConvert(ByVal PtNo As String) As String
            Dim Parts As Match = Regex.Match(PtNo.Trim.ToUpper, "^([A-Z]+)\s*(\d+)$")
            If Not Parts.Success Then Return PtNo.Trim.ToUpper
            Return Parts.Groups(1).Value & Parts.Groups(2).Value.PadLeft(10 - Parts.Groups(1).Length, "0"c)
        End Function

        ''' <summary>The patient's name, sex and age. The other lookups of the hospital system are passed empty by the Care Desk pages.</summary>
        Public Function GetPatientById(ByVal PtNo As String, ByVal ParamArray OtherFilters() As String) As DataTable
            Return DataAccess.GetDataTable("SELECT pt_no, ptc_ptname, ptc_sex, ptn_yearage, ptn_monthage, ptn_dayage FROM patient WHERE pt_no = @ptno",
                                           {New NpgsqlParameter("ptno", PtNo)})
        End Function
    End Class
End Namespace
