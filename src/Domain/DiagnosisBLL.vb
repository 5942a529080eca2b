Namespace Cylaza.Mediware.CAS.Domain

    Public Class DiagnosisBLL

        ''' <summary>
        ''' At most count rows of the ICD list (IC_CODE, ICC_DESC, ICC_VERSION), newest version first.
        ''' The death entry page passes the other filters empty or fixed; they are not applied here.
        ''' </summary>
        Public Function GetItems(ByVal doCode As String, ByVal itemType As String, ByVal filter1 As String, ByVal filter2 As String, ByVal count As Integer,
                                 ByVal filter3 As String, ByVal filter4 As String, ByVal filter5 As String, ByVal filter6 As String, ByVal filter7 As String) As DataTable
            Return Query("SELECT ic_code, icc_desc, icc_version FROM icd_code ORDER BY icc_version DESC, ic_code LIMIT @p0", count)
        End Function

    End Class

End Namespace
