Imports System.Globalization
Imports Cylaza.Mediware.CAS.Domain
Imports NUnit.Framework

''' <summary>
''' The page's jobs and the rules they rest on, through the served page (scripts/start.sh), with the
''' signed-in user of the sign-in stand-in (MH01, ADMIN). Each test works on patients of its own.
''' </summary>
<TestFixture>
Public Class PageTests
    ''' <summary>
    ''' Each test gets its own PageSession, replaced before every test, so no posted fields or page
    ''' state carry over between tests.
    ''' </summary>
    Private _page As PageSession

    ''' <summary>
    ''' NUnit runs this before each test, and every helper below posts through _page, so they all
    ''' rely on it being set here.
    ''' </summary>
    <SetUp>
    Public Sub NewSession()
        _page = New PageSession()
    End Sub

    ''' <summary>
    ''' Formats a date-time the way the page shows admission, visit and death times. It puts the day
    ''' first and uses a 12-hour clock, so 09:00 becomes "09:00:00 AM" and 15:30 becomes "03:30:00
    ''' PM". The invariant culture keeps the text the same on any machine.
    ''' </summary>
    Private Shared Function Stamp(ByVal value As DateTime) As String
        Return value.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Gives only the date part, the form the report date field takes.
    ''' </summary>
    Private Shared Function Day(ByVal value As DateTime) As String
        Return value.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Opens a fresh page first, so the search posts from a newly loaded form; the query picks the
    ''' module, as in "?Module=MD". The number is padded and lowercased, yet
    ''' FindInpatientAndOutpatient expects txtPatientNo back as the plain number, so the page must
    ''' trim it and match it regardless of case.
    ''' </summary>
    Private Sub Find(ByVal ptNo As String, Optional ByVal query As String = "")
        _page.Open(query)
        _page.Post("btnPatientSearch", "txtPatientNo", " " & ptNo.ToLowerInvariant() & " ")
    End Sub

    ''' <summary>
    ''' While a row is being edited (hdnMode "E"), the same add click replaces that row instead of
    ''' appending, as KeepTheCausesList shows.
    ''' </summary>
    Private Sub AddCause(ByVal description As String, ByVal code As String)
        _page.Post("ImbtnFootAddRow", "txtFooterDesc", description, "txtFooterCode", code)
    End Sub

    ''' <summary>Clicks a button of the listed cause with that Sl #.</summary>
    Private Sub ClickRow(ByVal slno As String, ByVal button As String)
        ' Fields are name/value pairs. The row is found by its hidden Sl # field, and the button
        ' name is built by swapping "hidSlno" for the button in that field's name, so the click
        ' lands in the same repeater row. First throws if no row has that Sl #.
        _page.Post(_page.Fields.First(Function(f) f(0).EndsWith("$hidSlno") AndAlso f(1) = slno)(0).Replace("hidSlno", button))
    End Sub

    ''' <summary>Finds a new inpatient admitted two days ago, adds a cause and saves it as declared by
    ''' D02 (picked in the doctor search); the entry's DR_SLNO.</summary>
    Private Function SavedEntry(ByVal ptNo As String) As String
        Find(ptNo)
        AddCause("Pneumonia", "J18.9")
        ' Next of kin "5" is Son in the page's list. The apostrophe in the death type checks that
        ' quoted text is stored intact.
        _page.Post("btSave", "txtTypeOfDeath", "Natural's", "ddlNextOfKin", "5", "txtDeathDeclrdDoctor", "Dr. Meera Nair", "hdndocode", "D02")
        ' The page HTML is the failure message, so a refused save shows why.
        Assert.That(_page.Shows("ShowError('Info','Data updated successfully')"), _page.Html)
        ' The form is cleared after saving, so the new entry's number is read back as the
        ' patient's highest dr_slno.
        Return LatestEntry(ptNo)
    End Function

    ' Jobs

    <Test>
    Public Sub OpenNewEntry()
        _page.Open()
        ' The reference shown must equal the data layer's next serial for MH01, the signed-in
        ' user's code.
        Assert.That(_page.Text("refno"), [Is].EqualTo((New IPAdmissionBLL).GetSerialNo("MH01")))
        ' "0" is the unselected next of kin, while the list still holds Son as "5".
        Assert.That(_page.Field("ddlNextOfKin"), [Is].EqualTo("0"))
        Assert.That(_page.Html, Does.Contain("<option value=""5"">Son</option>"))
        Assert.That(_page.Field("txtRptdDate"), [Is].EqualTo(Day(Date.Today)))
        Assert.That(_page.Field("hdnMandatoryRepDt"), [Is].EqualTo("Y"))
        Assert.That(_page.Field("HdSaveMode"), [Is].EqualTo("Save"))
        Assert.That(_page.Locked("txtName"), "patient fields are locked")
    End Sub

    <Test>
    Public Sub FindInpatientAndOutpatient()
        ' Admitted two days ago at 09:00 with no visit, so the patient is found as an inpatient.
        Dim inpatient As String = NewPatient(Date.Today.AddDays(-2).AddHours(9), Nothing)
        Find(inpatient)
        Assert.That(_page.Field("txtPatientNo"), [Is].EqualTo(inpatient))
        Assert.That(_page.Field("txtName"), [Is].EqualTo("Test Patient"))
        Assert.That(_page.Field("txtAdmissionDate"), [Is].EqualTo(Stamp(Date.Today.AddDays(-2).AddHours(9))))
        Assert.That(_page.Locked("txtAdmissionDate"))
        Assert.That(_page.Field("hdnOPIP"), [Is].EqualTo("I"))
        ' NewPatient uses the patient number as the admission number, so both fields match.
        Assert.That(_page.Field("hdIpno"), [Is].EqualTo(inpatient))

        Dim outpatient As String = NewPatient(Nothing, Date.Today.AddHours(-5))
        ' An outpatient is found only under some modules;
        ' FindRefusesBlockedExpiredAndUnknownPatients shows that none is refused.
        Find(outpatient, "?Module=MD")
        Assert.That(_page.Field("txtName"), [Is].EqualTo("Test Patient"))
        Assert.That(_page.Field("hdnOPIP"), [Is].EqualTo("O"))
        Assert.That(_page.Field("hdVsSlNo"), [Is].EqualTo(outpatient))
        ' For an outpatient the last visit time fills the admission date field.
        Assert.That(_page.Field("txtAdmissionDate"), [Is].EqualTo(Stamp(Date.Today.AddHours(-5))))
    End Sub

    <Test>
    Public Sub KeepTheCausesList()
        Find(NewPatient(Date.Today.AddDays(-1), Nothing))
        AddCause("Pneumonia", "J18.9")
        AddCause("Sepsis", "A41.9")
        Assert.That(_page.Column("hidicc_desc"), [Is].EqualTo({"Pneumonia", "Sepsis"}))
        Assert.That(_page.Html, Does.Contain(">Principal</span>"))
        ' Adding rows must not strip the footer's level choices.
        Assert.That(_page.Html, Does.Contain("<option value=""1"">Principal</option>"), "the footer keeps its levels")

        ' Editing row 2 copies its values into the footer and sets hdnMode to "E".
        ClickRow("2", "ImbtnEditRow")
        Assert.That(_page.Field("txtFooterDesc"), [Is].EqualTo("Sepsis"))
        Assert.That(_page.Field("hdnMode"), [Is].EqualTo("E"))
        AddCause("Septic shock", "R57.2")
        Assert.That(_page.Column("hidicc_desc"), [Is].EqualTo({"Pneumonia", "Septic shock"}), "the edited row is updated in place")

        ClickRow("1", "ImbtnDeleteRow")
        Assert.That(_page.Column("hidicc_desc"), [Is].EqualTo({"Septic shock"}))

        ' Clear empties the footer even though typed values were posted with the click.
        _page.Post("ImbtnFootClear", "txtFooterDesc", "Typed", "txtFooterCode", "X1")
        Assert.That(_page.Field("txtFooterDesc"), [Is].EqualTo(""))
        Assert.That(_page.Field("txtFooterCode"), [Is].EqualTo(""))
    End Sub

    <Test>
    Public Sub SaveNewEntry()
        Dim ptNo As String = NewPatient(Date.Today.AddDays(-2), Nothing)
        Dim slno As String = SavedEntry(ptNo)
        Assert.That(_page.Field("txtPatientNo"), [Is].EqualTo(""), "the form is cleared")
        ' Looks the entry up by its serial alone, with the other two arguments empty.
        Dim entry As DataRow = (New IPAdmissionBLL).GetDeathDetails("", slno, "").Rows(0)
        Assert.That(entry("DRC_TYPE"), [Is].EqualTo("Natural's"))
        Assert.That(entry("IP_NO"), [Is].EqualTo(ptNo))
        ' The stored unit code is read by plain SQL; dr_slno is compared as text because slno is a
        ' string.
        Assert.That(Scalar("SELECT drc_mhcode FROM death_register WHERE dr_slno::text = @p0", slno), [Is].EqualTo("MH01"))
        Assert.That((New IPAdmissionBLL).GetDeathReason(slno).Rows(0)("Code"), [Is].EqualTo("J18.9"))
    End Sub

    <Test>
    Public Sub OpenSavedEntryAndSaveItInEditMode()
        Dim ptNo As String = NewPatient(Date.Today.AddDays(-2), Nothing)
        Dim slno As String = SavedEntry(ptNo)
        _page.Open("?drslno=" & slno & "&IPOP=I")
        Assert.That(_page.Field("txtPatientNo"), [Is].EqualTo(ptNo))
        Assert.That(_page.Field("HdSaveMode"), [Is].EqualTo("Edit"))
        Assert.That(_page.Field("ddlNextOfKin"), [Is].EqualTo("5"))
        Assert.That(_page.Field("txtBed2"), [Is].EqualTo("General Ward"))
        Assert.That(_page.Column("hidic_code"), [Is].EqualTo({"J18.9"}))
        Assert.That(_page.Field("txtDeathDeclrdDoctor"), [Is].EqualTo("Dr. Meera Nair"))
        Assert.That(_page.Shows("$('#BtDelete').css('display','inline-block');"))

        ' Only the death type is posted; the other fields keep their loaded values, so the doctor
        ' code D02 survives (checked below).
        _page.Post("btSave", "txtTypeOfDeath", "Cardiac arrest")
        Assert.That(_page.Shows("ShowError('Info','Data updated successfully')"))
        ' The patient's highest serial is unchanged, so no new row was written.
        Assert.That(LatestEntry(ptNo), [Is].EqualTo(slno), "updated, not added")
        Dim entry As DataRow = (New IPAdmissionBLL).GetDeathDetails("", slno, "").Rows(0)
        Assert.That(entry("DRC_TYPE"), [Is].EqualTo("Cardiac arrest"))
        Assert.That(entry("DRC_DECDOCODE"), [Is].EqualTo("D02"))

        ' Another patient found in the open entry is saved as a new entry, with no declaring doctor.
        Dim other As String = NewPatient(Date.Today.AddDays(-2), Nothing)
        _page.Open("?drslno=" & slno & "&IPOP=I")
        _page.Post("btnPatientSearch", "txtPatientNo", other)
        _page.Post("btSave")
        Assert.That(LatestEntry(ptNo), [Is].EqualTo(slno), "the open entry is kept")
        ' The second patient's entry is found through its own highest serial.
        Assert.That((New IPAdmissionBLL).GetDeathDetails(other, LatestEntry(other), "").Rows(0)("DRC_DECDOCODE"), [Is].EqualTo(""))
    End Sub

    <Test>
    Public Sub DeleteOpenEntry()
        Dim ptNo As String = NewPatient(Date.Today.AddDays(-2), Nothing)
        Dim slno As String = SavedEntry(ptNo)
        _page.Open("?drslno=" & slno)
        _page.Post("btnDelete")
        Assert.That(_page.Shows("ShowError('Info','Data deleted successfully')"))
        Assert.That(_page.Field("HdSaveMode"), [Is].EqualTo("Save"))
        ' "N" means the patient has no death entry left.
        Assert.That((New IPAdmissionBLL).ChkDeathEntryDuplication(ptNo), [Is].EqualTo("N"))
    End Sub

    <Test>
    Public Sub ClearCloseAndEdit()
        _page.Open("?drslno=" & SavedEntry(NewPatient(Date.Today.AddDays(-2), Nothing)) & "&IPOP=I")
        _page.Post("btClear")
        Assert.That(_page.Field("txtPatientNo"), [Is].EqualTo(""))
        Assert.That(_page.Field("txtName"), [Is].EqualTo(""))
        Assert.That(_page.Field("HdSaveMode"), [Is].EqualTo("Save"), "a cleared form starts a new entry")
        Assert.That(_page.Field("hdndocode"), [Is].EqualTo(""), "the declaring doctor goes with the form")
        _page.Post("btnClose")
        ' Close asks the parent window to close the dialog that holds the page.
        Assert.That(_page.Shows("window.parent.$('#CallingPageDiv').dialog('close');"))
        _page.Post("btnEdit")
        Assert.That(_page.Shows("$('[id*=rptDeathReason_ImbtnDeleteRow]').show();"))
    End Sub

    ' The checks of btSave, in their order

    <Test>
    Public Sub SaveChecksDates()
        ' Admitted an hour ago, so a death two hours ago falls before admission.
        Dim inpatient As String = NewPatient(Date.Now.AddHours(-1), Nothing)
        ' Each case posts one field with one value and expects one warning. The other fields keep
        ' what Find loaded, so each value breaks one rule while the checks before it pass.
        Dim checks = {
            ({"txtDeathDate", Stamp(Date.Now.AddDays(1))}, "Death date should not exceed current date"),
            ({"txtDeathDate", Stamp(Date.Now.AddHours(-2))}, "Death time should be greater than admission time"),
            ({"txtRptdDate", ""}, "Report date should be given"),
            ({"txtRptdDate", Day(Date.Today.AddDays(1))}, "Report date should not exceed current date"),
            ({"txtRptdDate", Day(Date.Today.AddDays(-1))}, "Authority inform date should not be less than death date")}
        For Each check In checks
            ' Searching again before each case resets the form, so one case's value cannot leak
            ' into the next.
            Find(inpatient)
            _page.Post("btSave", check.Item1)
            Assert.That(_page.Shows("ShowError('Warning','" & check.Item2 & "')"), check.Item2)
        Next
        ' None of the refused saves wrote an entry.
        Assert.That((New IPAdmissionBLL).ChkDeathEntryDuplication(inpatient), [Is].EqualTo("N"), "nothing saved")

        Dim outpatient As String = NewPatient(Nothing, Date.Now.AddHours(-1))
        Find(outpatient, "?Module=MD")
        _page.Post("btSave", "txtDeathDate", Stamp(Date.Now.AddHours(-2)))
        Assert.That(_page.Shows("ShowError('Warning','Death time should be greater than last visit date')"))

        Find(inpatient)
        ' Same death time as the refused case, but with brought dead ticked the save goes through.
        _page.Post("btSave", "txtDeathDate", Stamp(Date.Now.AddHours(-2)), "chkbroughtdead", "on")
        Assert.That(_page.Shows("ShowError('Info','Data updated successfully')"), "brought dead skips the admission check")
    End Sub

    <Test>
    Public Sub SaveRefusesAnotherEntrysRegisterNumber()
        ' A fresh register number, so earlier rows in the database cannot make the first save
        ' fail.
        Dim regNo As String = NewId()
        Find(NewPatient(Date.Today.AddDays(-1), Nothing))
        _page.Post("btSave", "txtRegNo", regNo)
        Find(NewPatient(Date.Today.AddDays(-1), Nothing))
        ' A second patient posts the number the first entry already took.
        _page.Post("btSave", "txtRegNo", regNo)
        Assert.That(_page.Shows("ShowError('Warning','Duplicate register number')"))

        _page.Open("?drslno=" & SavedEntry(NewPatient(Date.Today.AddDays(-2), Nothing)) & "&IPOP=I")
        _page.Post("btSave", "txtRegNo", regNo)
        Assert.That(_page.Shows("ShowError('Warning','Duplicate register number')"), "in Edit mode too")
        ' A refused edit must not emit the script that reloads the page.
        Assert.That(_page.Shows("attr('src', '../IP/Deathentry.aspx')"), [Is].False, "a refused edit keeps the page")
    End Sub

    ' loadData's answers

    <Test>
    Public Sub FindRefusesBlockedExpiredAndUnknownPatients()
        ' The test database is expected to hold P0003 as a blocked record. The warning is matched
        ' exactly as the page writes it, including "Warning() ".
        Find("P0003")
        Assert.That(_page.Shows("ShowError('Warning() ','Patient record is blocked for MRD review')"))
        Assert.That(_page.Field("txtPatientNo"), [Is].EqualTo(""))

        Dim ptNo As String = NewPatient(Date.Today.AddDays(-2), Nothing)
        ' Once an entry is saved, the patient counts as expired and a new search is refused.
        SavedEntry(ptNo)
        Find(ptNo)
        Assert.That(_page.Shows("ShowError('Warning','Patient had expired')"))

        ' An outpatient searched with no module query is not found.
        Find(NewPatient(Nothing, Date.Today), "")
        Assert.That(_page.Shows("ShowError('Warning','Patient not found')"), "an outpatient outside MD, MRDICD and CA")
        Find("NOSUCH")
        Assert.That(_page.Shows("ShowError('Warning','Patient not found')"))
    End Sub

    ' The causes list's rules

    <Test>
    Public Sub CausesNeedADescriptionAndAreRenumbered()
        Find(NewPatient(Date.Today.AddDays(-1), Nothing))
        ' A blank description adds no row.
        AddCause("", "J18.9")
        Assert.That(_page.Shows("ShowError('Warning','ICD Description cannot be blank')"))
        Assert.That(_page.Column("hidSlno"), [Is].Empty)

        AddCause("First", "A")
        AddCause("Second", "B")
        AddCause("Third", "C")
        ' Deleting a middle row renumbers the rest from 1, so Third becomes Sl # 2.
        ClickRow("2", "ImbtnDeleteRow")
        Assert.That(_page.Column("hidSlno"), [Is].EqualTo({"1", "2"}))
        Assert.That(_page.Column("hidicc_desc"), [Is].EqualTo({"First", "Third"}))
    End Sub

    ' LoadSpecificRights

    <Test>
    Public Sub PrintButtonFollowsTheCertificateRight()
        ' Under MD the print button is shown but stays disabled until an entry is open.
        _page.Open("?Module=MD")
        Assert.That(_page.Shows("$('#btnPrint').show();"))
        Assert.That(_page.Shows("$('#btnPrint').attr('disabled','disabled');"))
        _page.Open("?Module=MD&drslno=" & SavedEntry(NewPatient(Date.Today.AddDays(-2), Nothing)))
        Assert.That(_page.Shows("$('#btnPrint').attr('disabled',false);"))
        ' Under NS the print button is never shown.
        _page.Open("?Module=NS")
        Assert.That(_page.Shows("$('#btnPrint').show();"), [Is].False)
    End Sub
End Class
