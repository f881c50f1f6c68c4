Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>The filter a BLL's Retrieve applies.</summary>
    Public Class Criteria
        ''' <summary>The SQL condition of these criteria; empty when there is none, which selects every row.</summary>
        Public Function GetCriteria() As String
            Return String.Empty
        End Function
    End Class
End Namespace
