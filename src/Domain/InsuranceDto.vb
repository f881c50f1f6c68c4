Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Has no members, so an instance carries no data.
    ''' </summary>
    Public Class InsuranceDto
    End Class
End Namespace
