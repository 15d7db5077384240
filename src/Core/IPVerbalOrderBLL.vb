Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>In-patient verbal orders; the Pending Procedure page creates it and calls none of its members.</summary>
    Public Class IPVerbalOrderBLL
    End Class
End Namespace
