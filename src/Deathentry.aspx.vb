' Records, edits and deletes a patient's death entry together with its list of ICD death reasons.
' On the first request the page sets defaults; when a drslno value is present it loads the saved
' entry and switches to Edit mode. Otherwise the user searches a patient number, which fills the
' form from the inpatient admission or, for some callers, from the outpatient record and last
' visit. The reasons grid lives only in the repeater's posted hidden fields: each add, edit or
' delete rebuilds it into a DataTable and rebinds it, and save and delete read it back row by row.
' Hidden inputs carry state between postbacks: HdSaveMode picks insert or update, hdnOPIP picks
' inpatient or outpatient keys, and hdnMandatoryRepDt makes the report date required. Much of what
' the user sees is driven by jQuery strings passed to RunScript.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core

''' <summary>
''' Request(...) looks in the query string, form, cookies and server variables, so the steering
''' values read below (Module, from, CallFrom/Callfrom, drslno, IPOP, IcdMand, CMenuUniqueId) can
''' come from any of them. A missing one reads as Nothing.
''' </summary>
Public Class IP_Deathentry
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Control fields matched by ID to the page markup. WithEvents is what lets the Handles clauses
    ''' below wire the button and repeater events to their handlers.
    ''' </summary>
    Protected WithEvents ScriptManger1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents titile As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents UpdateProgess1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents refno As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents refdate As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hdnreason As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnauthcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdncurrentdate As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Holds "I" or "O" from the last patient load. btSave sends IP_No for "I" and for any value
    ''' other than "O", and vsc_slno only for "O".
    ''' </summary>
    Protected WithEvents hdnOPIP As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents BtnSearch As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnPatientSearch As Global.System.Web.UI.WebControls.Button
    Protected WithEvents divdetails As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtPatientNo As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Serial number of the death entry opened by loadDeathdata, the only method that fills it.
    ''' btnDelete_Click passes it to DeleteDeathEntry.
    ''' </summary>
    Protected WithEvents HidDrSlno As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents txtRegNo As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtSalutation As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtAddress1 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtAddress2 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtAddress3 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtAddress4 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtSex As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblyearAge As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblMnthAge As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblAgeDay As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtAdmissionDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtDeathDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ddlNextOfKin As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtNextOfKin As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents hdRecode As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents txtKinName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtDocAdmitted As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Code of the admitting doctor, filled by both load paths. btSave also passes it as the first
    ''' argument of the ICD version lookup when a reason row has no version.
    ''' </summary>
    Protected WithEvents hdDocCode As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents txtDeathDeclrdDoctor As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Code of the doctor who declared the death. loadData empties it on every new patient, so a
    ''' previous entry's doctor never carries over.
    ''' </summary>
    Protected WithEvents hdndocode As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hfmhcode As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents txtBed As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Bed code from the admission or the saved entry. It is sent as BD_CODE at save time and stays
    ''' empty on the outpatient path.
    ''' </summary>
    Protected WithEvents hdBedCode As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents txtBed2 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtRptdDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtTypeOfDeath As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents chkbroughtdead As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents chkmlc As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents label1 As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' "Y" or "N", taken from GetdetailsforMANDTBirthEntry on every request. loadData reapplies the
    ''' client marker from it, and btSave refuses an empty report date when it is "Y".
    ''' </summary>
    Protected WithEvents hdnMandatoryRepDt As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Set to "E" by the grid's Edit command. The next AddRow then updates the matching row in
    ''' place, but only while this still reads "E"; AddRow resets it to "0" once it has done so.
    ''' </summary>
    Protected WithEvents hdnMode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnEdit As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' "Save" or "Edit". It is sent as the mode to SaveDeathEntry, keeps the delete button hidden
    ''' unless "Edit", and lets an edit skip the up-front duplicate register check.
    ''' </summary>
    Protected WithEvents HdSaveMode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents rptDeathReason As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents DvDataTable As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblPatientNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Admission number for inpatient entries. loadData empties it on the outpatient path, and
    ''' btSave sends it whenever hdnOPIP is not "O".
    ''' </summary>
    Protected WithEvents hdIpno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Visit serial number for outpatient entries. loadData empties it on the inpatient path, and
    ''' btSave sends it only when hdnOPIP is "O".
    ''' </summary>
    Protected WithEvents hdVsSlNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblSalut As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hdSalCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblPatName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lbladdres As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblAddress1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblAddress2 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lbladdress3 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblSex As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblYrAge As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblMonthAge As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblDayAge As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents SummaryDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents BtDelete As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnDelete As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btSearch As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnEdit As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnSave As Global.System.Web.UI.HtmlControls.HtmlInputSubmit
    Protected WithEvents btClear As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnClose As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnadvsav As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents hdnPreview As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' A new page instance serves every request, so these fields start empty each time. _dt and
    ''' edited never carry values between postbacks.
    ''' </summary>
    Private _ipAdmissionBll As New IPAdmissionBLL
    Private _genFunc As New GenFunction
    Dim _dt As New DataTable
    Dim edited As String = ""
    ''' <summary>
    ''' Latest answer of GetdetailsforMANDTBirthEntry. Only "Y" or "N" changes the report date
    ''' marker; any other answer leaves the client marker and hdnMandatoryRepDt untouched.
    ''' </summary>
    Dim dsdata As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The delete button stays hidden unless the hidden mode posted back is "Edit". An entry
        ' opened by loadDeathdata keeps "Edit" across postbacks, so its button is not hidden again
        ' here.
        If (HdSaveMode.Value <> "Edit") Then
            _genFunc.RunScript(Me, " $('#BtDelete').css('display','none');", True)
        End If

        ' Runs on postbacks too, so the report date's required marker and hdnMandatoryRepDt always
        ' follow the current setting before loadData or btSave read the flag.
        dsdata = _ipAdmissionBll.GetdetailsforMANDTBirthEntry("drd_reportdt")
        If (dsdata = "Y") Then
            _genFunc.RunScript(Me, "AddMandInRepDate();", True)
            hdnMandatoryRepDt.Value = "Y"
        ElseIf (dsdata = "N") Then
            _genFunc.RunScript(Me, "RemoveMandInRepDate();", True)
            hdnMandatoryRepDt.Value = "N"
        End If

        ' Queued on every request, like the report-date script before it and the one at the end of
        ' this block, so these client scripts are registered again after each postback.
        _genFunc.RunScript(Me, "DrawPicker();", True)

        ' Module CA hides the title block and pulls the main area up by 20 pixels. This runs on
        ' every request.
        If Request("Module") = "CA" Then
            _genFunc.RunScript(Me, "$('#DivTitle').hide();", True)
            _genFunc.RunScript(Me, "$('#dvMain').css('margin-top', -20);", True)
        End If
        ' When opened from the discharge entry, the delete, close, search and clear buttons are
        ' hidden on every request, along with a right-hand close button on the client.
        If Request("from") = "DischargeEntry" Then
            _genFunc.RunScript(Me, "$('#DivRightCloseButton11').hide();", True)

            BtDelete.Visible = False
            btnClose.Visible = False
            btSearch.Visible = False
            btClear.Visible = False


        End If
        _genFunc.RunScript(Me, "dateloadRptDate();", True)

        ' One-time setup for a fresh page. On postbacks the posted control values and the hidden
        ' state fields are relied on instead.
        If Not IsPostBack Then
            _genFunc.RunScript(Me, " $('#BtDelete').css('display','none');", True)
            ' The report date defaults to today in day/month/year. loadDeathdata overwrites it
            ' with the stored report date when an entry is opened.
            txtRptdDate.Text = _genFunc.GetDateString(Date.Now, "dd/MM/yyyy") 'today date
            ' Patient fields stay locked until a patient or entry is loaded; loadData and
            ' loadDeathdata unlock them through EnableControlls.
            DisableControlls()

            ' The next-of-kin list binds value RE_CODE and text REC_DESC, with "---- Select ----"
            ' inserted at the top. Its value "0" is what btSave sends as RE_CODE when no relation
            ' is picked.
            _dt = _ipAdmissionBll.GetRealtion()
            ddlNextOfKin.DataSource = _dt
            ddlNextOfKin.DataValueField = "RE_CODE"
            ddlNextOfKin.DataTextField = "REC_DESC"
            ddlNextOfKin.DataBind()
            ddlNextOfKin.Items.Insert(0, New ListItem("---- Select ----", "0"))
            ' Clearing the table after DataBind does not touch the list items, because binding has
            ' already copied the rows into the dropdown.
            _dt.Clear()

            hfmhcode.Value = Session("HoCode")

            ' Callers passing CallFrom NS get the mandatory markers removed on the client.
            If (Request("CallFrom") = "NS") Then
                _genFunc.RunScript(Me, "RemoveMand();", False)


            End If
            ' From the discharge entry the patient number arrives in the query string. Clicking
            ' the search button on the client posts back into btnPatientSearch_Click, so loadData
            ' fills the form on that next request.
            If (Request("from") = "DischargeEntry") Then

                txtPatientNo.Text = Request("ptno")
                _genFunc.RunScript(Me, "$('#btnPatientSearch').click();", True)
            End If

            Dim hoCode As String
            hoCode = Session("HoCode")
            ' Shows the next serial number for the session's HoCode. btSave asks GetSerialNo again
            ' at save time and stores that value in DR_NO, not this displayed text.
            Dim serialNo As String = _ipAdmissionBll.GetSerialNo(hoCode)
            refno.InnerText = serialNo
            ' The death date defaults to now in the 12-hour pattern with AM/PM under the invariant
            ' culture. btSave parses it back with the same pattern, for example 02:30:00 PM for
            ' 14:30.
            txtDeathDate.Text = Date.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            refdate.InnerText = Date.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            hdncurrentdate.Value = Date.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            ' Binding an empty table shows no reason rows, while the repeater still renders its
            ' footer for entering the first reason.
            Dim dt As New DataTable
            dt.Columns.Add("Sl #")
            dt.Columns.Add("Category")
            dt.Columns.Add("ICDS Description")
            dt.Columns.Add("Code")
            dt.Columns.Add("OldCode")
            dt.Columns.Add("Level")
            dt.Columns.Add("Type")
            dt.Columns.Add("Edit/Add")
            dt.Columns.Add("Delete/Clear")
            rptDeathReason.DataSource = dt
            rptDeathReason.DataBind()
            DisableControlls()
            ' VB string comparison treats Nothing as "", so a request with no drslno takes the
            ' Save branch just like one with an empty value.
            Dim drslno As String = Request("drslno")
            If (drslno <> "") Then
                HdSaveMode.Value = "Edit"
                loadDeathdata()
            Else
                HdSaveMode.Value = "Save"
            End If

            ' The Boolean result is not used here; a failure inside LoadSpecificRights is only
            ' logged.
            LoadSpecificRights(Request("CMenuUniqueId"))

            ' Repeats the mandatory report date lookup on the first request, this time calling
            ' RunScript with False as its second argument.
            dsdata = _ipAdmissionBll.GetdetailsforMANDTBirthEntry("drd_reportdt")
            If (dsdata = "Y") Then
                _genFunc.RunScript(Me, "AddMandInRepDate();", False)
                hdnMandatoryRepDt.Value = "Y"
            ElseIf (dsdata = "N") Then
                _genFunc.RunScript(Me, "RemoveMandInRepDate();", False)
                hdnMandatoryRepDt.Value = "N"
            End If
        End If

        ' Both callers hide the delete, close, search and clear buttons on every request.
        If Request("Callfrom") = "MRDICD" Or Request("Callfrom") = "CA" Then
            BtDelete.Visible = False
            btnClose.Visible = False
            btSearch.Visible = False
            btClear.Visible = False
        End If

        ' An absent IcdMand reads as Nothing, which differs from "N", so AddMand runs unless the
        ' caller passes exactly "N".
        If Request("IcdMand") <> "N" Then
            _genFunc.RunScript(Me, "AddMand();", False)
        End If
    End Sub

    ''' <summary>
    ''' Resets the form to a blank new entry. It rebinds the relation list, takes a fresh serial
    ''' number, empties the reasons grid and the patient fields, and sets Save mode. It leaves
    ''' hdIpno, hdVsSlNo, hdnOPIP, hdSalCode, hdBedCode, hdDocCode and HidDrSlno as they were. It
    ''' runs after not-found, blocked or already-expired patients, after a successful save or
    ''' delete, and from the Clear button.
    ''' </summary>
    Public Sub clearData()

        Try

            ' The relation list is rebound the same way as on the first request, so "---- Select
            ' ----" with value "0" is back at the top.
            _dt = _ipAdmissionBll.GetRealtion()
            ddlNextOfKin.DataSource = _dt
            ddlNextOfKin.DataValueField = "RE_CODE"
            ddlNextOfKin.DataTextField = "REC_DESC"
            ddlNextOfKin.DataBind()
            ddlNextOfKin.Items.Insert(0, New ListItem("---- Select ----", "0"))
            _dt.Clear()

            hfmhcode.Value = Session("HoCode")

            Dim hoCode As String
            hoCode = Session("HoCode")
            ' Every clear draws a new serial number for display, just as the first request does.
            Dim serialNo As String = _ipAdmissionBll.GetSerialNo(hoCode)
            refno.InnerText = serialNo
            txtDeathDate.Text = System.DateTime.Now.Date
            refdate.InnerText = System.DateTime.Now
            ' An empty table clears the grid's rows, while the footer stays available for the next
            ' entry.
            Dim dt As New DataTable
            dt.Columns.Add("Sl #")
            dt.Columns.Add("Category")
            dt.Columns.Add("ICDS Description")
            dt.Columns.Add("Code")
            dt.Columns.Add("Edit/Add")

            dt.Columns.Add("Delete/Clear")
            rptDeathReason.DataSource = dt
            rptDeathReason.DataBind()

            lblPatientNo.InnerText = ""
            lblPatName.InnerText = ""
            txtName.Text = ""
            txtTypeOfDeath.Text = ""
            lbladdres.InnerText = ""
            txtAddress1.Text = ""
            lblAddress1.InnerText = ""
            txtAddress2.Text = ""
            lblAddress2.InnerText = ""
            txtAddress3.Text = ""
            lbladdress3.InnerText = ""
            txtAddress4.Text = ""
            lblSex.InnerText = ""
            txtSex.Text = ""
            refdate.InnerText = Date.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            txtAdmissionDate.Text = ""
            txtNextOfKin.Text = ""
            txtKinName.Text = ""
            txtBed.Text = ""
            txtBed2.Text = ""
            txtDocAdmitted.Text = ""
            txtDeathDeclrdDoctor.Text = ""
            hdndocode.Value = ""
            txtDeathDate.Text = Date.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            hdncurrentdate.Value = Date.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            lblYrAge.InnerText = ""
            lblMonthAge.InnerText = ""
            lblDayAge.InnerText = ""
            lblyearAge.InnerText = ""
            lblMnthAge.InnerText = ""
            lblAgeDay.InnerText = ""
            txtDeathDate.Text = ""
            txtSalutation.Text = ""
            txtPatientNo.Text = ""
            txtRegNo.Text = ""
            txtRptdDate.Text = ""
            chkbroughtdead.Checked = False
            chkmlc.Checked = False

            ' Patient number is the field the user starts from after any clear.
            txtPatientNo.Focus()
            hdnEdit.Value = ""
            ' A cleared form starts a new entry, also when a saved one was open.
            HdSaveMode.Value = "Save"
            _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)
        Catch ex As Exception
            ' Failures are only logged with the method name, message and raw URL; the user sees no
            ' message from this method.
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Locks the patient and death fields. txtPatientNo stays enabled and gets focus, so searching
    ''' is the only way forward.
    ''' </summary>
    Public Sub DisableControlls()
        txtName.Enabled = False
        txtTypeOfDeath.Enabled = False
        txtAddress1.Enabled = False
        txtAddress2.Enabled = False
        txtAddress3.Enabled = False
        txtAddress4.Enabled = False
        txtSex.Enabled = False
        txtAdmissionDate.Enabled = False
        txtNextOfKin.Enabled = False
        txtKinName.Enabled = False
        txtRptdDate.Enabled = False
        txtBed.Enabled = False
        txtBed2.Enabled = False
        txtDocAdmitted.Enabled = False
        txtDeathDeclrdDoctor.Enabled = False
        txtDeathDate.Enabled = False
        txtSalutation.Enabled = False
        ddlNextOfKin.Enabled = False
        txtPatientNo.Focus()
    End Sub
    ''' <summary>
    ''' Unlocks every field that DisableControlls locks. Both load paths then lock the admission
    ''' date, admitting doctor, bed and sex again, because those come from the record.
    ''' </summary>
    Public Sub EnableControlls()
        txtName.Enabled = True
        txtTypeOfDeath.Enabled = True
        txtAddress1.Enabled = True
        txtAddress2.Enabled = True
        txtAddress3.Enabled = True
        txtAddress4.Enabled = True
        txtSex.Enabled = True
        txtAdmissionDate.Enabled = True
        txtNextOfKin.Enabled = True
        txtKinName.Enabled = True
        txtBed.Enabled = True
        txtBed2.Enabled = True
        txtDocAdmitted.Enabled = True
        txtDeathDeclrdDoctor.Enabled = True
        txtRptdDate.Enabled = True
        txtDeathDate.Enabled = True
        txtSalutation.Enabled = True
        ddlNextOfKin.Enabled = True
        txtPatientNo.Focus()
    End Sub
    ''' <summary>
    ''' Loads a searched patient into a new entry. It normalises the number, stops on a blocked
    ''' patient or an existing death entry, and then tries the inpatient admission first. Only
    ''' Module MD, Module CA or Callfrom MRDICD fall back to the outpatient record. Each path sets
    ''' hdnOPIP and its key field for btSave and puts the entry back into Save mode.
    ''' </summary>
    Public Sub loadData()
        Dim dt As New DataTable
        Dim patno As String = ""

        Try
            patno = txtPatientNo.Text
            Dim patientBll As New PatientBLL
            ' The converted number is written back into the box, so the user sees the form that
            ' every lookup below uses.
            patno = patientBll.PatientNumberConvert(patno.Trim)
            txtPatientNo.Text = patno
            _genFunc.RunScript(Me, " $('#PatInf1').hide();", True)
            _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)

            ' A blocked patient ends the load here. CheckBlockPatient has already shown its
            ' message and cleared the form.
            If CheckBlockPatient(patno) = False Then Exit Sub




            Dim DtlsFlg As String

            ' "Y" means a death entry already exists for this patient, so the form is cleared
            ' instead of starting a second entry.
            DtlsFlg = _ipAdmissionBll.ChkDeathEntryDuplication(patno)
            If (DtlsFlg = "Y") Then
                _genFunc.RunScript(Me, "ShowError('Warning','Patient had expired');", False)
                Call clearData()
                Exit Sub
            End If
            ' Reapplies the report date marker from the flag that Page_Load set on this same
            ' request.
            If (hdnMandatoryRepDt.Value = "Y") Then
                _genFunc.RunScript(Me, "AddMandInRepDate();", False)
            ElseIf (hdnMandatoryRepDt.Value = "N") Then
                _genFunc.RunScript(Me, "RemoveMandInRepDate();", False)
            End If


            ' The patient has no entry yet, so a found patient starts a new one, also when a saved
            ' entry was open.
            HdSaveMode.Value = "Save"
            ' The "DE" lookup returns the inpatient admission; any row found takes the inpatient
            ' path.
            dt = _ipAdmissionBll.Getdata(patno, "DE")

            If (dt.Rows.Count > 0) Then


                ' Inpatient entries carry the admission number and an empty visit number, and
                ' hdnOPIP "I" makes btSave send IP_No.
                hdVsSlNo.Value = ""
                hdnOPIP.Value = "I"
                _genFunc.RunScript(Me, "$('#FooterRow').show();", True)
                lblPatientNo.InnerText = patno
                hdIpno.Value = dt.Rows(0).Item("Ip_no").ToString()
                lblSalut.InnerText = IIf(IsDBNull(dt.Rows(0).Item("SAC_ALIAS").ToString()), "", dt.Rows(0).Item("SAC_ALIAS").ToString())
                hdSalCode.Value = dt.Rows(0).Item("SA_CODE").ToString()
                txtSalutation.Text = IIf(IsDBNull(dt.Rows(0).Item("SAC_ALIAS").ToString()), "", dt.Rows(0).Item("SAC_ALIAS").ToString())
                lblPatName.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_PTNAME").ToString()), "", dt.Rows(0).Item("PTC_PTNAME").ToString())
                txtName.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_PTNAME").ToString()), "", dt.Rows(0).Item("PTC_PTNAME").ToString())
                lbladdres.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD1").ToString()), "", dt.Rows(0).Item("PTC_LOADD1").ToString())
                txtAddress1.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD1").ToString()), "", dt.Rows(0).Item("PTC_LOADD1").ToString())
                lblAddress1.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD2").ToString()), "", dt.Rows(0).Item("PTC_LOADD2").ToString())
                txtAddress2.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD2").ToString()), "", dt.Rows(0).Item("PTC_LOADD2").ToString())
                lblAddress2.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD3").ToString()), "", dt.Rows(0).Item("PTC_LOADD3").ToString())
                txtAddress3.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD3").ToString()), "", dt.Rows(0).Item("PTC_LOADD3").ToString())
                lbladdress3.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD4").ToString()), "", dt.Rows(0).Item("PTC_LOADD4").ToString())
                txtAddress4.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD4").ToString()), "", dt.Rows(0).Item("PTC_LOADD4").ToString())
                lblSex.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_SEX").ToString()), "", dt.Rows(0).Item("PTC_SEX").ToString())

                txtSex.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_SEX").ToString()), "", dt.Rows(0).Item("PTC_SEX").ToString())
                txtDeathDate.Text = System.DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                refdate.InnerText = Date.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                ' ToString without a culture uses the server's culture. Parsing the text back with
                ' the same pattern and rendering it under the invariant culture gives the fixed
                ' layout, for example 02:30:00 PM.
                Dim dtm As String = CType(dt.Rows(0).Item("ipd_date"), DateTime).ToString("dd/MM/yyyy hh:mm:ss tt")
                Dim Fromdate As New DateTime
                _genFunc.ConvertToDate(dtm, Fromdate, "dd/MM/yyyy hh:mm:ss tt")
                txtAdmissionDate.Text = Fromdate.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)


                txtBed.Text = IIf(IsDBNull(dt.Rows(0).Item("BDC_NO").ToString()), "", dt.Rows(0).Item("BDC_NO").ToString())
                txtBed2.Text = IIf(IsDBNull(dt.Rows(0).Item("nsc_desc").ToString()), "", dt.Rows(0).Item("nsc_desc").ToString())
                hdBedCode.Value = IIf(IsDBNull(dt.Rows(0).Item("bd_code").ToString()), "", dt.Rows(0).Item("bd_code").ToString())
                txtDocAdmitted.Text = IIf(IsDBNull(dt.Rows(0).Item("DOC_NAME").ToString()), "", dt.Rows(0).Item("DOC_NAME").ToString())
                hdDocCode.Value = IIf(IsDBNull(dt.Rows(0).Item("do_code").ToString()), "", dt.Rows(0).Item("do_code").ToString())

                lblYrAge.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_YEARAGE").ToString()), "", dt.Rows(0).Item("PTN_YEARAGE").ToString())
                lblMonthAge.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_MONTHAGE").ToString()), "", dt.Rows(0).Item("PTN_MONTHAGE").ToString())
                lblDayAge.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_DAYAGE").ToString()), "", dt.Rows(0).Item("PTN_DAYAGE").ToString())


                lblyearAge.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_YEARAGE").ToString()), "", dt.Rows(0).Item("PTN_YEARAGE").ToString())
                lblMnthAge.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_MONTHAGE").ToString()), "", dt.Rows(0).Item("PTN_MONTHAGE").ToString())
                lblAgeDay.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_DAYAGE").ToString()), "", dt.Rows(0).Item("PTN_DAYAGE").ToString())
                ' A newly loaded patient never inherits the declaring doctor of a previous entry.
                txtDeathDeclrdDoctor.Text = ""
                hdndocode.Value = ""
                ' Everything is unlocked and then the record-sourced fields are locked again,
                ' leaving the death details, next of kin and address editable.
                EnableControlls()
                _genFunc.RunScript(Me, "DrawPicker();", True)
                txtAdmissionDate.Enabled = False
                txtDocAdmitted.Enabled = False
                txtBed.Enabled = False
                txtBed2.Enabled = False

                txtSex.Enabled = False


            ElseIf Request("Module") = "MD" Or Request("Callfrom") = "MRDICD" Or Request("Module") = "CA" Then
                ' Reached only when there is no admission row and the caller is one of the three
                ' listed. The patient is then taken from the patient record, and a missing record
                ' falls through to the same not-found handling as the final Else.
                dt = (New PatientBLL).GetPatientById(patno, "", "", "", "")
                If (dt.Rows.Count > 0) Then
                    _genFunc.RunScript(Me, "$('#FooterRow').show();", True)

                    Dim dtvsslno As New DataTable
                    ' The last visit supplies the visit serial number, and its date is shown as
                    ' the admission date. A patient with no visit gets a blank admission date,
                    ' which btSave then does not compare against the death time.
                    dtvsslno = (New PatientBLL).GetPatientLstVisitDetl(patno.Trim)

                    lblPatientNo.InnerText = patno
                    hdIpno.Value = ""
                    If (dtvsslno.Rows.Count > 0) Then
                        hdVsSlNo.Value = IIf(IsDBNull(dtvsslno.Rows(0).Item("VSC_SLNO").ToString()), "", dtvsslno.Rows(0).Item("VSC_SLNO").ToString())
                        Dim dtv As String = IIf(IsDBNull(dtvsslno.Rows(0).Item("VSD_DATE").ToString()), "", dtvsslno.Rows(0).Item("VSD_DATE"))
                        dtv = _genFunc.GetDateString(CDate(dtv), "dd/MM/yyyy hh:mm:ss tt")

                        Dim Frmdate As New DateTime
                        _genFunc.ConvertToDate(dtv, Frmdate, "dd/MM/yyyy hh:mm:ss tt")
                        txtAdmissionDate.Text = Frmdate.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        txtAdmissionDate.Text = ""
                    End If
                    ' Outpatient entries carry the visit number with an empty admission number,
                    ' and hdnOPIP "O" makes btSave send vsc_slno.
                    hdnOPIP.Value = "O"
                    ' The salutation comes from PTC_TITLE on this path, while the inpatient path
                    ' uses SAC_ALIAS.
                    lblSalut.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_TITLE").ToString()), "", dt.Rows(0).Item("PTC_TITLE").ToString())
                    hdSalCode.Value = dt.Rows(0).Item("SA_CODE").ToString()
                    txtSalutation.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_TITLE").ToString()), "", dt.Rows(0).Item("PTC_TITLE").ToString())

                    lblPatName.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_PTNAME").ToString()), "", dt.Rows(0).Item("PTC_PTNAME").ToString())
                    txtName.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_PTNAME").ToString()), "", dt.Rows(0).Item("PTC_PTNAME").ToString())
                    lbladdres.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD1").ToString()), "", dt.Rows(0).Item("PTC_LOADD1").ToString())
                    txtAddress1.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD1").ToString()), "", dt.Rows(0).Item("PTC_LOADD1").ToString())
                    lblAddress1.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD2").ToString()), "", dt.Rows(0).Item("PTC_LOADD2").ToString())
                    txtAddress2.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD2").ToString()), "", dt.Rows(0).Item("PTC_LOADD2").ToString())
                    lblAddress2.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD3").ToString()), "", dt.Rows(0).Item("PTC_LOADD3").ToString())
                    txtAddress3.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD3").ToString()), "", dt.Rows(0).Item("PTC_LOADD3").ToString())
                    lbladdress3.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD4").ToString()), "", dt.Rows(0).Item("PTC_LOADD4").ToString())
                    txtAddress4.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_LOADD4").ToString()), "", dt.Rows(0).Item("PTC_LOADD4").ToString())
                    lblSex.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTC_SEX").ToString()), "", dt.Rows(0).Item("PTC_SEX").ToString())

                    txtSex.Text = IIf(IsDBNull(dt.Rows(0).Item("PTC_SEX").ToString()), "", dt.Rows(0).Item("PTC_SEX").ToString())
                    txtDeathDate.Text = System.DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                    refdate.InnerText = Date.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                    lblYrAge.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_YEARAGE").ToString()), "", dt.Rows(0).Item("PTN_YEARAGE").ToString())
                    lblMonthAge.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_MONTHAGE").ToString()), "", dt.Rows(0).Item("PTN_MONTHAGE").ToString())
                    lblDayAge.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_DAYAGE").ToString()), "", dt.Rows(0).Item("PTN_DAYAGE").ToString())

                    lblyearAge.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_YEARAGE").ToString()), "", dt.Rows(0).Item("PTN_YEARAGE").ToString())
                    lblMnthAge.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_MONTHAGE").ToString()), "", dt.Rows(0).Item("PTN_MONTHAGE").ToString())
                    lblAgeDay.InnerText = IIf(IsDBNull(dt.Rows(0).Item("PTN_DAYAGE").ToString()), "", dt.Rows(0).Item("PTN_DAYAGE").ToString())

                    txtDeathDeclrdDoctor.Text = ""
                    hdndocode.Value = ""
                    EnableControlls()
                    _genFunc.RunScript(Me, "DrawPicker();", True)
                    txtAdmissionDate.Enabled = False
                    txtDocAdmitted.Enabled = False
                    txtBed.Enabled = False
                    txtBed2.Enabled = False

                    txtSex.Enabled = False


                Else
                    ' The patient record has no row, so the warning is shown and the form is
                    ' reset.
                    _genFunc.RunScript(Me, "ShowError('Warning','Patient not found');", False)
                    Call clearData()
                    txtPatientNo.Focus()
                End If
            Else
                ' No admission row and a caller outside the outpatient list gives the same warning
                ' and reset.
                _genFunc.RunScript(Me, "ShowError('Warning','Patient not found');", False)
                Call clearData()
                txtPatientNo.Focus()
            End If
            ' Runs after every outcome, including after clearData has blanked the field, so the
            ' report date always ends up as today.
            txtRptdDate.Text = _genFunc.GetDateString(Date.Now, "dd/MM/yyyy")
            _genFunc.RunScript(Me, " $('#PatInf1').hide();", True)
            _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens a saved death entry named by the drslno query value and fills every field from it. It
    ''' then binds the reasons grid with row delete buttons hidden, and unlocks the editable fields.
    ''' It runs only on the first request, when Page_Load has already set Edit mode.
    ''' </summary>
    Public Sub loadDeathdata()
        Dim sexCode As String = ""
        Dim patientID As String = ""
        Dim DrNo As String = ""
        Dim drslno As String = ""
        Dim ipop As String = ""
        Dim strDtm As String
        Try

            drslno = Request("drslno")

            ' An absent or empty IPOP value takes the Else branch, so GetDeathDetails receives ""
            ' either way.
            If Request("IPOP") <> Nothing Then
                ipop = Request("IPOP")
                ' patientID is still "" at this point, so the lookup relies on drslno and ipop.
                _dt = _ipAdmissionBll.GetDeathDetails(patientID, drslno, ipop)
            Else
                _dt = _ipAdmissionBll.GetDeathDetails(patientID, drslno, "")
            End If

            If (_dt.Rows.Count > 0) Then

                _genFunc.RunScript(Me, " $('#ddlNextOfKin').attr('display','none');", False)
                txtPatientNo.Text = IIf(IsDBNull(_dt.Rows(0).Item("PT_NO").ToString()), "", _dt.Rows(0).Item("PT_NO").ToString())
                lblPatientNo.InnerText = IIf(IsDBNull(_dt.Rows(0).Item("PT_NO").ToString()), "", _dt.Rows(0).Item("PT_NO").ToString())
                lblPatName.InnerText = IIf(IsDBNull(_dt.Rows(0).Item("PTC_PTNAME").ToString()), "", _dt.Rows(0).Item("PTC_PTNAME").ToString())
                refno.InnerText = IIf(IsDBNull(_dt.Rows(0).Item("DR_NO").ToString()), "", _dt.Rows(0).Item("DR_NO").ToString())
                txtSalutation.Text = IIf(IsDBNull(_dt.Rows(0).Item("SAC_ALIAS").ToString()), "", _dt.Rows(0).Item("SAC_ALIAS").ToString())
                txtName.Text = IIf(IsDBNull(_dt.Rows(0).Item("PTC_PTNAME").ToString()), "", _dt.Rows(0).Item("PTC_PTNAME").ToString())
                hdSalCode.Value = IIf(IsDBNull(_dt.Rows(0).Item("SA_CODE").ToString()), "", _dt.Rows(0).Item("SA_CODE").ToString())
                txtTypeOfDeath.Text = IIf(IsDBNull(_dt.Rows(0).Item("DRC_TYPE").ToString()), "", _dt.Rows(0).Item("DRC_TYPE").ToString())
                lbladdres.InnerText = IIf(IsDBNull(_dt.Rows(0).Item("PTC_LOADD1").ToString()), "", _dt.Rows(0).Item("PTC_LOADD1").ToString())
                txtAddress1.Text = IIf(IsDBNull(_dt.Rows(0).Item("PTC_LOADD1").ToString()), "", _dt.Rows(0).Item("PTC_LOADD1").ToString())
                lblAddress1.InnerText = IIf(IsDBNull(_dt.Rows(0).Item("PTC_LOADD2").ToString()), "", _dt.Rows(0).Item("PTC_LOADD2").ToString())
                txtAddress2.Text = IIf(IsDBNull(_dt.Rows(0).Item("PTC_LOADD2").ToString()), "", _dt.Rows(0).Item("PTC_LOADD2").ToString())
                lblAddress2.InnerText = IIf(IsDBNull(_dt.Rows(0).Item("PTC_LOADD3").ToString()), "", _dt.Rows(0).Item("PTC_LOADD3").ToString())
                txtAddress3.Text = IIf(IsDBNull(_dt.Rows(0).Item("PTC_LOADD3").ToString()), "", _dt.Rows(0).Item("PTC_LOADD3").ToString())
                lbladdress3.InnerText = IIf(IsDBNull(_dt.Rows(0).Item("PTC_LOADD4").ToString()), "", _dt.Rows(0).Item("PTC_LOADD4").ToString())
                txtAddress4.Text = IIf(IsDBNull(_dt.Rows(0).Item("PTC_LOADD4").ToString()), "", _dt.Rows(0).Item("PTC_LOADD4").ToString())
                txtRptdDate.Text = IIf(IsDBNull(_dt.Rows(0).Item("DRD_REPORTDT").ToString()), "", _dt.Rows(0).Item("DRD_REPORTDT").ToString())
                ' Only a stored "Y" ticks the box; any other value, null included, leaves it
                ' clear. The MLC flag below follows the same rule.
                If (_dt.Rows(0).Item("DRC_BRAUGHTDEAD").ToString() = "Y") Then
                    chkbroughtdead.Checked = True
                Else
                    chkbroughtdead.Checked = False
                End If

                If (_dt.Rows(0).Item("DRC_MLC").ToString() = "Y") Then
                    chkmlc.Checked = True
                Else
                    chkmlc.Checked = False
                End If


                ' GetGender turns the stored code into the word shown in both the label and the
                ' text box. btSave maps that word back to a single-letter code.
                lblSex.InnerText = IIf(IsDBNull(_dt.Rows(0).Item("DRC_SEX").ToString()), "", _dt.Rows(0).Item("DRC_SEX").ToString())

                sexCode = GetGender(lblSex.InnerText)
                lblSex.InnerText = sexCode
                txtSex.Text = sexCode


                refdate.InnerText = CDate(_dt.Rows(0).Item("DRD_DATE")).ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                ' A null admission date leaves the admission text as it was.
                If (IsDBNull(_dt.Rows(0).Item("DRD_ADMN")) = False) Then
                    strDtm = CDate(_dt.Rows(0).Item("DRD_ADMN")).ToString("dd/MM/yyyy hh:mm:ss tt")

                    Dim Formdate As New DateTime
                    _genFunc.ConvertToDate(strDtm, Formdate, "dd/MM/yyyy hh:mm:ss tt")
                    txtAdmissionDate.Text = Formdate.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                End If
                txtNextOfKin.Text = IIf(IsDBNull(_dt.Rows(0).Item("REC_DESC").ToString()), "", _dt.Rows(0).Item("REC_DESC").ToString())

                ' Only a non-empty relation code is selected in the dropdown; otherwise the list
                ' keeps its current selection.
                If (_dt.Rows(0).Item("RE_CODE").ToString() <> "") Then
                    ddlNextOfKin.SelectedValue = _dt.Rows(0).Item("RE_CODE").ToString()
                End If

                hdRecode.Value = IIf(IsDBNull(_dt.Rows(0).Item("RE_CODE").ToString()), "", _dt.Rows(0).Item("RE_CODE").ToString())
                txtKinName.Text = IIf(IsDBNull(_dt.Rows(0).Item("DRC_RELATIVE").ToString()), "", _dt.Rows(0).Item("DRC_RELATIVE").ToString())
                ' Bed and ward fields are filled only when the caller passes IPOP "I".
                If (Request("IPOP") = "I") Then
                    txtBed.Text = IIf(IsDBNull(_dt.Rows(0).Item("BDC_NO").ToString()), "", _dt.Rows(0).Item("BDC_NO").ToString())
                    txtBed2.Text = IIf(IsDBNull(_dt.Rows(0).Item("NSC_DESC").ToString()), "", _dt.Rows(0).Item("NSC_DESC").ToString())
                    hdBedCode.Value = IIf(IsDBNull(_dt.Rows(0).Item("BD_CODE").ToString()), "", _dt.Rows(0).Item("BD_CODE").ToString())

                End If


                txtDocAdmitted.Text = IIf(IsDBNull(_dt.Rows(0).Item("DR_ADMITTED").ToString()), "", _dt.Rows(0).Item("DR_ADMITTED").ToString())
                hdDocCode.Value = IIf(IsDBNull(_dt.Rows(0).Item("DRC_ADDOCODE").ToString()), "", _dt.Rows(0).Item("DRC_ADDOCODE").ToString())

                txtDeathDeclrdDoctor.Text = IIf(IsDBNull(_dt.Rows(0).Item("DR_DECALRED").ToString()), "", _dt.Rows(0).Item("DR_DECALRED").ToString())
                hdndocode.Value = IIf(IsDBNull(_dt.Rows(0).Item("DRC_DECDOCODE").ToString()), "", _dt.Rows(0).Item("DRC_DECDOCODE").ToString())

                ' The death date goes through the same culture round trip as the admission date,
                ' so btSave can parse it with its fixed 12-hour pattern.
                Dim date2Convert As String = CType(IIf(IsDBNull(_dt.Rows(0).Item("DRD_DEATH").ToString()), "", _dt.Rows(0).Item("DRD_DEATH").ToString()), DateTime).ToString("dd/MM/yyyy hh:mm:ss tt")
                Dim date2Date As New DateTime
                _genFunc.ConvertToDate(date2Convert, date2Date, "dd/MM/yyyy hh:mm:ss tt")
                txtDeathDate.Text = date2Date.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                lblyearAge.InnerText = IIf(IsDBNull(_dt.Rows(0).Item("PTN_YEARAGE").ToString()), "", _dt.Rows(0).Item("PTN_YEARAGE").ToString())
                lblMnthAge.InnerText = IIf(IsDBNull(_dt.Rows(0).Item("PTN_MONTHAGE").ToString()), "", _dt.Rows(0).Item("PTN_MONTHAGE").ToString())
                lblAgeDay.InnerText = IIf(IsDBNull(_dt.Rows(0).Item("PTN_DAYAGE").ToString()), "", _dt.Rows(0).Item("PTN_DAYAGE").ToString())
                txtRegNo.Text = IIf(IsDBNull(_dt.Rows(0).Item("DRC_REGNO").ToString()), "", _dt.Rows(0).Item("DRC_REGNO").ToString())

                ' These keys come from the saved record, so a later save uses the entry's own
                ' inpatient or outpatient link rather than a fresh lookup.
                hdIpno.Value = IIf(IsDBNull(_dt.Rows(0).Item("IP_NO").ToString()), "", _dt.Rows(0).Item("IP_NO").ToString())
                hdVsSlNo.Value = IIf(IsDBNull(_dt.Rows(0).Item("vsc_slno").ToString()), "", _dt.Rows(0).Item("vsc_slno").ToString())
                hdnOPIP.Value = IIf(IsDBNull(_dt.Rows(0).Item("IPOP").ToString()), "", _dt.Rows(0).Item("IPOP").ToString())
                _genFunc.RunScript(Me, "$('txtNextOfKin').removeAttr('style');", True)

                ''Laod the DeathReason 
                DrNo = IIf(IsDBNull(_dt.Rows(0).Item("DR_SLNO").ToString()), "", _dt.Rows(0).Item("DR_SLNO").ToString())
                ' Kept for btnDelete_Click, which needs the entry's serial number.
                HidDrSlno.Value = DrNo
                Dim dtl As New DataTable
                ' The saved reasons become the grid's rows. The footer remains for adding more.
                dtl = _ipAdmissionBll.GetDeathReason(DrNo)
                rptDeathReason.DataSource = dtl
                rptDeathReason.DataBind()
                Dim Icdl As Integer = 0
                Dim IcdLevel As Label
                Dim deleteButton As ImageButton
                ' Each row's delete button is hidden. btnEdit_Click shows them again on the
                ' client, together with the edit buttons.
                For Each item As RepeaterItem In rptDeathReason.Items
                    IcdLevel = CType(item.FindControl("IcdLevel"), Label)
                    If IcdLevel.Text = "Principal" Then Icdl = 1

                    deleteButton = CType(item.FindControl("ImbtnDeleteRow"), ImageButton)
                    deleteButton.Visible = False
                Next
                EnableControlls()

                ' When any row's level label reads "Principal", the footer's level select starts
                ' at "2" instead of its default.
                If Icdl = 1 Then
                    Dim ddlt As HtmlSelect
                    ddlt = CType(rptDeathReason.Controls(rptDeathReason.Controls.Count - 1).Controls(0).FindControl("cmbLevel"), HtmlSelect)
                    ddlt.Value = "2"
                End If
                ''End of Deathreason

                _genFunc.RunScript(Me, "DrawPicker();", True)
                txtAdmissionDate.Enabled = False
                txtDocAdmitted.Enabled = False
                txtBed.Enabled = False
                txtBed2.Enabled = False

                txtSex.Enabled = False


                ' patientID is only ever "" in this method, so the delete button is shown whenever
                ' a record loads.
                If patientID = "" Then
                    _genFunc.RunScript(Me, " $('#BtDelete').css('display','inline-block');", True)
                End If
            End If


            ' Hides the host dialog's title bar whether or not a record was found.
            _genFunc.RunScript(Me, "window.parent.$('#CallingPageDiv').parent().find('.ui-dialog-titlebar').hide();", True)
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Normalises a sex value to a word. Single-letter codes and full words both map to Male,
    ''' Female, Transgender or Other. Any other input, empty included, becomes "Other"; for example
    ''' "M" gives "Male", "Male" stays "Male" and "X" gives "Other".
    ''' </summary>
    Private Function GetGender(ByVal GenderCode As String) As String
        Dim Gtype As String
        Select Case GenderCode
            Case "M"
                Gtype = "Male"
            Case "F"
                Gtype = "Female"

            Case "T"
                Gtype = "Transgender"
            Case "O"
                Gtype = "Other"
            Case "Male"
                Gtype = "Male"
            Case "Female"
                Gtype = "Female"

            Case "Transgender"
                Gtype = "Transgender"
            Case Else
                Gtype = "Other"
        End Select
        Return Gtype
    End Function



    ''' <summary>
    ''' Handles the reasons grid commands. Edit copies a row into the footer inputs, AddRow appends
    ''' the footer as a new row or writes it over the row being edited, Clear empties the footer's
    ''' text, and Delete removes one row. The grid is rebuilt from the posted hidden fields each
    ''' time, so it never depends on a stored table.
    ''' </summary>
    Protected Sub rptDeathReason_ItemCommand(ByVal source As Object, ByVal e As RepeaterCommandEventArgs) Handles rptDeathReason.ItemCommand
        Dim reasonDetails As New DataTable
        Try
            Dim index As Integer = 0
            Dim Icdl As Integer = 0
            Dim Fn As Integer = 0
            ' The repeater is rebound to this table, so these column names are what its templates
            ' receive after AddRow and Delete.
            reasonDetails.Columns.Add("Slno")
            reasonDetails.Columns.Add("ICDSDescription")
            reasonDetails.Columns.Add("Code")
            reasonDetails.Columns.Add("OldCode")
            reasonDetails.Columns.Add("Icdlevel")
            reasonDetails.Columns.Add("Icdtype")
            reasonDetails.Columns.Add("ICC_VERSION")
            reasonDetails.Columns.Add("Edit/Add")
            reasonDetails.Columns.Add("Delete/Clear")


            ' Marks edit mode and copies the chosen row's hidden values into the footer. The next
            ' AddRow then writes the footer back into that same row.
            If (e.CommandName = "Edit") Then
                hdnMode.Value = "E"
                With rptDeathReason

                    reasonDetails.Clear()
                    Dim i As Integer
                    For i = 0 To rptDeathReason.Items.Count - 1

                        If e.CommandArgument = CType(.Items(i).FindControl("hidSlno"), HtmlInputHidden).Value Then


                            With rptDeathReason.Controls(rptDeathReason.Controls.Count - 1).Controls(0)

                                CType(.FindControl("txtFooterSlno"), TextBox).Text = CType(rptDeathReason.Items(i).FindControl("hidSlno"), HtmlInputHidden).Value
                                CType(.FindControl("txtFooterDesc"), TextBox).Text = CType(rptDeathReason.Items(i).FindControl("hidicc_desc"), HtmlInputHidden).Value
                                CType(.FindControl("txtFooterCode"), TextBox).Text = CType(rptDeathReason.Items(i).FindControl("hidic_code"), HtmlInputHidden).Value
                                CType(.FindControl("hfOldCode"), HiddenField).Value = CType(rptDeathReason.Items(i).FindControl("hdnold"), HtmlInputHidden).Value
                                CType(.FindControl("hdFootericdversion"), HiddenField).Value = CType(rptDeathReason.Items(i).FindControl("hdiccVersion"), HtmlInputHidden).Value
                                CType(.FindControl("cmbLevel"), HtmlSelect).Value = CType(rptDeathReason.Items(i).FindControl("hdIcdLevel"), HtmlInputHidden).Value
                                CType(.FindControl("cmbType"), HtmlSelect).Value = CType(rptDeathReason.Items(i).FindControl("hdIcdType"), HtmlInputHidden).Value

                            End With


                        End If
                    Next
                End With
                _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)
            End If
            If (e.CommandName = "AddRow") Then
                With rptDeathReason.Controls(rptDeathReason.Controls.Count - 1).Controls(0)
                    ' A blank description stops the add, with a warning and focus on the
                    ' description box.
                    If (CType(.FindControl("txtFooterDesc"), TextBox).Text = "") Then
                        _genFunc.RunScript(Me, "ShowError('Warning','ICD Description cannot be blank');", False)
                        CType(.FindControl("txtFooterDesc"), TextBox).Focus()
                    Else
                        With rptDeathReason

                            ' Existing rows are copied in order and renumbered from 1, so Slno
                            ' always runs 1..n after any add.
                            For i As Integer = 0 To rptDeathReason.Items.Count - 1
                                Dim dr As DataRow = reasonDetails.NewRow()
                                index = index + 1
                                dr("Slno") = index
                                dr("ICDSDescription") = CType(.Items(i).FindControl("hidicc_desc"), HtmlInputHidden).Value
                                dr("Code") = CType(.Items(i).FindControl("hidic_code"), HtmlInputHidden).Value
                                dr("OldCode") = CType(.Items(i).FindControl("hdnold"), HtmlInputHidden).Value
                                dr("Icdlevel") = CType(.Items(i).FindControl("hdIcdLevel"), HtmlInputHidden).Value
                                dr("Icdtype") = CType(.Items(i).FindControl("hdIcdType"), HtmlInputHidden).Value
                                dr("ICC_VERSION") = CType(.Items(i).FindControl("hdiccVersion"), HtmlInputHidden).Value
                                reasonDetails.Rows.Add(dr)

                            Next
                        End With

                        With rptDeathReason.Controls(rptDeathReason.Controls.Count - 1).Controls(0)
                            Dim dr As DataRow = reasonDetails.NewRow()
                            index = index + 1


                            ' An edit writes into the existing row: with rows 1 to 3 and row 2
                            ' being edited, the footer Slno "2" finds that row. Mode "E" is
                            ' required, so a leftover Slno without the Edit command still adds a
                            ' new row.
                            If ((reasonDetails.Select("Slno='" & CType(.FindControl("txtFooterSlno"), TextBox).Text & "'").Count <> 0) And (hdnMode.Value = "E")) Then
                                hdnMode.Value = "0"
                                edited = "1"
                                hdnEdit.Value = "1"
                                ' dr now points at the row already in the table, so the
                                ' assignments below change it in place instead of filling the new
                                ' row.
                                dr = reasonDetails.Select("Slno='" & CType(.FindControl("txtFooterSlno"), TextBox).Text & "'").FirstOrDefault()

                            Else
                                ' A new row gets the next number: with three existing rows it
                                ' becomes row 4.
                                dr("Slno") = index
                            End If

                            dr("ICDSDescription") = CType(.FindControl("txtFooterDesc"), TextBox).Text
                            dr("Code") = CType(.FindControl("txtFooterCode"), TextBox).Text
                            dr("OldCode") = CType(.FindControl("hfOldCode"), HiddenField).Value
                            dr("Icdlevel") = CType(.FindControl("cmbLevel"), HtmlSelect).Value
                            dr("Icdtype") = CType(.FindControl("cmbType"), HtmlSelect).Value
                            dr("ICC_VERSION") = CType(.FindControl("hdFootericdversion"), HiddenField).Value
                            ' An edited row is already in the table, so adding it again would
                            ' fail; only a new row is added.
                            If (edited <> "1") Then
                                reasonDetails.Rows.Add(dr)
                            End If

                        End With

                        reasonDetails.AcceptChanges()
                        rptDeathReason.DataSource = reasonDetails
                        rptDeathReason.DataBind()
                    End If
                End With
                ' After any add the footer level is set to "2" on the client.
                _genFunc.RunScript(Me, "$('#rptDeathReason_cmbLevel').val('2');", True)
                _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)

            End If

            ' Only the footer's description and code are emptied. Level, type, old code, version
            ' and hdnMode keep their values.
            If (e.CommandName = "Clear") Then

                With rptDeathReason.Controls(rptDeathReason.Controls.Count - 1).Controls(0)
                    CType(.FindControl("txtFooterDesc"), TextBox).Text = ""
                    CType(.FindControl("txtFooterCode"), TextBox).Text = ""

                End With

                _genFunc.RunScript(Me, " $('#PatInf1').hide();", True)
                _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)
            End If

            ' Rebuilds the grid without the chosen row and renumbers the rest. Deleting row 2 of
            ' rows 1 to 3 leaves rows 1 and 2, where the old row 3 is now row 2.
            If (e.CommandName = "Delete") Then

                With rptDeathReason
                    reasonDetails.Clear()
                    Dim i As Integer
                    For i = 0 To rptDeathReason.Items.Count - 1

                        If e.CommandArgument <> CType(.Items(i).FindControl("hidSlno"), HtmlInputHidden).Value Then
                            Dim dr As DataRow = reasonDetails.NewRow()
                            index = index + 1
                            dr("Slno") = index
                            dr("ICDSDescription") = CType(.Items(i).FindControl("hidicc_desc"), HtmlInputHidden).Value
                            dr("Code") = CType(.Items(i).FindControl("hidic_code"), HtmlInputHidden).Value
                            dr("OldCode") = CType(.Items(i).FindControl("hdnold"), HtmlInputHidden).Value
                            dr("Icdlevel") = CType(.Items(i).FindControl("hdIcdLevel"), HtmlInputHidden).Value
                            dr("Icdtype") = CType(.Items(i).FindControl("hdIcdType"), HtmlInputHidden).Value
                            dr("ICC_VERSION") = CType(.Items(i).FindControl("hdiccVersion"), HtmlInputHidden).Value
                            reasonDetails.Rows.Add(dr)

                            ' Records whether any remaining row still has level 1.
                            If (CType(.Items(i).FindControl("hdIcdLevel"), HtmlInputHidden).Value = 1 And Icdl = 0) Then Icdl = 1
                        End If

                    Next
                End With
                reasonDetails.AcceptChanges()
                rptDeathReason.DataSource = reasonDetails
                rptDeathReason.DataBind()
                _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)

                ' With a level-1 row left, the footer level goes to "2"; with none left, or an
                ' empty grid, it goes back to "1".
                If reasonDetails.Rows.Count > 0 And Icdl = 1 Then
                    _genFunc.RunScript(Me, "$('#rptDeathReason_cmbLevel').val('2');", True)
                Else
                    _genFunc.RunScript(Me, "$('#rptDeathReason_cmbLevel').val('1');", True)
                End If

            End If

        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' Works only on the client. It lifts ReadOnly from the form fields and shows the grid's edit
    ''' and delete buttons that loadDeathdata hid; no server state changes.
    ''' </summary>
    Protected Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Try


            _genFunc.RunScript(Me, "$('.readOnlyClass').removeAttr('ReadOnly')", True)
            _genFunc.RunScript(Me, "$('#txtTypeOfDeath').removeAttr('ReadOnly')", True)

            _genFunc.RunScript(Me, "$('[id*=rptDeathReason_ImbtnEditRow]').show();", True)
            _genFunc.RunScript(Me, "$('[id*=rptDeathReason_ImbtnDeleteRow]').show();", True)

        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Closes the host page's dialog that contains this page.
    ''' </summary>
    Protected Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        _genFunc.RunScript(Me, " window.parent.$('#CallingPageDiv').dialog('close');", True)
    End Sub

    ''' <summary>
    ''' Also reached by the client-side click that Page_Load queues for callers from the discharge
    ''' entry.
    ''' </summary>
    Protected Sub btnPatientSearch_Click(sender As Object, e As EventArgs) Handles btnPatientSearch.Click
        Call loadData()

    End Sub

    ''' <summary>
    ''' Deletes the open entry. It sends every reason code shown in the grid, the entry serial
    ''' number from HidDrSlno, the session hospital and user, the patient number and the displayed
    ''' reference number. On success the form is reset to a new entry; otherwise a warning is shown
    ''' and the form is left as it was.
    ''' </summary>
    Protected Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            Dim deletelist As New List(Of String)
            Dim deathSlno As String = HidDrSlno.Value
            Dim hocode As String = Session("HoCode")
            Dim ptNo As String = txtPatientNo.Text
            Dim uscode As String = Session("UserCode")
            Dim doctDeathrfno As String = refno.InnerText
            For i As Integer = 0 To rptDeathReason.Items.Count - 1
                Dim item As RepeaterItem = rptDeathReason.Items(i)
                Dim icdC As String = CType(item.FindControl("hidic_code"), HtmlInputHidden).Value
                deletelist.Add(icdC)
            Next
            If _ipAdmissionBll.DeleteDeathEntry(deletelist, deathSlno, hocode, ptNo, uscode, doctDeathrfno) Then
                _genFunc.RunScript(Me, "ShowError('Info','Data deleted successfully');", False)
                Call clearData()
                HdSaveMode.Value = "Save"
            Else
                _genFunc.RunScript(Me, "ShowError('Warning','Data cannot be deleted');", False)
            End If

        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The patient number is emptied both on the server and in the browser before the full reset.
    ''' </summary>
    Protected Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        txtPatientNo.Text = String.Empty
        _genFunc.RunScript(Me, "$('#txtPatientNo').val('');", False)
        Call clearData()
    End Sub
    ''' <summary>
    ''' Reads the user's menu rights for the current module. When ENABLECERTIFICATE is among them,
    ''' the print button is shown disabled, and it is enabled only when a DrSlno value names a saved
    ''' entry. It returns False only when the lookup throws.
    ''' </summary>
    Private Function LoadSpecificRights(ByRef Rights As String) As Boolean
        Dim _menuBLL As New Cylaza.Mediware.CAS.Domain.MenuBLL
        Dim _dtuserdata As New DataTable
        Dim strregno As String
        Dim certificate As Boolean
        strregno = ""
        Try
            certificate = False
            _dtuserdata = _menuBLL.GetUserMenuData(Session("HoCode"), Session("UserCode"), _
                                                   Session("UserName"), Request("Module"), "S", "")
            If _dtuserdata.Rows.Count > 0 Then
                For Each dr As DataRow In _dtuserdata.Select()
                    ' A null menu id is treated as "" so it simply matches no case.
                    Select Case IIf(IsDBNull(dr("CMENU_UNIQUEID")), "", dr("CMENU_UNIQUEID"))
                        Case "ENABLECERTIFICATE"
                            certificate = True
                            RunScript("$('#btnPrint').show();", True)
                            RunScript("$('#btnPrint').attr('disabled','disabled');", True)

                    End Select
                Next

            End If

            ' Query keys are matched without regard to case, so this reads the same value as the
            ' drslno that Page_Load checks.
            strregno = IIf(IsNothing(Request("DrSlno")), "", Request("DrSlno"))
            If certificate = True Then
                If strregno <> String.Empty Then
                    RunScript("$('#btnPrint').attr('disabled',false);", True)
                End If
            End If
            Return True
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Registers a client script block. With addScriptTag the script is wrapped to run on document
    ''' ready, while the final True lets ScriptManager add the script tags.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then Script = "$(document).ready(function() {   " & Script & "});"
        ' A second registration with the same type and key would be ignored. The key combines the
        ' current second with a random number so that several scripts registered in the same
        ' second all run.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), Date.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
    ''' <summary>
    ''' Validates and saves the form as a new entry or an update. It checks the register number,
    ''' then the death time against now, the last visit and the admission, then the report date. The
    ''' first failure shows a warning and exits. It then fills a DeathEntryDto and one DeathIcdDto
    ''' per grid row and passes them to SaveDeathEntry with HdSaveMode. The returned text "True",
    ''' "Invalid Regno" or anything else decides the message and what happens next.
    ''' </summary>
    Protected Sub btSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSave.Click
        Dim _icdDomain As New DiagnosisBLL
        Dim icddt As New DataTable
        Dim Patno As String = ""
        Dim regtdup As Integer = 0
        Try
            Dim deathlist As List(Of DeathIcdDto)
            Dim entryDate As DateTime
            Dim dtDate As DateTime
            Dim deathentrydto As New DeathEntryDto
            Dim strSex As String = ""
            Dim fromDate As DateTime
            Dim compdate As DateTime
            Dim deathDateTime As DateTime
            Dim reportDate As DateTime

            ' An empty register number skips the duplicate lookup. In Edit mode the open entry
            ' holds its own number, so only SaveDeathEntry, which leaves that entry out, reports
            ' a duplicate there, as "Invalid Regno".
            If (txtRegNo.Text <> "") Then
                ' regtdup counts other entries using this register number; any count above zero
                ' blocks a new save.
                regtdup = _ipAdmissionBll.GetDuplicateRegNo(txtRegNo.Text)
            End If
            If (regtdup > 0 AndAlso HdSaveMode.Value <> "Edit") Then
                _genFunc.RunScript(Me, "ShowError('Warning','Duplicate register number');", False)
                txtRegNo.Focus()
                _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)
                Exit Sub
            End If


            ' The death time is parsed with the same 12-hour AM/PM pattern the load methods write.
            _genFunc.ConvertToDate(txtDeathDate.Text, dtDate, "dd/MM/yyyy hh:mm:ss tt")
            If dtDate > DateTime.Now Then
                _genFunc.RunScript(Me, "ShowError('Warning','Death date should not exceed current date');", False)
                txtDeathDate.Focus()
                _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)
                Exit Sub
            End If

            Dim vdto As String = ""
            Patno = (New PatientBLL).PatientNumberConvert(txtPatientNo.Text.Trim)
            ' The last visit date uses a 24-hour pattern, unlike the form's own dates.
            vdto = _ipAdmissionBll.GetMaxVisitDate(Patno)

            Dim fdt As DateTime
            _genFunc.ConvertToDate(vdto, fdt, "dd/MM/yyyy HH:mm:ss")

            ' A death time before the last visit is refused unless the patient was brought dead.
            ' For example, a visit at 15:00 blocks a death time of 02:00:00 PM the same day.
            If fdt > dtDate And chkbroughtdead.Checked = False Then

                _genFunc.RunScript(Me, "ShowError('Warning','Death time should be greater than last visit date');", False)
                txtDeathDate.Focus()
                _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)
                Exit Sub
            End If


            ' With no admission text, fromDate stays at DateTime.MinValue. It then always passes
            ' the check below and is what gets saved as DRD_ADMN.
            If txtAdmissionDate.Text <> "" Then
                _genFunc.ConvertToDate(txtAdmissionDate.Text, fromDate, "dd/MM/yyyy hh:mm:ss tt")
            End If

            If fromDate > dtDate And chkbroughtdead.Checked = False Then
                _genFunc.RunScript(Me, "ShowError('Warning','Death time should be greater than admission time');", False)
                txtDeathDate.Focus()
                _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)
                Exit Sub
            End If


            deathentrydto.DRD_ADMN = fromDate

            ' compdate is only filled, and only compared, when a report date was typed.
            If txtRptdDate.Text <> "" Then
                _genFunc.ConvertToDate(txtRptdDate.Text, compdate, "dd/MM/yyyy")
            End If

            ' A required report date is enforced here, and the marker is reapplied so the user
            ' sees which field is missing.
            If hdnMandatoryRepDt.Value = "Y" AndAlso txtRptdDate.Text = "" Then
                _genFunc.RunScript(Me, "ShowError('Warning','Report date should be given');", False)
                _genFunc.RunScript(Me, "AddMandInRepDate();", False)
                txtRptdDate.Focus()
                _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)
                Exit Sub
            End If

            If txtRptdDate.Text <> "" Then
                ' The report date is compared with today's date part, so any time today is
                ' accepted.
                If compdate > Date.Now.Date Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Report date should not exceed current date');", False)
                    txtRptdDate.Focus()
                    _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)
                    Exit Sub
                End If
                ' Only the day counts: a death at 11:30:00 PM with a report on the same day
                ' passes, because both sides are midnight of that day.
                If compdate < dtDate.Date Then
                    _genFunc.RunScript(Me, "ShowError('Warning','Authority inform date should not be less than death date');", False)
                    txtRptdDate.Focus()
                    _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)
                    Exit Sub
                End If
            End If

            Dim hoCode As String
            hoCode = Session("HoCode")
            ' A fresh serial number is requested at save time and stored in DR_NO.
            Dim serialNo As String = _ipAdmissionBll.GetSerialNo(hoCode)

            deathentrydto.DR_NO = serialNo
            ' DR_SLNO comes from the query string, so it is empty for an entry started by a
            ' patient search.
            deathentrydto.DR_SLNO = Request("drslno")

            ' An entry date that cannot be parsed throws here. The catch logs it and tells the
            ' user that the data cannot be saved.
            If (_genFunc.ConvertToDate(refdate.InnerText, entryDate, "dd/MM/yyyy") = False) Then
                Throw New System.Exception("Invalid Death Entry Date")
            End If
            deathentrydto.DRD_DATE = entryDate
            ' Apostrophes are stripped from these values, so a name like O'Neil is saved as ONeil.
            deathentrydto.PT_NO = lblPatientNo.InnerText.Replace("'", "")
            deathentrydto.SA_CODE = hdSalCode.Value.Replace("'", "")
            deathentrydto.PTC_PTNAME = txtName.Text.Replace("'", "")
            deathentrydto.PTC_LOADD1 = txtAddress1.Text.Replace("'", "")
            deathentrydto.PTC_LOADD2 = txtAddress2.Text.Replace("'", "")
            deathentrydto.PTC_LOADD3 = txtAddress3.Text.Replace("'", "")
            deathentrydto.PTC_LOADD4 = txtAddress4.Text.Replace("'", "")

            ' The label may hold a code from loadData or a word from loadDeathdata. GetGender
            ' accepts both, and the word is mapped back to the code M, F, T or O.
            strSex = GetGender(lblSex.InnerText)
            If strSex = "Male" Then
                deathentrydto.DRC_SEX = "M"
            ElseIf strSex = "Female" Then
                deathentrydto.DRC_SEX = "F"
            ElseIf strSex = "Transgender" Then
                deathentrydto.DRC_SEX = "T"
            ElseIf strSex = "Other" Then
                deathentrydto.DRC_SEX = "O"
            Else
                deathentrydto.DRC_SEX = "O"
            End If

            deathentrydto.PTN_YEARAGE = lblyearAge.InnerText.Replace("'", "")
            deathentrydto.PTN_MONTHAGE = lblMnthAge.InnerText.Replace("'", "")
            deathentrydto.PTN_DAYAGE = lblAgeDay.InnerText.Replace("'", "")

            ' When nothing is picked this is the "0" of the Select entry.
            deathentrydto.RE_CODE = ddlNextOfKin.SelectedValue
            _genFunc.ConvertToDate(txtDeathDate.Text, deathDateTime, "dd/MM/yyyy hh:mm:ss tt")
            deathentrydto.DRD_DEATH = deathDateTime
            deathentrydto.DRC_RELATIVE = txtKinName.Text.Replace("'", "")
            deathentrydto.BD_CODE = hdBedCode.Value.Replace("'", "")
            deathentrydto.DRC_ADDOCODE = hdDocCode.Value.Replace("'", "")
            deathentrydto.DRC_DECDOCODE = hdndocode.Value.Replace("'", "")
            ' Type of death keeps apostrophes as typed. The other text fields drop apostrophes
            ' entirely.
            deathentrydto.DRC_TYPE = txtTypeOfDeath.Text
            If chkbroughtdead.Checked Then
                deathentrydto.DRC_BRAUGHTDEAD = "Y"
            Else
                deathentrydto.DRC_BRAUGHTDEAD = "N"
            End If
            If chkmlc.Checked Then
                deathentrydto.DRC_MLC = "Y"
            Else
                deathentrydto.DRC_MLC = "N"
            End If
            ' Only "O" sends the visit number. "I" and any other value, empty included, send the
            ' admission number as an inpatient entry.
            If hdnOPIP.Value = "I" Then
                deathentrydto.IPOP = "I"
                deathentrydto.IP_No = hdIpno.Value
            ElseIf hdnOPIP.Value = "O" Then
                deathentrydto.IPOP = "O"
                deathentrydto.vsc_slno = hdVsSlNo.Value
            Else
                deathentrydto.IPOP = "I"
                deathentrydto.IP_No = hdIpno.Value
            End If
            deathentrydto.US_CODE = Session("UserCode")
            deathentrydto.DRC_MHCODE = Session("HoCode")
            deathentrydto.DRC_REGNO = txtRegNo.Text.Trim
            _genFunc.ConvertToDate(txtRptdDate.Text, reportDate, "dd/MM/yyyy")
            deathentrydto.DRD_REPORTDT = reportDate
            deathlist = New List(Of DeathIcdDto)
            ' Each grid row's hidden fields become one DeathIcdDto, so only rows already added to
            ' the grid are saved; text still sitting in the footer is not.
            For i As Integer = 0 To rptDeathReason.Items.Count - 1
                With rptDeathReason
                    Dim deathdto As New DeathIcdDto
                    deathdto.IC_CODE = CType(.Items(i).FindControl("hidic_code"), HtmlInputHidden).Value.Replace("'", "")
                    deathdto.ODN_REPORT = CType(.Items(i).FindControl("hdIcdType"), HtmlInputHidden).Value.Replace("'", "")
                    deathdto.PRIMARY = CType(.Items(i).FindControl("hdIcdLevel"), HtmlInputHidden).Value.Replace("'", "")
                    deathdto.ICC_VERSION = CType(.Items(i).FindControl("hdiccVersion"), HtmlInputHidden).Value.Replace("'", "")
                    ' A row with no stored ICD version takes the first version found by the lookup
                    ' keyed on hdDocCode; with no result it stays "". The lookup runs once per
                    ' such row.
                    If deathdto.ICC_VERSION = "" Then
                        Dim iccversion As String = ""
                        icddt = _icdDomain.GetItems(hdDocCode.Value, "1", "", "", 50, "", "", "", "", "")

                        If icddt.Rows.Count > 0 Then
                            iccversion = IIf(IsDBNull(icddt.Rows(0).Item("ICC_VERSION").ToString()), "", icddt.Rows(0).Item("ICC_VERSION").ToString())
                        End If
                        deathdto.ICC_VERSION = iccversion

                    End If

                    deathdto.OLD_IC_CODE = CType(.Items(i).FindControl("hdnold"), HtmlInputHidden).Value.Replace("'", "")
                    deathlist.Add(deathdto)
                End With
            Next

            Dim savedStatus As String = ""
            Dim deathentrymode As String = ""

            ' Decides whether SaveDeathEntry inserts or updates.
            deathentrymode = HdSaveMode.Value.Replace("'", "")
            savedStatus = _ipAdmissionBll.SaveDeathEntry(deathlist, deathentrydto, deathentrymode)

            ' After a successful edit the host frame is pointed back at a blank entry page. A failed
            ' one keeps the page, with its edits and its message.
            If deathentrymode = "Edit" AndAlso savedStatus = "True" Then
                If Request("Module") = "MD" Then
                    _genFunc.RunScript(Me, "window.parent.$('#CallingPageDiv').attr('src', '../IP/Deathentry.aspx?Module=MD');", False)
                ElseIf Request("Module") = "NS" Then
                    _genFunc.RunScript(Me, "window.parent.$('#CallingPageDiv').attr('src', '../IP/Deathentry.aspx?Module=NS');", False)
                Else
                    _genFunc.RunScript(Me, "window.parent.$('#CallingPageDiv').attr('src', '../IP/Deathentry.aspx');", False)
                End If
            End If

            ' A successful save confirms and then, unless the caller is the ICD screen, resets the
            ' form for the next entry.
            If (savedStatus = "True") Then
                _genFunc.RunScript(Me, "ShowError('Info','Data updated successfully');", True)
                If Request("from") = "DischargeEntry" Then

                    ' JavaScriptStringEncode escapes the admission and patient numbers so they can
                    ' sit inside the quoted script strings that build the discharge page URL.
                    _genFunc.RunScript(Me, " window.parent.$('#CallingPageDiv').attr('src', '../IP/DischargeEntry.aspx?from=DeathEntry&Ipno=' + '" & HttpUtility.JavaScriptStringEncode(hdIpno.Value) & "' + '&ptno=' + '" & HttpUtility.JavaScriptStringEncode(txtPatientNo.Text) & "');", True)
                End If

                ' Callers from the ICD screen get a click on the parent's btnPtype and the host
                ' frame reloaded with Module MD, instead of a local reset.
                If Request("Callfrom") <> "MRDICD" Then
                    Call clearData()
                Else
                    _genFunc.RunScript(Me, "window.parent.$('#btnPtype').click();", False)
                    _genFunc.RunScript(Me, "window.parent.$('#CallingPageDiv').attr('src', '../IP/Deathentry.aspx?Module=MD');", False)

                End If

            ElseIf savedStatus = "Invalid Regno" Then
                ' The save reported the register number as already used.
                _genFunc.RunScript(Me, "ShowError('Warning','Duplicate register number');", False)
            Else
                _genFunc.RunScript(Me, "ShowError('Warning','Data cannnot be saved');", False)
            End If

        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFunc.RunScript(Me, "ShowError('Warning','Data cannnot be saved');", False)

        End Try
        ' The early exits return before reaching this point and hide PatInf2 themselves. These two
        ' lines run only after the Try finishes or its catch runs.
        _genFunc.RunScript(Me, " $('#PatInf1').hide();", True)
        _genFunc.RunScript(Me, "$('#PatInf2').hide();", True)

    End Sub
    ''' <summary>
    ''' Checks whether the patient has a blocking message. A non-empty DESCR in the first row shows
    ''' that message, empties the patient number, clears the form and returns False. No rows or an
    ''' empty message return True.
    ''' </summary>
    Private Function CheckBlockPatient(ByVal PatientNo As String) As Boolean
        Dim patientLinkingBll As New MRDPatientLinkingBLL
        Dim dt As New DataTable
        Dim strMessage As String = ""
        Try
            dt = patientLinkingBll.CheckPatientMessage(PatientNo)
            If dt.Rows.Count > 0 Then
                strMessage = dt.Rows(0)("DESCR").ToString

                If strMessage <> "" Then
                    ' The message text is escaped with JavaScriptStringEncode before it is placed
                    ' inside the quoted script argument.
                    _genFunc.RunScript(Me, "ShowError('Warning() ','" & HttpUtility.JavaScriptStringEncode(strMessage) & "');", False)
                    txtPatientNo.Text = ""
                    txtPatientNo.Focus()
                    clearData()
                    Return False

                Else
                    Return True
                End If

            End If
            Return True

        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' A failed lookup also returns False, so loadData stops without loading the patient.
            Return False
        End Try
    End Function
End Class
