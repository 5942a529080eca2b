Imports Cylaza.Mediware.CAS.Domain
Imports NUnit.Framework

''' <summary>
''' The rules of the data layer against the test database (schema and stubs/sample-data.sql). Each test
''' saves under a hospital and patient numbers of its own, so tests do not see each other's entries.
''' </summary>
<TestFixture>
Public Class DataLayerTests
    ''' <summary>
    ''' Each call on it opens and closes its own connection, so the tests share one instance without
    ''' sharing state.
    ''' </summary>
    Private ReadOnly _bll As New IPAdmissionBLL
    Private _hospital As String
    Private _patient As String

    <SetUp>
    Public Sub NewHospitalAndPatient()
        ' Reset before each test, so the serial-number and duplicate assertions start from a
        ' hospital and patient with no saved entries.
        _hospital = NewId()
        _patient = NewId()
    End Sub

    Private Function NewEntry(ByVal regNo As String) As DeathEntryDto
        ' DR_NO is fetched from GetSerialNo when the entry is built, not when it is saved.
        ' RE_CODE, BD_CODE and DRC_ADDOCODE must match the sample data, which the first test reads
        ' back as "Son", "General Ward" and "Dr. Anil Kumar". The apostrophe in DRC_TYPE must come
        ' back unchanged because values travel as parameters.
        Return New DeathEntryDto With {.DR_NO = _bll.GetSerialNo(_hospital), .DRC_MHCODE = _hospital, .PT_NO = _patient, .SA_CODE = "1",
            .PTC_PTNAME = "Test Patient", .DRC_SEX = "M", .PTN_YEARAGE = "70", .DRD_DATE = Date.Today, .DRD_ADMN = Date.Today.AddDays(-2),
            .DRD_DEATH = Date.Today.AddHours(-1), .DRD_REPORTDT = Date.Today, .RE_CODE = "5", .BD_CODE = "B101", .DRC_ADDOCODE = "D01",
            .DRC_TYPE = "Natural's", .DRC_BRAUGHTDEAD = "N", .DRC_MLC = "N", .IPOP = "I", .IP_No = "IP0001", .US_CODE = "ADMIN", .DRC_REGNO = regNo}
    End Function

    Private Shared Function Cause(ByVal code As String, ByVal level As String) As DeathIcdDto
        ' ODN_REPORT "2" marks each cause as final, and OLD_IC_CODE is left empty.
        Return New DeathIcdDto With {.IC_CODE = code, .OLD_IC_CODE = "", .PRIMARY = level, .ODN_REPORT = "2", .ICC_VERSION = "10"}
    End Function

    ''' <summary>
    ''' The newest saved entry of this test's patient, as LatestEntry finds it. Tests compare it
    ''' before and after a save to tell whether a row was added.
    ''' </summary>
    Private Function SavedSlno() As String
        Return LatestEntry(_patient)
    End Function

    <Test>
    Public Sub SaveThenEditReadsBackEntryAndCauses()
        ' The first entry of a fresh hospital gets DR_NO 1. Its causes come back numbered in list
        ' order, with descriptions joined from icd_code.
        Assert.That(_bll.SaveDeathEntry(New List(Of DeathIcdDto) From {Cause("R99", "1"), Cause("J18.9", "2")}, NewEntry(""), "Save"), [Is].EqualTo("True"))
        Dim slno As String = SavedSlno()
        Dim row As DataRow = _bll.GetDeathDetails("", slno, "").Rows(0)
        Assert.That(row("DR_NO").ToString(), [Is].EqualTo("1"))
        Assert.That(row("DRC_TYPE"), [Is].EqualTo("Natural's"))
        Assert.That(row("DRD_REPORTDT"), [Is].EqualTo(Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)))
        Assert.That(row("REC_DESC"), [Is].EqualTo("Son"))
        Assert.That(row("DR_ADMITTED"), [Is].EqualTo("Dr. Anil Kumar"))
        Assert.That(row("NSC_DESC"), [Is].EqualTo("General Ward"))
        Assert.That(_bll.GetDeathDetails("", slno, "O").Rows.Count, [Is].EqualTo(0), "IPOP narrows the lookup")
        Dim causes As DataTable = _bll.GetDeathReason(slno)
        Assert.That(causes.Rows.Cast(Of DataRow).Select(Function(r) r("Slno").ToString() & " " & r("Code").ToString() & " " & r("ICDSDescription").ToString() & " " & r("Icdlevel").ToString()),
                    [Is].EqualTo({"1 R99 Ill-defined and unknown cause of mortality 1", "2 J18.9 Pneumonia, unspecified organism 2"}))

        ' Editing the same slno replaces the two causes with one. The MinValue report date is
        ' stored as NULL, which TO_CHAR returns as empty.
        Dim edit As DeathEntryDto = NewEntry("")
        edit.DR_SLNO = slno
        edit.DRC_TYPE = "Cardiac"
        edit.DRD_REPORTDT = DateTime.MinValue
        Assert.That(_bll.SaveDeathEntry(New List(Of DeathIcdDto) From {Cause("I21.9", "1")}, edit, "Edit"), [Is].EqualTo("True"))
        row = _bll.GetDeathDetails("", slno, "").Rows(0)
        Assert.That(row("DR_NO").ToString(), [Is].EqualTo("1"), "Edit keeps the register number")
        Assert.That(row("DRC_TYPE"), [Is].EqualTo("Cardiac"))
        Assert.That(row("DRD_REPORTDT").ToString(), [Is].EqualTo(""), "an unset report date is stored empty")
        Assert.That(_bll.GetDeathReason(slno).Rows.Cast(Of DataRow).Select(Function(r) r("Code").ToString()), [Is].EqualTo({"I21.9"}))
        ' The same DTO still carries DR_SLNO, yet under mode "Save" it inserts a new row, because
        ' only the mode chooses between insert and update.
        Assert.That(_bll.SaveDeathEntry(New List(Of DeathIcdDto), edit, "Save"), [Is].EqualTo("True"))
        Assert.That(SavedSlno(), [Is].Not.EqualTo(slno), "Save always inserts a new entry")
    End Sub

    <Test>
    Public Sub RegisterNumberOfAnotherEntryIsInvalid()
        Dim regNo As String = "R-" & _patient
        Assert.That(_bll.SaveDeathEntry(New List(Of DeathIcdDto), NewEntry(regNo), "Save"), [Is].EqualTo("True"))
        Dim slno As String = SavedSlno()
        Assert.That(_bll.GetDuplicateRegNo(regNo), [Is].EqualTo(1))

        ' The second Save with a taken number fails before any insert, so the newest slno is
        ' unchanged.
        Assert.That(_bll.SaveDeathEntry(New List(Of DeathIcdDto) From {Cause("R99", "1")}, NewEntry(regNo), "Save"), [Is].EqualTo("Invalid Regno"))
        Assert.That(SavedSlno(), [Is].EqualTo(slno), "nothing was saved")
        Dim own As DeathEntryDto = NewEntry(regNo)
        own.DR_SLNO = slno
        ' On Edit the register-number check leaves out the entry's own slno, so keeping its number
        ' is accepted.
        Assert.That(_bll.SaveDeathEntry(New List(Of DeathIcdDto), own, "Edit"), [Is].EqualTo("True"), "an entry keeps its own number")
    End Sub

    <Test>
    Public Sub DeleteRemovesOnlyThatPatientsEntry()
        _bll.SaveDeathEntry(New List(Of DeathIcdDto) From {Cause("R99", "1")}, NewEntry(""), "Save")
        Dim slno As String = SavedSlno()
        ' A wrong patient number deletes nothing and returns False. The right one removes the
        ' entry, and the asserts below show its causes go too.
        Assert.That(_bll.DeleteDeathEntry(New List(Of String), slno, _hospital, "P-OTHER", "ADMIN", "1"), [Is].False)
        Assert.That(_bll.DeleteDeathEntry(New List(Of String) From {"R99"}, slno, _hospital, _patient, "ADMIN", "1"), [Is].True)
        Assert.That(_bll.GetDeathDetails("", slno, "").Rows.Count, [Is].EqualTo(0))
        Assert.That(_bll.GetDeathReason(slno).Rows.Count, [Is].EqualTo(0))
        Assert.That(_bll.ChkDeathEntryDuplication(_patient), [Is].EqualTo("N"))
    End Sub

    <Test>
    Public Sub SerialNumberAndDuplicateCheckFollowSavedEntries()
        ' Appending X gives a hospital code with no entries, so its serial number starts at 1 on
        ' its own.
        Dim otherHospital As String = _hospital & "X"
        Assert.That(_bll.GetSerialNo(_hospital), [Is].EqualTo("1"))
        Assert.That(_bll.ChkDeathEntryDuplication(_patient), [Is].EqualTo("N"))
        _bll.SaveDeathEntry(New List(Of DeathIcdDto), NewEntry(""), "Save")
        Assert.That(_bll.GetSerialNo(_hospital), [Is].EqualTo("2"))
        Assert.That(_bll.GetSerialNo(otherHospital), [Is].EqualTo("1"), "each hospital counts its own")
        Assert.That(_bll.ChkDeathEntryDuplication(_patient), [Is].EqualTo("Y"))
    End Sub

    <Test>
    Public Sub OnlyAnOpenAdmissionIsFound()
        ' P0001, P0002 and P0004 come from the sample data. P0001 has an open admission and no
        ' visit, P0002 only a discharged admission, and P0004 a visit at the asserted time.
        Assert.That(_bll.Getdata("P0001", "DE").Rows(0)("Ip_no"), [Is].EqualTo("IP0001"))
        Assert.That(_bll.Getdata("P0002", "DE").Rows.Count, [Is].EqualTo(0), "discharged")
        Assert.That(_bll.GetMaxVisitDate("P0004"), [Is].EqualTo("28/11/2026 16:40:00"))
        Assert.That(_bll.GetMaxVisitDate("P0001"), [Is].EqualTo(""))
    End Sub
End Class
