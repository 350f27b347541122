Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>The Bed Shift page creates one and calls nothing on it.</summary>
    Public Class RefundRequestBLL
    End Class
End Namespace
