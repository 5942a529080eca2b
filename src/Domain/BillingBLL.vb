Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Billing of the hospital program. The death entry page only creates it.</summary>
    Public Class BillingBLL
    End Class

End Namespace
