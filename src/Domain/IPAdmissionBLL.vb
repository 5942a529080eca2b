Imports System.Globalization
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Admissions and death entries of the inpatient module.</summary>
    Public Class IPAdmissionBLL

        ''' <summary>The Y/N flag stored for the field; "" when none is stored.</summary>
        Public Function GetdetailsforMANDTBirthEntry(ByVal fieldName As String) As String
            Return If(Scalar("SELECT mf_mandatory FROM mandatory_field WHERE mf_field = @p0", fieldName), "").ToString()
        End Function

        ''' <summary>The next-of-kin relations, columns RE_CODE and REC_DESC.</summary>
        Public Function GetRealtion() As DataTable
            Return Query("SELECT re_code, rec_desc FROM relation ORDER BY re_code")
        End Function

        ''' <summary>The hospital's next death register number: one past the highest saved. Nothing is reserved.</summary>
        Public Function GetSerialNo(ByVal hoCode As String) As String
            Return Scalar("SELECT COALESCE(MAX(dr_no), 0) + 1 FROM death_register WHERE drc_mhcode = @p0", hoCode).ToString()
        End Function

        ''' <summary>"Y" when a death entry exists for the patient, else "N".</summary>
        Public Function ChkDeathEntryDuplication(ByVal ptNo As String) As String
            Return If(CInt(Scalar("SELECT COUNT(*) FROM death_register WHERE pt_no = @p0", ptNo)) > 0, "Y", "N")
        End Function

        ''' <summary>The patient's open (not discharged) admission; no rows when there is none.</summary>
        Public Function Getdata(ByVal ptNo As String, ByVal callFrom As String) As DataTable
            Return Query("SELECT a.ip_no, p.sa_code, s.sac_alias, p.ptc_ptname, p.ptc_loadd1, p.ptc_loadd2, p.ptc_loadd3, p.ptc_loadd4, p.ptc_sex, " &
                         "a.ipd_date, b.bdc_no, n.nsc_desc, a.bd_code, d.doc_name, a.do_code, p.ptn_yearage, p.ptn_monthage, p.ptn_dayage " &
                         "FROM ip_admission a JOIN patient p ON p.pt_no = a.pt_no LEFT JOIN salutation s ON s.sa_code = p.sa_code " &
                         "LEFT JOIN bed b ON b.bd_code = a.bd_code LEFT JOIN nursing_station n ON n.ns_code = b.ns_code " &
                         "LEFT JOIN doctor d ON d.do_code = a.do_code " &
                         "WHERE a.pt_no = @p0 AND a.ipd_discharge IS NULL ORDER BY a.ipd_date DESC LIMIT 1", ptNo)
        End Function

        ''' <summary>
        ''' The saved entry with that DR_SLNO, narrowed by patient and IPOP when they are given. The report
        ''' date comes as dd/MM/yyyy text.
        ''' </summary>
        Public Function GetDeathDetails(ByVal ptNo As String, ByVal drSlNo As String, ByVal ipop As String) As DataTable
            Return Query("SELECT r.dr_slno, r.dr_no, r.pt_no, r.sa_code, s.sac_alias, r.ptc_ptname, r.ptc_loadd1, r.ptc_loadd2, r.ptc_loadd3, r.ptc_loadd4, " &
                         "r.drc_sex, r.ptn_yearage, r.ptn_monthage, r.ptn_dayage, r.drd_date, r.drd_admn, r.drd_death, " &
                         "TO_CHAR(r.drd_reportdt, 'DD/MM/YYYY') AS drd_reportdt, r.re_code, rel.rec_desc, r.drc_relative, " &
                         "r.bd_code, b.bdc_no, n.nsc_desc, r.drc_addocode, ad.doc_name AS dr_admitted, r.drc_decdocode, dd.doc_name AS dr_decalred, " &
                         "r.drc_type, r.drc_braughtdead, r.drc_mlc, r.ipop, r.ip_no, r.vsc_slno, r.drc_regno " &
                         "FROM death_register r LEFT JOIN salutation s ON s.sa_code = r.sa_code LEFT JOIN relation rel ON rel.re_code = r.re_code " &
                         "LEFT JOIN bed b ON b.bd_code = r.bd_code LEFT JOIN nursing_station n ON n.ns_code = b.ns_code " &
                         "LEFT JOIN doctor ad ON ad.do_code = r.drc_addocode LEFT JOIN doctor dd ON dd.do_code = r.drc_decdocode " &
                         "WHERE r.dr_slno::text = @p1 AND (@p0 = '' OR r.pt_no = @p0) AND (@p2 = '' OR r.ipop = @p2)", If(ptNo, ""), drSlNo, If(ipop, ""))
        End Function

        ''' <summary>The entry's causes in saved order, numbered from 1, with their descriptions from the ICD list.</summary>
        Public Function GetDeathReason(ByVal drSlNo As String) As DataTable
            Return Query("SELECT ROW_NUMBER() OVER (ORDER BY c.drr_order) AS slno, i.icc_desc AS icdsdescription, c.ic_code AS code, " &
                         "c.old_ic_code AS oldcode, c.drr_level AS icdlevel, c.drr_type AS icdtype, c.icc_version " &
                         "FROM death_reason c LEFT JOIN icd_code i ON i.ic_code = c.ic_code WHERE c.dr_slno::text = @p0 ORDER BY c.drr_order", drSlNo)
        End Function

        ''' <summary>How many entries carry that register number.</summary>
        Public Function GetDuplicateRegNo(ByVal regNo As String) As Integer
            Return CInt(Scalar("SELECT COUNT(*) FROM death_register WHERE drc_regno = @p0", regNo))
        End Function

        ''' <summary>The patient's latest visit as dd/MM/yyyy HH:mm:ss; "" when there is none.</summary>
        Public Function GetMaxVisitDate(ByVal ptNo As String) As String
            Dim latest As Object = Scalar("SELECT MAX(vsd_date) FROM visit WHERE pt_no = @p0", ptNo)
            Return If(IsDBNull(latest), "", CDate(latest).ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture))
        End Function

        ''' <summary>
        ''' Saves the entry and its causes in one transaction. "Save" inserts a new entry; "Edit" updates the
        ''' entry with the DTO's DR_SLNO, keeping its register number, and replaces its causes. Returns "True",
        ''' "Invalid Regno" when a typed register number belongs to another entry, or the failure's message.
        ''' </summary>
        Public Function SaveDeathEntry(ByVal causes As List(Of DeathIcdDto), ByVal entry As DeathEntryDto, ByVal mode As String) As String
            Dim names() As String = {"drc_mhcode", "pt_no", "sa_code", "ptc_ptname", "ptc_loadd1", "ptc_loadd2", "ptc_loadd3", "ptc_loadd4",
                                     "drc_sex", "ptn_yearage", "ptn_monthage", "ptn_dayage", "drd_date", "drd_admn", "drd_death", "drd_reportdt",
                                     "re_code", "drc_relative", "bd_code", "drc_addocode", "drc_decdocode", "drc_type", "drc_braughtdead",
                                     "drc_mlc", "ipop", "ip_no", "vsc_slno", "us_code", "drc_regno", "dr_slno"}
            ' A date the page left unset (DateTime.MinValue) is stored as NULL.
            Dim values() As Object = {entry.DRC_MHCODE, entry.PT_NO, entry.SA_CODE, entry.PTC_PTNAME, entry.PTC_LOADD1, entry.PTC_LOADD2,
                                      entry.PTC_LOADD3, entry.PTC_LOADD4, entry.DRC_SEX, entry.PTN_YEARAGE, entry.PTN_MONTHAGE, entry.PTN_DAYAGE,
                                      entry.DRD_DATE, If(entry.DRD_ADMN = DateTime.MinValue, Nothing, CObj(entry.DRD_ADMN)), entry.DRD_DEATH,
                                      If(entry.DRD_REPORTDT = DateTime.MinValue, Nothing, CObj(entry.DRD_REPORTDT)), entry.RE_CODE, entry.DRC_RELATIVE,
                                      entry.BD_CODE, entry.DRC_ADDOCODE, entry.DRC_DECDOCODE, entry.DRC_TYPE, entry.DRC_BRAUGHTDEAD,
                                      entry.DRC_MLC, entry.IPOP, entry.IP_No, entry.vsc_slno, entry.US_CODE, entry.DRC_REGNO, If(entry.DR_SLNO, ""), CInt(entry.DR_NO)}
            Dim last As Integer = names.Length - 1
            Dim isEdit As Boolean = (mode = "Edit")
            Try
                Using con As NpgsqlConnection = Connect(), tx As NpgsqlTransaction = con.BeginTransaction()
                    If entry.DRC_REGNO <> "" AndAlso CInt(NewCommand(con, tx, "SELECT COUNT(*) FROM death_register WHERE drc_regno = @p0 AND " &
                            "(@p1 = '' OR dr_slno::text <> @p1)", {entry.DRC_REGNO, If(isEdit, values(last), "")}).ExecuteScalar()) > 0 Then
                        Return "Invalid Regno"
                    End If
                    Dim sql As String
                    If isEdit Then
                        sql = "UPDATE death_register SET " & String.Join(", ", Enumerable.Range(0, last).Select(Function(i) names(i) & " = @p" & i)) &
                              " WHERE dr_slno::text = @p" & last & " RETURNING dr_slno"
                    Else
                        ' @p{last} is the empty DR_SLNO, which the serial column replaces; the register number follows it.
                        sql = "INSERT INTO death_register (" & String.Join(", ", names.Take(last)) & ", dr_no) VALUES (" &
                              String.Join(", ", Enumerable.Range(0, last).Select(Function(i) "@p" & i)) & ", @p" & (last + 1) & ") RETURNING dr_slno"
                    End If
                    Dim slno As Object = NewCommand(con, tx, sql, values).ExecuteScalar()
                    If slno Is Nothing Then Return "Death entry not found"
                    NewCommand(con, tx, "DELETE FROM death_reason WHERE dr_slno = @p0", {slno}).ExecuteNonQuery()
                    For i As Integer = 0 To causes.Count - 1
                        NewCommand(con, tx, "INSERT INTO death_reason (dr_slno, drr_order, ic_code, old_ic_code, drr_level, drr_type, icc_version) " &
                                   "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                   {slno, i + 1, causes(i).IC_CODE, causes(i).OLD_IC_CODE, causes(i).PRIMARY, causes(i).ODN_REPORT, causes(i).ICC_VERSION}).ExecuteNonQuery()
                    Next
                    tx.Commit()
                End Using
                Return "True"
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        ''' <summary>
        ''' Deletes that entry of that patient with its causes (they go with it). True when an entry was
        ''' deleted. The ICD codes, hospital, user and register number are not needed to find it.
        ''' </summary>
        Public Function DeleteDeathEntry(ByVal icdCodes As List(Of String), ByVal drSlNo As String, ByVal hoCode As String, ByVal ptNo As String, ByVal usCode As String, ByVal drNo As String) As Boolean
            Using con As NpgsqlConnection = Connect(), cmd As NpgsqlCommand = NewCommand(con, Nothing, "DELETE FROM death_register WHERE dr_slno::text = @p0 AND pt_no = @p1", {drSlNo, ptNo})
                Return cmd.ExecuteNonQuery() > 0
            End Using
        End Function

    End Class

End Namespace
