Namespace Cylaza.Mediware.CAS.Domain

    Public Class MRDPatientLinkingBLL

        ''' <summary>The blocking messages recorded for the patient, column DESCR.</summary>
        Public Function CheckPatientMessage(ByVal ptNo As String) As DataTable
            Return Query("SELECT descr FROM patient_message WHERE pt_no = @p0", ptNo)
        End Function

    End Class

End Namespace
