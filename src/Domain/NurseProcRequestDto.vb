Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>One procedure of a bill as the nurse marks it on the Pending Procedure page.</summary>
    Public Class NurseProcRequestDto
        Public Property ProcUsCode As String
        Public Property ProcNurseRemarks As String
        Public Property ProcBmcSlno As String
        Public Property ProcPdCode As String
        Public Property ProcMark As Boolean
    End Class
End Namespace
