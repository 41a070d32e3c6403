Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>The page only constructs it.</summary>
    Public Class BillingBLL
    End Class

End Namespace

Namespace Cylaza.Mediware.CAS.SqlDataLayer

    ''' <summary>The page only constructs it.</summary>
    Public Class RegistrationDAL
    End Class

End Namespace
