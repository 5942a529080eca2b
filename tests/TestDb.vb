Imports Cylaza.Mediware.CAS.Domain

''' <summary>
''' The test database, the one the served page uses (App.config): rows of the tests' own, written
''' through the data layer's DataAccess.Scalar.
''' </summary>
Public Module TestDb

    Public Function NewId() As String
        Return "T" & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpperInvariant()
    End Function

    ''' <summary>The latest death entry (DR_SLNO) of the patient.</summary>
    Public Function LatestEntry(ByVal ptNo As String) As String
        Return Scalar("SELECT MAX(dr_slno) FROM death_register WHERE pt_no = @p0", ptNo).ToString()
    End Function

    ''' <summary>A new patient, with an open admission when admitted is given and a visit when visited is.</summary>
    Public Function NewPatient(ByVal admitted As DateTime?, ByVal visited As DateTime?) As String
        Dim ptNo As String = NewId()
        Scalar("INSERT INTO patient (pt_no, sa_code, ptc_ptname, ptc_loadd1, ptc_sex, ptn_yearage) VALUES (@p0, '1', 'Test Patient', 'Test Street', 'M', 70)", ptNo)
        If admitted.HasValue Then Scalar("INSERT INTO ip_admission (ip_no, pt_no, ipd_date, bd_code, do_code) VALUES (@p0, @p0, @p1, 'B101', 'D01')", ptNo, admitted.Value)
        If visited.HasValue Then Scalar("INSERT INTO visit (vsc_slno, pt_no, vsd_date) VALUES (@p0, @p0, @p1)", ptNo, visited.Value)
        Return ptNo
    End Function

End Module
