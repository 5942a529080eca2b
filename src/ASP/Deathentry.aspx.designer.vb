Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class ip_deathentry_aspx
        Inherits Global.IP_Deathentry
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/IP/Deathentry.aspx"
            If (ip_deathentry_aspx.__initialized = False) Then
                ip_deathentry_aspx.__stringResource = Me.ReadStringResource()
                Dim dependencies() As String = New String(1) {}
                dependencies(0) = "~/IP/Deathentry.aspx"
                dependencies(1) = "~/IP/Deathentry.aspx.vb"
                ip_deathentry_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ip_deathentry_aspx.__initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlMeta
            Dim __ctrl As HtmlMeta = New HtmlMeta()
            __ctrl.Content = "width=device-width, initial-scale=1.0, maximum-scale=1.0, user-scalable=0"
            __ctrl.Name = "viewport"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlTitle
            Dim __ctrl As HtmlTitle = New HtmlTitle()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("IP - Easy to Use Web EMR for your clinical requirements."))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim __ctrl As HtmlLink = New HtmlLink()
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            __ctrl.Href = "../Img/favicon.ico"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim __ctrl As HtmlLink = New HtmlLink()
            __ctrl.Href = "../css/FDStyle.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim __ctrl As HtmlLink = New HtmlLink()
            __ctrl.Href = "../css/EMRStyle.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim __ctrl As HtmlLink = New HtmlLink()
            __ctrl.Href = "../css/EMRPatientRecord.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim __ctrl As HtmlLink = New HtmlLink()
            __ctrl.Href = "../css/NSStyle.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlLink
            Dim __ctrl As HtmlLink = New HtmlLink()
            __ctrl.Href = "../CSS/jquery.datetimepicker.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlLink
            Dim __ctrl As HtmlLink = New HtmlLink()
            __ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlLink
            Dim __ctrl As HtmlLink = New HtmlLink()
            __ctrl.Href = "../CSS/EMRStyle.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlLink
            Dim __ctrl As HtmlLink = New HtmlLink()
            __ctrl.Href = "../CSS/EMRPatientRecord.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim __ctrl As HtmlHead = New HtmlHead("head")
            Dim __ctrl1 As HtmlMeta = Me.__BuildControl__control3()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As HtmlTitle = Me.__BuildControl__control4()
            __parser.AddParsedSubObject(__ctrl2)
            Dim __ctrl3 As HtmlLink = Me.__BuildControl__control5()
            __parser.AddParsedSubObject(__ctrl3)
            Dim __ctrl4 As HtmlLink = Me.__BuildControl__control6()
            __parser.AddParsedSubObject(__ctrl4)
            Dim __ctrl5 As HtmlLink = Me.__BuildControl__control7()
            __parser.AddParsedSubObject(__ctrl5)
            Dim __ctrl6 As HtmlLink = Me.__BuildControl__control8()
            __parser.AddParsedSubObject(__ctrl6)
            Dim __ctrl7 As HtmlLink = Me.__BuildControl__control9()
            __parser.AddParsedSubObject(__ctrl7)
            Dim __ctrl8 As HtmlLink = Me.__BuildControl__control10()
            __parser.AddParsedSubObject(__ctrl8)
            Dim __ctrl9 As HtmlLink = Me.__BuildControl__control11()
            __parser.AddParsedSubObject(__ctrl9)
            Dim __ctrl10 As HtmlLink = Me.__BuildControl__control12()
            __parser.AddParsedSubObject(__ctrl10)
            Dim __ctrl11 As HtmlLink = Me.__BuildControl__control13()
            __parser.AddParsedSubObject(__ctrl11)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return __ctrl
        End Function

        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            parameterContainer.Controls(5).RenderControl(__w)
            parameterContainer.Controls(6).RenderControl(__w)
            parameterContainer.Controls(7).RenderControl(__w)
            parameterContainer.Controls(8).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 628, True)
            parameterContainer.Controls(9).RenderControl(__w)
            parameterContainer.Controls(10).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 628, 635, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
            Me.WriteUTF8ResourceString(__w, 1263, 2606, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("IcdMand")))
            Me.WriteUTF8ResourceString(__w, 3869, 322, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("from")))
            __w.Write("' == ""DischargeEntry"") {" & vbCrLf & "                    window.parent.$(""#CallingPageDiv"").attr('src', ""../IP/DischargeEntry.aspx?from=DeathEntry&Ipno="" + ipno + ""&ptno="" + ptn);" & vbCrLf & vbCrLf & "                }" & vbCrLf & "                else if ('")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Module")))
            Me.WriteUTF8ResourceString(__w, 4191, 842, True)
            __w.Write(btnPatientSearch.ClientID)
            Me.WriteUTF8ResourceString(__w, 5033, 1881, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("IcdMand")))
            Me.WriteUTF8ResourceString(__w, 6914, 9621, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
            __w.Write("' == ""NS"") {" & vbCrLf & vbCrLf & "                    window.parent.$('#CallingPageDiv').attr('src', '../IP/DeathEntrySearch.aspx?From=NS');" & vbCrLf & vbCrLf & vbCrLf & "                }" & vbCrLf & "                else if ('")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Module")))
            Me.WriteUTF8ResourceString(__w, 16535, 274, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Module")))
            __w.Write("' == ""MD"") {" & vbCrLf & "                    window.parent.$('#CallingPageDiv').attr('src', '../IP/DeathEntrySearch.aspx?From=MD');" & vbCrLf & "                }" & vbCrLf & "                else if ('")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Module")))
            Me.WriteUTF8ResourceString(__w, 16809, 553, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Pt_NO")))
            __w.Write("' + ""&DrSlno="" + $(""#HidDrSlno"").val() + ""&Module="" + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Module")))
            Me.WriteUTF8ResourceString(__w, 17362, 805, True)
            __w.Write(btnDelete.ClientID)
            Me.WriteUTF8ResourceString(__w, 18167, 4529, True)
            __w.Write(BtnSearch.ClientID)
            Me.WriteUTF8ResourceString(__w, 22696, 2438, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManger1() As ScriptManager
            Dim __ctrl As ScriptManager = New ScriptManager()
            Me.ScriptManger1 = __ctrl
            __ctrl.ID = "ScriptManger1"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltitile() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.titile = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "TitleDisplay")
            __ctrl.ID = "titile"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            Death Entry" & vbCrLf & "            <div id=""DivRightCloseButton11"">" & vbCrLf & "                <img src=""../Img/whiteclose.png"" id=""btnDialogClose"" style=""margin-left: -3px;"" title=""Close"">" & vbCrLf & "            </div>" & vbCrLf & "        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgess1() As UpdateProgress
            Dim __ctrl As UpdateProgress = New UpdateProgress()
            Me.UpdateProgess1 = __ctrl
            __ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control14))
            __ctrl.ID = "UpdateProgess1"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrefno() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.refno = __ctrl
            __ctrl.ID = "refno"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 1%; float: left;" & vbCrLf & "                                            margin-top: 1%;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrefdate() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.refdate = __ctrl
            __ctrl.ID = "refdate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnreason() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnreason = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnreason"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnauthcode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnauthcode = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnauthcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdncurrentdate() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdncurrentdate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdncurrentdate"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnOPIP() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnOPIP = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnOPIP"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnSearch() As Button
            Dim __ctrl As Button = New Button()
            Me.BtnSearch = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnSearch"
            __ctrl.Text = "Button"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPatientSearch() As Button
            Dim __ctrl As Button = New Button()
            Me.btnPatientSearch = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnPatientSearch"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivdetails() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divdetails = __ctrl
            __ctrl.ID = "divdetails"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;box-sizing:border-box;" & vbCrLf & "                            height: 25px; padding: 0px; " & vbCrLf & "                            background-color: rgb(221,221,221); color: black; text-shadow: none; text-transform: uppercase;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(25134, 458, True))
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControlrefno()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(25592, 563, True))
            Dim __ctrl2 As HtmlGenericControl = Me.__BuildControlrefdate()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                            "))
            Dim __ctrl3 As HtmlInputHidden = Me.__BuildControlhdnreason()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim __ctrl4 As HtmlInputHidden = Me.__BuildControlhdnauthcode()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim __ctrl5 As HtmlInputHidden = Me.__BuildControlhdncurrentdate()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim __ctrl6 As HtmlInputHidden = Me.__BuildControlhdnOPIP()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                            "))
            Dim __ctrl7 As Button = Me.__BuildControlBtnSearch()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim __ctrl8 As Button = Me.__BuildControlbtnPatientSearch()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientNo() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtPatientNo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtPatientNo"
            __ctrl.Text = ""
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient ID")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 125px;" & vbCrLf & "                                                float: left;")
            __ctrl.TabIndex = CType(1, Short)
            __ctrl.MaxLength = 10
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory bedshift_popup_txt2")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHidDrSlno() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            Me.HidDrSlno = __ctrl
            __ctrl.ID = "HidDrSlno"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRegNo() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtRegNo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtRegNo"
            __ctrl.Text = ""
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 84%; float: none;")
            __ctrl.TabIndex = CType(1, Short)
            __ctrl.MaxLength = 25
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSalutation() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtSalutation = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtSalutation"
            __ctrl.ReadOnly = True
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 71px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtName() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtName = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtName"
            __ctrl.MaxLength = 100
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", " margin-left:1px;width:70%; ")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAddress1() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtAddress1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtAddress1"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 210px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAddress2() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtAddress2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtAddress2"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 91%;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAddress3() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtAddress3 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtAddress3"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 210px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAddress4() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtAddress4 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtAddress4"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 91%;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSex() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtSex = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtSex"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 210px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblyearAge() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblyearAge = __ctrl
            __ctrl.ID = "lblyearAge"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblMnthAge() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblMnthAge = __ctrl
            __ctrl.ID = "lblMnthAge"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAgeDay() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblAgeDay = __ctrl
            __ctrl.ID = "lblAgeDay"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAdmissionDate() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtAdmissionDate = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtAdmissionDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 210px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDeathDate() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtDeathDate = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtDeathDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 84%;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlNextOfKin() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            Me.ddlNextOfKin = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ddlNextOfKin"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 215px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtNextOfKin() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtNextOfKin = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtNextOfKin"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;" & vbCrLf & "                                                width: 210px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdRecode() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            Me.hdRecode = __ctrl
            __ctrl.ID = "hdRecode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtKinName() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtKinName = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtKinName"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 84%;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDocAdmitted() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtDocAdmitted = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtDocAdmitted"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 210px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdDocCode() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            Me.hdDocCode = __ctrl
            __ctrl.ID = "hdDocCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDeathDeclrdDoctor() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtDeathDeclrdDoctor = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtDeathDeclrdDoctor"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 84%;")
            __ctrl.Text = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdndocode() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            Me.hdndocode = __ctrl
            __ctrl.ID = "hdndocode"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfmhcode() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            Me.hfmhcode = __ctrl
            __ctrl.ID = "hfmhcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtBed() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtBed = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtBed"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 70px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdBedCode() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            Me.hdBedCode = __ctrl
            __ctrl.ID = "hdBedCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtBed2() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtBed2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtBed2"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 125px;" & vbCrLf & "                                                margin-left: 4px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRptdDate() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtRptdDate = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtRptdDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 84%;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtTypeOfDeath() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtTypeOfDeath = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtTypeOfDeath"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory bedshift_popup_txt2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 114%;")
            __ctrl.TextMode = TextBoxMode.MultiLine
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkbroughtdead() As CheckBox
            Dim __ctrl As CheckBox = New CheckBox()
            Me.chkbroughtdead = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "chkbroughtdead"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 5px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkmlc() As CheckBox
            Dim __ctrl As CheckBox = New CheckBox()
            Me.chkmlc = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "chkmlc"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 5px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllabel1() As Label
            Dim __ctrl As Label = New Label()
            Me.label1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "label1"
            __ctrl.Font.Size = New FontUnit(New Unit(12.0R, UnitType.Pixel))
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Cause Of Death" & vbCrLf & "                            "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnMandatoryRepDt() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnMandatoryRepDt = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnMandatoryRepDt"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnMode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnMode = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnMode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnEdit() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnEdit = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnEdit"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHdSaveMode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.HdSaveMode = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "HdSaveMode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26155, 1666, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(4, 3)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td style=""width: 5%;"">" & vbCrLf & "                                            <label id=""lblSlNo"" style=""width: 75%;"">" & vbCrLf & "                                                ")
            __ctrl.SetStaticString(1, vbCrLf & "                                            </label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        " & vbCrLf & "                                        <td style=""width: 40%;"">" & vbCrLf & "                                            <label style=""width: 96%;"">" & vbCrLf & "                                                ")
            __ctrl.SetStaticString(2, vbCrLf & "                                            </label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 15%;"">" & vbCrLf & "                                            <label style=""width: 85%;"" class=""IcdCheck"">" & vbCrLf & "                                                ")
            __ctrl.SetStaticString(3, vbCrLf & "                                            </label>" & vbCrLf & "                                            ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control18
            Return __ctrl
        End Function

        Public Sub __DataBind__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("ICDSDescription"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, System.Convert.ToString(Container.DataItem("Code"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidSlno"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control19
            Return __ctrl
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidicc_desc"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control20
            Return __ctrl
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("ICDSDescription"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidic_code"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control21
            Return __ctrl
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("Code"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnold"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return __ctrl
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("OldCode"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdiccVersion"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control23
            Return __ctrl
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("ICC_VERSION"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As Label
            Dim __ctrl As Label = New Label()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "IcdLevel"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return __ctrl
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = System.Convert.ToString(IIf(IIf(IsDBNull(Container.DataItem("Icdlevel")), "1", Container.DataItem("Icdlevel")) = "1", "Principal", "Secondary"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdIcdLevel"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control25
            Return __ctrl
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(IIf(IsDBNull(Container.DataItem("Icdlevel")), "1", Container.DataItem("Icdlevel")), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As Label
            Dim __ctrl As Label = New Label()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "IcdType"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control26
            Return __ctrl
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = System.Convert.ToString(IIf(IIf(IsDBNull(Container.DataItem("Icdtype")), "2", Container.DataItem("Icdtype")) = "1", "Provisional", "Final"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdIcdType"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control27
            Return __ctrl
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(IIf(IsDBNull(Container.DataItem("Icdtype")), "2", Container.DataItem("Icdtype")), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As ImageButton
            Dim __ctrl As ImageButton = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ImbtnEditRow"
            __ctrl.CssClass = "NewButton"
            __ctrl.CommandName = "Edit"
            __ctrl.ImageUrl = "../Img/Edit.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", " cursor: pointer; height:15px; margin-top: 0px;")
            __ctrl.ToolTip = "Edit Item"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control28
            Return __ctrl
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As ImageButton
            Dim __ctrl As ImageButton = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ImbtnDeleteRow"
            __ctrl.CssClass = "NewButton"
            __ctrl.CommandName = "Delete"
            __ctrl.ImageUrl = "../Img/Clear.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "cursor: pointer; margin-top: 0px;height:15px;")
            __ctrl.ToolTip = "Delete Item"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control29
            Return __ctrl
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As Control)
            Dim __ctrl1 As DataBoundLiteralControl = Me.__BuildControl__control18()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControl__control19()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            " & vbCrLf & "                                            "))
            Dim __ctrl3 As HtmlInputHidden = Me.__BuildControl__control20()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl4 As HtmlInputHidden = Me.__BuildControl__control21()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl5 As HtmlInputHidden = Me.__BuildControl__control22()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl6 As HtmlInputHidden = Me.__BuildControl__control23()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 15%;"">" & vbCrLf & "                                            " & vbCrLf & "                                            "))
            Dim __ctrl7 As Label = Me.__BuildControl__control24()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl8 As HtmlInputHidden = Me.__BuildControl__control25()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 15%;"">" & vbCrLf & "                                            " & vbCrLf & "                                            "))
            Dim __ctrl9 As Label = Me.__BuildControl__control26()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl10 As HtmlInputHidden = Me.__BuildControl__control27()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td id=""tdEdit"" style=""width: 5%; height:15px; text-align: center;"">" & vbCrLf & "                                            "))
            Dim __ctrl11 As ImageButton = Me.__BuildControl__control28()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td id=""tdDelete"" style=""width: 5%; height:15px; "">" & vbCrLf & "                                            "))
            Dim __ctrl12 As ImageButton = Me.__BuildControl__control29()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtFooterSlno"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 75%; display:none;")
            __ctrl.ReadOnly = True
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtFooterDesc"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 96%;" & vbCrLf & "                                                background-repeat: no-repeat;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Search ICD Description...")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hfIcdDescCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtFooterCode"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 85%;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hfOldCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hdFootericdversion"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "1"
            __ctrl.Text = "Principal"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "2"
            __ctrl.Text = "Secondary"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HtmlSelect
            Dim __ctrl As HtmlSelect = New HtmlSelect()
            __ctrl.TemplateControl = Me
            __ctrl.Name = "cmbLevel"
            __ctrl.ID = "cmbLevel"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            __ctrl.Disabled = True
            Dim __ctrl1 As ListItem = Me.__BuildControl__control38()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As ListItem = Me.__BuildControl__control39()
            __parser.AddParsedSubObject(__ctrl2)
            ' Its items are also its data source, so a DataBind, which clears them under Mono, adds them again.
            __ctrl.DataSource = New ListItem() {__ctrl1, __ctrl2}
            __ctrl.DataTextField = "Text"
            __ctrl.DataValueField = "Value"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "HidFootLevel"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "2"
            __ctrl.Text = "Final"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "1"
            __ctrl.Text = "Provisional"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As HtmlSelect
            Dim __ctrl As HtmlSelect = New HtmlSelect()
            __ctrl.TemplateControl = Me
            __ctrl.Name = "cmbType"
            __ctrl.ID = "cmbType"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%")
            Dim __ctrl1 As ListItem = Me.__BuildControl__control42()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As ListItem = Me.__BuildControl__control43()
            __parser.AddParsedSubObject(__ctrl2)
            ' Its items are also its data source, so a DataBind, which clears them under Mono, adds them again.
            __ctrl.DataSource = New ListItem() {__ctrl1, __ctrl2}
            __ctrl.DataTextField = "Text"
            __ctrl.DataValueField = "Value"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "HidFootType"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As ImageButton
            Dim __ctrl As ImageButton = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ImbtnFootAddRow"
            __ctrl.Height = New Unit(15.0R, UnitType.Pixel)
            __ctrl.CommandName = "AddRow"
            __ctrl.ImageUrl = "../Img/OK.png"
            __ctrl.ToolTip = "Add Row"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As ImageButton
            Dim __ctrl As ImageButton = New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ImbtnFootClear"
            __ctrl.Height = New Unit(15.0R, UnitType.Pixel)
            __ctrl.CommandName = "Clear"
            __ctrl.ImageUrl = "../Img/clear.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", " cursor: pointer; margin-top: 0px;")
            __ctrl.ToolTip = "Clear Values"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <tr id=""FooterRow"" class=""FooterStyle"">" & vbCrLf & "                                        <td style=""width: 5%;"">" & vbCrLf & "                                            "))
            Dim __ctrl1 As TextBox = Me.__BuildControl__control31()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        " & vbCrLf & "                                        " & vbCrLf & "                                        <td style=""width: 40%;"">" & vbCrLf & "                                            "))
            Dim __ctrl2 As TextBox = Me.__BuildControl__control32()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl3 As HiddenField = Me.__BuildControl__control33()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 15%;"">" & vbCrLf & "                                            "))
            Dim __ctrl4 As TextBox = Me.__BuildControl__control34()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl5 As HiddenField = Me.__BuildControl__control35()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl6 As HiddenField = Me.__BuildControl__control36()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 15%;"">" & vbCrLf & "                                            "))
            Dim __ctrl7 As HtmlSelect = Me.__BuildControl__control37()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl8 As HiddenField = Me.__BuildControl__control40()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 15%;"">" & vbCrLf & "                                            "))
            Dim __ctrl9 As HtmlSelect = Me.__BuildControl__control41()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl10 As HiddenField = Me.__BuildControl__control44()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 5%; text-align: center;"">" & vbCrLf & "                                            "))
            Dim __ctrl11 As ImageButton = Me.__BuildControl__control45()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 5%;"">" & vbCrLf & "                                            "))
            Dim __ctrl12 As ImageButton = Me.__BuildControl__control46()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                    </tbody>" & vbCrLf & "                                    </table>" & vbCrLf & "                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptDeathReason() As Repeater
            Dim __ctrl As Repeater = New Repeater()
            Me.rptDeathReason = __ctrl
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control16))
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control17))
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control30))
            __ctrl.ID = "rptDeathReason"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDvDataTable() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.DvDataTable = __ctrl
            __ctrl.ID = "DvDataTable"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Black; width: 100%; margin-top: -10px;" & vbCrLf & "                            padding-top: 10px; float: left;height:24%;" & vbCrLf & "                        ")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                              "))
            Dim __ctrl1 As HtmlInputHidden = Me.__BuildControlhdnMandatoryRepDt()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControlhdnMode()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim __ctrl3 As HtmlInputHidden = Me.__BuildControlhdnEdit()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim __ctrl4 As HtmlInputHidden = Me.__BuildControlHdSaveMode()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim __ctrl5 As Repeater = Me.__BuildControlrptDeathReason()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPatientNo() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblPatientNo = __ctrl
            __ctrl.ID = "lblPatientNo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdIpno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdIpno = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdIpno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdVsSlNo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdVsSlNo = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdVsSlNo"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblSalut() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblSalut = __ctrl
            __ctrl.ID = "lblSalut"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdSalCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdSalCode = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdSalCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPatName() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblPatName = __ctrl
            __ctrl.ID = "lblPatName"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllbladdres() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lbladdres = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            __ctrl.ID = "lbladdres"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAddress1() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblAddress1 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            __ctrl.ID = "lblAddress1"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAddress2() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblAddress2 = __ctrl
            __ctrl.ID = "lblAddress2"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllbladdress3() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lbladdress3 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            __ctrl.ID = "lbladdress3"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblSex() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblSex = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            __ctrl.ID = "lblSex"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblYrAge() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblYrAge = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            __ctrl.ID = "lblYrAge"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblMonthAge() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblMonthAge = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            __ctrl.ID = "lblMonthAge"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblDayAge() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblDayAge = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ValueText")
            __ctrl.ID = "lblDayAge"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSummaryDiv() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.SummaryDiv = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "SummaryDiv"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:100%;height:100%; box-sizing:border-box;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div id=""dvMain"" style=""width: 100%; margin-top:0px;"" align=""center"">" & vbCrLf & "                    <div style=""color: Black; width: 100%;height: 487px;"">" & vbCrLf & "                        "))
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControldivdetails()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27821, 713, True))
            Dim __ctrl2 As TextBox = Me.__BuildControltxtPatientNo()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl3 As HiddenField = Me.__BuildControlHidDrSlno()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28534, 461, True))
            Dim __ctrl4 As TextBox = Me.__BuildControltxtRegNo()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28995, 491, True))
            Dim __ctrl5 As TextBox = Me.__BuildControltxtSalutation()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl6 As TextBox = Me.__BuildControltxtName()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29486, 435, True))
            Dim __ctrl7 As TextBox = Me.__BuildControltxtAddress1()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td colspan=""2"">" & vbCrLf & "                                            "))
            Dim __ctrl8 As TextBox = Me.__BuildControltxtAddress2()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29921, 424, True))
            Dim __ctrl9 As TextBox = Me.__BuildControltxtAddress3()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td colspan=""2"">" & vbCrLf & "                                            "))
            Dim __ctrl10 As TextBox = Me.__BuildControltxtAddress4()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(30345, 431, True))
            Dim __ctrl11 As TextBox = Me.__BuildControltxtSex()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(30776, 346, True))
            Dim __ctrl12 As HtmlGenericControl = Me.__BuildControllblyearAge()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            <label>" & vbCrLf & "                                                Yrs</label>" & vbCrLf & "                                            "))
            Dim __ctrl13 As HtmlGenericControl = Me.__BuildControllblMnthAge()
            __parser.AddParsedSubObject(__ctrl13)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            <label>" & vbCrLf & "                                                Months</label>" & vbCrLf & "                                            "))
            Dim __ctrl14 As HtmlGenericControl = Me.__BuildControllblAgeDay()
            __parser.AddParsedSubObject(__ctrl14)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31122, 603, True))
            Dim __ctrl15 As TextBox = Me.__BuildControltxtAdmissionDate()
            __parser.AddParsedSubObject(__ctrl15)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31725, 353, True))
            Dim __ctrl16 As TextBox = Me.__BuildControltxtDeathDate()
            __parser.AddParsedSubObject(__ctrl16)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32078, 439, True))
            Dim __ctrl17 As DropDownList = Me.__BuildControlddlNextOfKin()
            __parser.AddParsedSubObject(__ctrl17)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl18 As TextBox = Me.__BuildControltxtNextOfKin()
            __parser.AddParsedSubObject(__ctrl18)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl19 As HiddenField = Me.__BuildControlhdRecode()
            __parser.AddParsedSubObject(__ctrl19)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32517, 347, True))
            Dim __ctrl20 As TextBox = Me.__BuildControltxtKinName()
            __parser.AddParsedSubObject(__ctrl20)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32864, 443, True))
            Dim __ctrl21 As TextBox = Me.__BuildControltxtDocAdmitted()
            __parser.AddParsedSubObject(__ctrl21)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl22 As HiddenField = Me.__BuildControlhdDocCode()
            __parser.AddParsedSubObject(__ctrl22)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(33307, 406, True))
            Dim __ctrl23 As TextBox = Me.__BuildControltxtDeathDeclrdDoctor()
            __parser.AddParsedSubObject(__ctrl23)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            " & vbCrLf & "                                            "))
            Dim __ctrl24 As HiddenField = Me.__BuildControlhdndocode()
            __parser.AddParsedSubObject(__ctrl24)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl25 As HiddenField = Me.__BuildControlhfmhcode()
            __parser.AddParsedSubObject(__ctrl25)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(33713, 431, True))
            Dim __ctrl26 As TextBox = Me.__BuildControltxtBed()
            __parser.AddParsedSubObject(__ctrl26)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl27 As HiddenField = Me.__BuildControlhdBedCode()
            __parser.AddParsedSubObject(__ctrl27)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim __ctrl28 As TextBox = Me.__BuildControltxtBed2()
            __parser.AddParsedSubObject(__ctrl28)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(34144, 348, True))
            Dim __ctrl29 As TextBox = Me.__BuildControltxtRptdDate()
            __parser.AddParsedSubObject(__ctrl29)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(34492, 949, True))
            Dim __ctrl30 As TextBox = Me.__BuildControltxtTypeOfDeath()
            __parser.AddParsedSubObject(__ctrl30)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(35441, 630, True))
            Dim __ctrl31 As CheckBox = Me.__BuildControlchkbroughtdead()
            __parser.AddParsedSubObject(__ctrl31)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(36071, 461, True))
            Dim __ctrl32 As CheckBox = Me.__BuildControlchkmlc()
            __parser.AddParsedSubObject(__ctrl32)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(36532, 846, True))
            Dim __ctrl33 As Label = Me.__BuildControllabel1()
            __parser.AddParsedSubObject(__ctrl33)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        "))
            Dim __ctrl34 As HtmlGenericControl = Me.__BuildControlDvDataTable()
            __parser.AddParsedSubObject(__ctrl34)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(37378, 278, True))
            Dim __ctrl35 As HtmlGenericControl = Me.__BuildControllblPatientNo()
            __parser.AddParsedSubObject(__ctrl35)
            __parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                        "))
            Dim __ctrl36 As HtmlInputHidden = Me.__BuildControlhdIpno()
            __parser.AddParsedSubObject(__ctrl36)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim __ctrl37 As HtmlInputHidden = Me.__BuildControlhdVsSlNo()
            __parser.AddParsedSubObject(__ctrl37)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <br />" & vbCrLf & "                        <label>" & vbCrLf & "                            <b>Name</b></label>" & vbCrLf & "                        &nbsp;&nbsp;&nbsp;&nbsp;" & vbCrLf & "                        "))
            Dim __ctrl38 As HtmlGenericControl = Me.__BuildControllblSalut()
            __parser.AddParsedSubObject(__ctrl38)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim __ctrl39 As HtmlInputHidden = Me.__BuildControlhdSalCode()
            __parser.AddParsedSubObject(__ctrl39)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp;&nbsp;" & vbCrLf & "                        "))
            Dim __ctrl40 As HtmlGenericControl = Me.__BuildControllblPatName()
            __parser.AddParsedSubObject(__ctrl40)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <label>" & vbCrLf & "                            <b>Address</label></b><br />" & vbCrLf & "                        <br />" & vbCrLf & "                        "))
            Dim __ctrl41 As HtmlGenericControl = Me.__BuildControllbladdres()
            __parser.AddParsedSubObject(__ctrl41)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim __ctrl42 As HtmlGenericControl = Me.__BuildControllblAddress1()
            __parser.AddParsedSubObject(__ctrl42)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <br />" & vbCrLf & "                        "))
            Dim __ctrl43 As HtmlGenericControl = Me.__BuildControllblAddress2()
            __parser.AddParsedSubObject(__ctrl43)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <br />" & vbCrLf & "                        "))
            Dim __ctrl44 As HtmlGenericControl = Me.__BuildControllbladdress3()
            __parser.AddParsedSubObject(__ctrl44)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <label>" & vbCrLf & "                            <b>Sex</b></label>" & vbCrLf & "                        "))
            Dim __ctrl45 As HtmlGenericControl = Me.__BuildControllblSex()
            __parser.AddParsedSubObject(__ctrl45)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <br />" & vbCrLf & "                        <br />" & vbCrLf & "                        <label>" & vbCrLf & "                            <b>Age</b></label>" & vbCrLf & "                        "))
            Dim __ctrl46 As HtmlGenericControl = Me.__BuildControllblYrAge()
            __parser.AddParsedSubObject(__ctrl46)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp; <b>Yrs</b>&nbsp;&nbsp" & vbCrLf & "                        "))
            Dim __ctrl47 As HtmlGenericControl = Me.__BuildControllblMonthAge()
            __parser.AddParsedSubObject(__ctrl47)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp <b>Months</b>&nbsp;&nbsp" & vbCrLf & "                        "))
            Dim __ctrl48 As HtmlGenericControl = Me.__BuildControllblDayAge()
            __parser.AddParsedSubObject(__ctrl48)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp <b>Days</b>&nbsp;&nbsp" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""Line"" style=""display:none;"">" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtDelete() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.BtDelete = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "L")
            __ctrl.ID = "BtDelete"
            __ctrl.Value = " Delete [Alt+L]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("tooltip", "Delete Death Entry")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center; width: 100px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnDelete() As Button
            Dim __ctrl As Button = New Button()
            Me.btnDelete = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnDelete"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Text = "Delete"
            __ctrl.ToolTip = "Delete"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold; " & vbCrLf & "                        width: 100px; height: 25px; display: none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSearch() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btSearch = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "R")
            __ctrl.Value = "Search [Alt+R]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.ID = "btSearch"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;width: 100px; height: 30px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tooltip", "Search ")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnEdit() As Button
            Dim __ctrl As Button = New Button()
            Me.btnEdit = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnEdit"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Text = "Edit [Alt+E]"
            __ctrl.AccessKey = "E"
            __ctrl.ToolTip = "Edit Items"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold; text-align: center;" & vbCrLf & "                         width: 100px; height: 30px; display: none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As Button
            Dim __ctrl As Button = New Button()
            Me.btSave = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btSave"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Text = "Save [Alt+S]"
            __ctrl.AccessKey = "s"
            __ctrl.ToolTip = "Save[Alt+S]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "text-align: center; margin-left: 1%; display:none;" & vbCrLf & "                        width: 100px; height: 30px; ")
            __ctrl.UseSubmitBehavior = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As HtmlInputSubmit
            Dim __ctrl As HtmlInputSubmit = New HtmlInputSubmit()
            Me.btnSave = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "submit")
            __ctrl.Value = "Save[Alt+S]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "s")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.ID = "btnSave"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;" & vbCrLf & "                         width: 100px; height: 30px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tooltip", "Save")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtClear() As Button
            Dim __ctrl As Button = New Button()
            Me.btClear = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btClear"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Text = "Clear [Alt+C]"
            __ctrl.AccessKey = "c"
            __ctrl.ToolTip = "clear"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold; text-align: center;" & vbCrLf & "                        width: 100px; height: 30px; ")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClose() As Button
            Dim __ctrl As Button = New Button()
            Me.btnClose = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnClose"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Text = "Close [Alt+O]"
            __ctrl.AccessKey = "O"
            __ctrl.ToolTip = "Close"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold; text-align: center;" & vbCrLf & "                        width: 100px; height: 30px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnadvsav() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnadvsav = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "btnadvsav"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Value = "button"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPreview() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnPreview = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnPreview"
            __ctrl.Value = "0"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControlSummaryDiv()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(37656, 582, True))
            Dim __ctrl2 As HtmlInputButton = Me.__BuildControlBtDelete()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl3 As Button = Me.__BuildControlbtnDelete()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl4 As HtmlInputButton = Me.__BuildControlbtSearch()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl5 As Button = Me.__BuildControlbtnEdit()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                   "))
            Dim __ctrl6 As Button = Me.__BuildControlbtSave()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl7 As HtmlInputSubmit = Me.__BuildControlbtnSave()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "               " & vbCrLf & "                    "))
            Dim __ctrl8 As Button = Me.__BuildControlbtClear()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                     " & vbCrLf & "                    " & vbCrLf & vbCrLf & "                    "))
            Dim __ctrl9 As Button = Me.__BuildControlbtnClose()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim __ctrl10 As HtmlInputButton = Me.__BuildControlbtnadvsav()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(38238, 258, True))
            Dim __ctrl11 As HtmlInputHidden = Me.__BuildControlhdnPreview()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                     " & vbCrLf & "                </div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim __ctrl As UpdatePanel = New UpdatePanel()
            Me.UpdatePanel1 = __ctrl
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control15))
            __ctrl.ID = "UpdatePanel1"
            __ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim __ctrl As HtmlForm = New HtmlForm()
            Me.form1 = __ctrl
            __ctrl.ID = "form1"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim __ctrl1 As ScriptManager = Me.__BuildControlScriptManger1()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         "))
            Dim __ctrl2 As HtmlGenericControl = Me.__BuildControltitile()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Dim __ctrl3 As UpdateProgress = Me.__BuildControlUpdateProgess1()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""divErrorMessage"" style="" display: none;"">" & vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        "))
            Dim __ctrl4 As UpdatePanel = Me.__BuildControlUpdatePanel1()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "    "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As ip_deathentry_aspx)
            __ctrl.EnableEventValidation = False
            Me.InitializeCulture()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            Dim __ctrl1 As HtmlHead = Me.__BuildControl__control2()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            Dim __ctrl2 As HtmlForm = Me.__BuildControlform1()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(ip_deathentry_aspx.__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(ip_deathentry_aspx.__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1361513783
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
