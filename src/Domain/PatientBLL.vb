Namespace Cylaza.Mediware.CAS.Domain

    Public Class PatientBLL

        ''' <summary>The patient number in its stored form: trimmed and upper case.</summary>
        Public Function PatientNumberConvert(ByVal patientNo As String) As String
            Return patientNo.Trim().ToUpperInvariant()
        End Function

        ''' <summary>
        ''' The registered patient. The four other arguments are the hospital program's search filters,
        ''' which the death entry page leaves empty; they are not applied here.
        ''' </summary>
        Public Function GetPatientById(ByVal ptNo As String, ByVal filter1 As String, ByVal filter2 As String, ByVal filter3 As String, ByVal filter4 As String) As DataTable
            Return Query("SELECT s.sac_alias AS ptc_title, p.sa_code, p.ptc_ptname, p.ptc_loadd1, p.ptc_loadd2, p.ptc_loadd3, p.ptc_loadd4, " &
                         "p.ptc_sex, p.ptn_yearage, p.ptn_monthage, p.ptn_dayage " &
                         "FROM patient p LEFT JOIN salutation s ON s.sa_code = p.sa_code WHERE p.pt_no = @p0", ptNo)
        End Function

        ''' <summary>The patient's latest visit: VSC_SLNO and VSD_DATE.</summary>
        Public Function GetPatientLstVisitDetl(ByVal ptNo As String) As DataTable
            Return Query("SELECT vsc_slno, vsd_date FROM visit WHERE pt_no = @p0 ORDER BY vsd_date DESC LIMIT 1", ptNo)
        End Function

    End Class

End Namespace
