Namespace Cylaza.Mediware.CAS.Core
    Public Class PhyFileBLL
        ''' <summary>The patient-file categories: those of the given active flag, slno (0: all) and name ("": all).
        ''' The list is the same for every patient and does not depend on sPtNo or the two options.</summary>
        Public Function GetPhyFileCategory(ByVal sActive As String, ByVal sPtNo As String, ByVal iSlno As Integer,
                                           ByVal bOption1 As Boolean, ByVal bOption2 As Boolean, ByVal sName As String) As DataTable
            Return New ClassDbFunctions().GetDataTable(
                "SELECT slno, name FROM phy_file_category WHERE active = @active AND (@slno = 0 OR slno = @slno) AND (@name = '' OR name = @name) ORDER BY slno",
                ClassDbFunctions.Param("active", sActive), ClassDbFunctions.Param("slno", iSlno), ClassDbFunctions.Param("name", sName))
        End Function
    End Class
End Namespace
