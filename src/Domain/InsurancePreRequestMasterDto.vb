Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Has no members, so an instance carries no data.
    ''' </summary>
    Public Class InsurancePreRequestMasterDto
    End Class
End Namespace
