' Builds and renders the Care Desk master page: a head section, then a form holding a user-name
' label, a password box and a Continue button, hospital and module headings, a partial-update
' panel with doctor details and user, date and time text, a toolbar, a hospital drop-down and a
' footer. The constructor loads one shared string resource and registers the two placeholder
' names. FrameworkInitialize then points the page at that resource and builds the tree top-down
' through the private builder functions. Render delegates write the markup by mixing byte ranges
' of the resource and inline strings with children picked by position, so the order in which
' children are added must match the indexes the render methods read.
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Web.UI
Imports Common
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls


Namespace ASP

''' <summary>
''' Master page class whose controls are created in code rather than parsed at run time; the fields
''' it fills (Masterhead, form1, lblDocName and the rest) come from the inherited
''' CareDesk_CareDeskHome class.
''' </summary>
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class caredesk_caredeskhome_master
    Inherits Global.CareDesk_CareDeskHome

    ''' <summary>
    ''' Content templates for the two placeholders; each stays Nothing unless a content page
    ''' supplies that section.
    ''' </summary>
    Private __Template_Masterhead As ITemplate
    Private __Template_DoctorContentPlaceHolder As ITemplate
    ''' <summary>
    ''' Shared across all instances, so the string resource is read only by the first instance
    ''' constructed in the application domain.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Holds the block of static markup. Every WriteUTF8ResourceString and
    ''' CreateResourceBasedLiteralControl call in this class reads an offset and a length from it.
    ''' </summary>
    Private Shared __stringResource As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        ' Sets the app-relative path of the master file, which is the base for resolving relative
        ' URLs in this master.
        Me.AppRelativeVirtualPath = "~/CareDesk/CareDeskHome.master"
        ' First construction reads the resource and sets the flag; every later instance reuses the
        ' stored object.
        If Not caredesk_caredeskhome_master.__initialized Then
            caredesk_caredeskhome_master.__stringResource = Me.ReadStringResource()
            caredesk_caredeskhome_master.__initialized = True
        End If
        ' Placeholder names are registered in lower case; these two are the only sections a
        ' content page can fill.
        Me.ContentPlaceHolders.Add("masterhead")
        Me.ContentPlaceHolders.Add("doctorcontentplaceholder")
    End Sub

    ''' <summary>
    ''' Single-instance template, so controls declared in the content for this section can be
    ''' reached directly rather than through FindControl.
    ''' </summary>
    <TemplateContainer(GetType(MasterPage))>
    <TemplateInstanceAttribute(TemplateInstance.Single)>
    Public Overridable Property Template_Masterhead() As ITemplate
        Get
            Return Me.__Template_Masterhead
        End Get
        Set(ByVal value As ITemplate)
            Me.__Template_Masterhead = value
        End Set
    End Property

    ''' <summary>
    ''' Same contract as Template_Masterhead, for the doctor content section.
    ''' </summary>
    <TemplateInstanceAttribute(TemplateInstance.Single)>
    <TemplateContainer(GetType(MasterPage))>
    Public Overridable Property Template_DoctorContentPlaceHolder() As ITemplate
        Get
            Return Me.__Template_DoctorContentPlaceHolder
        End Get
        Set(ByVal value As ITemplate)
            Me.__Template_DoctorContentPlaceHolder = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the Masterhead placeholder, fills it from the content page when one supplies that
    ''' section, and otherwise leaves default whitespace.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlMasterhead() As ContentPlaceHolder
        Dim ctrl As ContentPlaceHolder = New ContentPlaceHolder()
        Me.Masterhead = ctrl
        ctrl.ID = "Masterhead"
        ' ContentTemplates is Nothing when the master is used without a content page; in that case
        ' any template already set through the property is kept.
        If Me.ContentTemplates IsNot Nothing Then
            Me.__Template_Masterhead = CType(Me.ContentTemplates("Masterhead"), ITemplate)
        End If
        ' A supplied template is instantiated into the placeholder. Without one, a single
        ' newline-and-indent literal becomes the default content.
        If Me.__Template_Masterhead IsNot Nothing Then
            Me.InstantiateInContentPlaceHolder(ctrl, Me.__Template_Masterhead)
        Else
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        End If
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager_Master1() As ScriptManager
        Dim ctrl As ScriptManager = New ScriptManager()
        Me.ScriptManager_Master1 = ctrl
        ctrl.ID = "ScriptManager_Master1"
        Return ctrl
    End Function

    ''' <summary>
    ''' The alerts user control must be attached to the page with InitializeAsUserControl before its
    ''' properties are set.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlalert1() As uicomponents_alerts_ascx
        Dim ctrl As uicomponents_alerts_ascx = New uicomponents_alerts_ascx()
        Me.alert1 = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "alert1"
        ' Marks the alerts control with the module code "CR".
        ctrl.CurrentModule = "CR"
        Return ctrl
    End Function

    ''' <summary>
    ''' ApplyStyleSheetSkin runs before the ID is assigned, so the page's style-sheet theme supplies
    ''' defaults that later code can override.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblUserName() As Label
        Dim ctrl As Label = New Label()
        Me.lblUserName = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "lblUserName"
        Return ctrl
    End Function

    ''' <summary>
    ''' Password input; setting the type attribute explicitly makes the rendered tag carry
    ''' type="password".
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtPassword() As HtmlInputPassword
        Dim ctrl As HtmlInputPassword = New HtmlInputPassword()
        Me.txtPassword = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "password")
        ctrl.ID = "txtPassword"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnContinue() As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        Me.btnContinue = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnContinue"
        ctrl.Value = "Continue"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field that starts with an empty value on each initial render.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnIdleTime() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.hdnIdleTime = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnIdleTime"
        ctrl.Value = ""
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCentralHosp() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.hdnCentralHosp = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnCentralHosp"
        Return ctrl
    End Function

    ''' <summary>
    ''' h1 heading whose default inner text is the literal added below; code that sets InnerText or
    ''' InnerHtml later replaces that literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblHospital() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("h1")
        Me.lblHospital = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "HospName")
        ctrl.ID = "lblHospital"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin:0px;margin-top: 5px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                Hospital Name"))
        Return ctrl
    End Function

    ''' <summary>
    ''' h2 heading for the address. Like lblHospital, it renders its placeholder literal until
    ''' something replaces it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblHospitalAddress() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("h2")
        Me.lblHospitalAddress = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "HospAddress")
        ctrl.ID = "lblHospitalAddress"
        ctrl.Visible = True
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin:0px;margin-left: 10px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                Address, City, State. 00000000"))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblModuleTitle() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("h1")
        Me.lblModuleTitle = ctrl
        ctrl.ID = "lblModuleTitle"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ModuleName")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin:0px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                Care Desk"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Clickable span (pointer cursor) whose default text is "Patient ID".
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblSearchFilter() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
        Me.lblSearchFilter = ctrl
        ctrl.ID = "lblSearchFilter"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "HospAddress")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: pointer;" & vbCrLf & "                text-align: right;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("Patient ID"))
        Return ctrl
    End Function

    ''' <summary>
    ''' First child of the update-panel content, built by __BuildControl__control2. Setting
    ''' TemplateControl to this master lets controls created inside the template resolve URLs
    ''' against the master.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlmenuContainer() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("section")
        Me.menuContainer = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ac-container")
        ctrl.ID = "menuContainer"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 0px;")
        Dim parser As IParserAccessor = ctrl
        ' Its content is bytes 0 to 259 of the shared resource. The first range written by
        ' __Render__control2 begins at 259, so the resource is consumed in one unbroken sequence.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 259, True))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblDocName() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
        Me.lblDocName = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "DropDownPanel")
        ctrl.ID = "lblDocName"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", " margin-left: 10px;font-weight:bold;")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivspacer() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
        Me.divspacer = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Spacer")
        ctrl.ID = "divspacer"
        Return ctrl
    End Function

    ''' <summary>
    ''' Container whose style gives a red left border. The page script hides it on load with
    ''' $('#divDocSel').hide().
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivDocSel() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        Me.divDocSel = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divDocSel"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "left: 9px; border-left: 2px solid red;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblDocQualification() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
        Me.lblDocQualification = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "DocEducation")
        ctrl.ID = "lblDocQualification"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblDocSpeciality() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
        Me.lblDocSpeciality = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Speciality")
        ctrl.ID = "lblDocSpeciality"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblDocMobile() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
        Me.lblDocMobile = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "DocMobile")
        ctrl.ID = "lblDocMobile"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Change Doctor button, rendered with display:none so it stays hidden until the client shows
    ''' it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnChangeDoctor() As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        Me.btnChangeDoctor = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnChangeDoctor"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        ctrl.Value = "Change Doctor"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field for a doctor code; it has no initial value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnDocCode() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.hdnDocCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDocCode"
        Return ctrl
    End Function

    ''' <summary>
    ''' Last child of the update-panel content (index 9), with placeholder text "Menu area".
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivReportMenuSelector() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        Me.divReportMenuSelector = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divReportMenuSelector"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "CommonMenuSelector LGBorder LGShadow ac-container")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    Menu area" & vbCrLf & "                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Template method the UpdatePanel calls to fill its content container. It adds ten children in
    ''' a fixed order, indexes 0 to 9: menuContainer, lblDocName, divspacer, divDocSel,
    ''' lblDocQualification, lblDocSpeciality, lblDocMobile, btnChangeDoctor, hdnDocCode and
    ''' divReportMenuSelector.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As Control)
        Dim menuContainerCtrl As HtmlGenericControl = Me.__BuildControlmenuContainer()
        Dim reportMenuCtrl, docNameCtrl, spacerCtrl, docSelCtrl, qualificationCtrl, specialityCtrl, mobileCtrl As HtmlGenericControl
        Dim changeDoctorCtrl As HtmlInputButton
        Dim docCodeCtrl As HtmlInputHidden
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(menuContainerCtrl)
        docNameCtrl = Me.__BuildControllblDocName()
        parser.AddParsedSubObject(docNameCtrl)
        spacerCtrl = Me.__BuildControldivspacer()
        parser.AddParsedSubObject(spacerCtrl)
        docSelCtrl = Me.__BuildControldivDocSel()
        parser.AddParsedSubObject(docSelCtrl)
        qualificationCtrl = Me.__BuildControllblDocQualification()
        parser.AddParsedSubObject(qualificationCtrl)
        specialityCtrl = Me.__BuildControllblDocSpeciality()
        parser.AddParsedSubObject(specialityCtrl)
        mobileCtrl = Me.__BuildControllblDocMobile()
        parser.AddParsedSubObject(mobileCtrl)
        changeDoctorCtrl = Me.__BuildControlbtnChangeDoctor()
        parser.AddParsedSubObject(changeDoctorCtrl)
        docCodeCtrl = Me.__BuildControlhdnDocCode()
        parser.AddParsedSubObject(docCodeCtrl)
        reportMenuCtrl = Me.__BuildControldivReportMenuSelector()
        parser.AddParsedSubObject(reportMenuCtrl)
        ' From here on the container renders through __Render__control2 rather than its default
        ' child loop, so static markup can sit between the children.
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
    End Sub

    ''' <summary>
    ''' Writes the update-panel markup. Each Controls(n) call relies on the add order in
    ''' __BuildControl__control2, so inserting or reordering a child there shifts every later index
    ''' here.
    ''' </summary>
    Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' Resource ranges follow on from one another: 259+337=596, 596+1272=1868, 1868+490=2358,
        ' 2358+273=2631, and 2631+689=3320 is where __Renderform1 begins.
        Me.WriteUTF8ResourceString(__w, 259, 337, True)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "    </div>" & vbCrLf & "        " & vbCrLf & "            <div style=""display: inline-block;margin-top: 3px;"">" & vbCrLf & "                ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "                " & vbCrLf & "                    </div>" & vbCrLf & "                ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write("<span class=""Spacer""></span>")
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "                <span class=""Spacer""></span>")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(7).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 596, 1272, True)
        ' Shows UserRealName when its trimmed value is non-empty and otherwise UserName, in proper
        ' case, so "ward desk" becomes "Ward Desk". IIf evaluates both arguments.
        ' Session("UserRealName") must exist, because ToString on a missing entry throws.
        __w.Write(StrConv(CStr(IIf(Me.Session("UserRealName").ToString().Trim().Length > 0, Me.Session("UserRealName"), Me.Session("UserName"))), VbStrConv.ProperCase))
        __w.Write("</span><br />" & vbCrLf & "                            <span class=""TextNormal"">" & vbCrLf & "                                ")
        ' The designation is also converted to proper case. CStr of a missing session entry gives
        ' an empty string.
        __w.Write(StrConv(CStr(Me.Session("Designation")), VbStrConv.ProperCase))
        Me.WriteUTF8ResourceString(__w, 1868, 490, True)
        ' Writes the same display name a second time, later in the markup.
        __w.Write(StrConv(CStr(IIf(Me.Session("UserRealName").ToString().Trim().Length > 0, Me.Session("UserRealName"), Me.Session("UserName"))), VbStrConv.ProperCase))
        __w.Write("</span>" & vbCrLf & "                    ")
        parameterContainer.Controls(8).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 2358, 273, True)
        ' Invariant culture keeps English day and month names whatever the thread culture is: a
        ' two-digit day, the full weekday, the abbreviated month and a four-digit year.
        __w.Write(Date.Today.ToString("dd dddd, MMM yyyy", System.Globalization.CultureInfo.InvariantCulture))
        __w.Write("</span>" & vbCrLf & "                    <span id=""spnServerTime"" class=""ServerTime"">" & vbCrLf & "                        ")
        ' Server time in 12-hour form with an AM/PM marker, so 14:05 renders as "02:05 PM".
        __w.Write(Date.Now.ToString("hh:mm tt", System.Globalization.CultureInfo.InvariantCulture))
        Me.WriteUTF8ResourceString(__w, 2631, 689, True)
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write(vbCrLf & "            ")
    End Sub

    ''' <summary>
    ''' UpdatePanel whose content is built lazily. CompiledTemplateBuilder wraps
    ''' __BuildControl__control2, and the panel runs it when it instantiates its template.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatepanel_Master1() As UpdatePanel
        Dim ctrl As UpdatePanel = New UpdatePanel()
        Me.Updatepanel_Master1 = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
        ctrl.ID = "Updatepanel_Master1"
        Return ctrl
    End Function

    ''' <summary>
    ''' Toolbar user control, attached to the page before Autohide and ShowCaption are set.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlToolBar1() As uicomponents_toolbar_ascx
        Dim ctrl As uicomponents_toolbar_ascx = New uicomponents_toolbar_ascx()
        Me.ToolBar1 = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "ToolBar1"
        ctrl.Autohide = True
        ctrl.ShowCaption = True
        Return ctrl
    End Function

    ''' <summary>
    ''' Same build pattern as __BuildControlMasterhead, applied to the DoctorContentPlaceHolder
    ''' section.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDoctorContentPlaceHolder() As ContentPlaceHolder
        Dim ctrl As ContentPlaceHolder = New ContentPlaceHolder()
        Me.DoctorContentPlaceHolder = ctrl
        ctrl.ID = "DoctorContentPlaceHolder"
        If Me.ContentTemplates IsNot Nothing Then
            Me.__Template_DoctorContentPlaceHolder = CType(Me.ContentTemplates("DoctorContentPlaceHolder"), ITemplate)
        End If
        If Me.__Template_DoctorContentPlaceHolder IsNot Nothing Then
            Me.InstantiateInContentPlaceHolder(ctrl, Me.__Template_DoctorContentPlaceHolder)
        Else
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        End If
        Return ctrl
    End Function

    ''' <summary>
    ''' Prompt entry for the hospital list. Its value "0" sets it apart from the entries that are
    ''' added after it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As ListItem
        Dim item As ListItem = New ListItem()
        item.Value = "0"
        item.Text = "--Select--"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control3(ByVal __ctrl As ListItemCollection)
        Dim item As ListItem = Me.__BuildControl__control4()
        __ctrl.Add(item)
    End Sub

    ''' <summary>
    ''' The theme skin is applied first; then the class attribute is set, and the list is seeded
    ''' with the single "--Select--" item at index 0.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDdlHospital() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        Me.DdlHospital = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "DdlHospital"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "chooseCombo")
        Me.__BuildControl__control3(ctrl.Items)
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the form and adds fifteen children in the order the indexes in __Renderform1 expect:
    ''' 0 ScriptManager, 1 alerts, 2 lblUserName, 3 txtPassword, 4 btnContinue, 5 hdnIdleTime, 6
    ''' hdnCentralHosp, 7 to 10 headings and search filter, 11 UpdatePanel, 12 toolbar, 13
    ''' DoctorContentPlaceHolder, 14 DdlHospital.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlform1() As HtmlForm
        Dim ctrl As HtmlForm = New HtmlForm()
        Me.form1 = ctrl
        ctrl.ID = "form1"
        Dim scriptManagerCtrl As ScriptManager = Me.__BuildControlScriptManager_Master1()
        Dim moduleTitleCtrl, searchFilterCtrl As HtmlGenericControl
        Dim updatePanelCtrl As UpdatePanel
        Dim toolBarCtrl As uicomponents_toolbar_ascx
        Dim doctorContentCtrl As ContentPlaceHolder
        Dim hospitalListCtrl As DropDownList
        Dim alertCtrl As uicomponents_alerts_ascx
        Dim userNameCtrl As Label
        Dim passwordCtrl As HtmlInputPassword
        Dim continueCtrl As HtmlInputButton
        Dim idleTimeCtrl, centralHospCtrl As HtmlInputHidden
        Dim hospitalCtrl, hospitalAddressCtrl As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        ' The ScriptManager is added first, so it renders before the UpdatePanel and toolbar that
        ' appear later in the form.
        parser.AddParsedSubObject(scriptManagerCtrl)
        alertCtrl = Me.__BuildControlalert1()
        parser.AddParsedSubObject(alertCtrl)
        userNameCtrl = Me.__BuildControllblUserName()
        parser.AddParsedSubObject(userNameCtrl)
        passwordCtrl = Me.__BuildControltxtPassword()
        parser.AddParsedSubObject(passwordCtrl)
        continueCtrl = Me.__BuildControlbtnContinue()
        parser.AddParsedSubObject(continueCtrl)
        idleTimeCtrl = Me.__BuildControlhdnIdleTime()
        parser.AddParsedSubObject(idleTimeCtrl)
        centralHospCtrl = Me.__BuildControlhdnCentralHosp()
        parser.AddParsedSubObject(centralHospCtrl)
        hospitalCtrl = Me.__BuildControllblHospital()
        parser.AddParsedSubObject(hospitalCtrl)
        hospitalAddressCtrl = Me.__BuildControllblHospitalAddress()
        parser.AddParsedSubObject(hospitalAddressCtrl)
        moduleTitleCtrl = Me.__BuildControllblModuleTitle()
        parser.AddParsedSubObject(moduleTitleCtrl)
        searchFilterCtrl = Me.__BuildControllblSearchFilter()
        parser.AddParsedSubObject(searchFilterCtrl)
        updatePanelCtrl = Me.__BuildControlUpdatepanel_Master1()
        parser.AddParsedSubObject(updatePanelCtrl)
        toolBarCtrl = Me.__BuildControlToolBar1()
        parser.AddParsedSubObject(toolBarCtrl)
        doctorContentCtrl = Me.__BuildControlDoctorContentPlaceHolder()
        parser.AddParsedSubObject(doctorContentCtrl)
        hospitalListCtrl = Me.__BuildControlDdlHospital()
        parser.AddParsedSubObject(hospitalListCtrl)
        ' The form renders through __Renderform1, which places each child by index among the
        ' static markup.
        ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Renderform1))
        Return ctrl
    End Function

    ''' <summary>
    ''' Writes the form body. Resource ranges continue from 3320: 3320+450=3770, 3770+262=4032,
    ''' 4032+421=4453, 4453+1882=6335, and 6335+348 ends at 6683, where __Render__control1 begins.
    ''' </summary>
    Private Sub __Renderform1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & "    ")
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "    ")
        parameterContainer.Controls(1).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 3320, 450, True)
        parameterContainer.Controls(2).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 3770, 262, True)
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "                <tr>" & vbCrLf & "                    <td colspan=""2"">" & vbCrLf & "                        " & vbCrLf & "                            ")
        parameterContainer.Controls(4).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 4032, 421, True)
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "        ")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write(vbCrLf & "        <div id=""DivProductLogo"">" & vbCrLf & "            <img src=""../Img/")
        ' The value from GetProductLogo becomes the file name after "../Img/" in the logo image's
        ' src.
        __w.Write(Global.AssemblyInfo.GetProductLogo())
        __w.Write(""" style=""height: 57px; padding-left: 7px;"" border=""0"" />" & vbCrLf & "        </div>" & vbCrLf & "        <div id=""DivHospitalInfo"">" & vbCrLf & "            ")
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write(vbCrLf & "            ")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write(vbCrLf & "            ")
        parameterContainer.Controls(9).RenderControl(__w)
        ' The patient-search block is rendered with display:none and contains lblSearchFilter
        ' (index 10).
        __w.Write(vbCrLf & "        </div>" & vbCrLf & "        <div id=""DivPatientSearch"" style=""display: none;"">" & vbCrLf & "            ")
        parameterContainer.Controls(10).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 4453, 1882, True)
        parameterContainer.Controls(11).RenderControl(__w)
        ' A hidden container with an empty iframe, 700 by 600 pixels, is written between the
        ' UpdatePanel and the toolbar.
        __w.Write(vbCrLf & "    </div>" & vbCrLf & "    <!--For Calling Other Pages in Dialog Box-->" & vbCrLf & "    <div id=""CallingPage"" style=""display: none"">" & vbCrLf & "        <iframe id=""CallingPageDiv"" style=""width: 700px; height: 600px; border: 0px; display: none"">" & vbCrLf & "        </iframe>" & vbCrLf & "    </div>" & vbCrLf & "    ")
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write(vbCrLf & "    ")
        parameterContainer.Controls(13).RenderControl(__w)
        __w.Write(vbCrLf & "    <div id=""FooterDiv"" class='")
        ' The value from GetLicenseType becomes the CSS class of the footer div, and
        ' GetApplicationFooterNote supplies the footer text.
        __w.Write(Global.AssemblyInfo.GetLicenseType())
        __w.Write("'>" & vbCrLf & "        <p>" & vbCrLf & "            ")
        __w.Write(Global.AssemblyInfo.GetApplicationFooterNote())
        Me.WriteUTF8ResourceString(__w, 6335, 348, True)
        ' DdlHospital (index 14) is the last child rendered, inside the footer table, and it is
        ' followed by the hidden divMsg error area.
        parameterContainer.Controls(14).RenderControl(__w)
        __w.Write(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "        </table>" & vbCrLf & "        <div id=""divMsg"" class=""Error"" style=""display:none;color: rgb(255, 255, 255);padding: 3px;""></div>" & vbCrLf & "    </div>" & vbCrLf & "    ")
    End Sub

    ''' <summary>
    ''' Root of the build. The master gets two children, the Masterhead placeholder at index 0 and
    ''' form1 at index 1.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As caredesk_caredeskhome_master)
        Dim masterheadCtrl As ContentPlaceHolder = Me.__BuildControlMasterhead()
        Dim formCtrl As HtmlForm
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(masterheadCtrl)
        formCtrl = Me.__BuildControlform1()
        parser.AddParsedSubObject(formCtrl)
        ' The master renders through __Render__control1, which writes the document shell around
        ' these two children.
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    ''' <summary>
    ''' Writes the whole document. Resource ranges run 6683+844=7527, 7527+995=8522, 8522+9681=18203
    ''' and 18203+35068=53271, so the resource is used from offset 0 to 53271 across all the render
    ''' methods.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 6683, 844, False)
        ' The HoCode session value is written between two resource ranges.
        __w.Write(Me.Session("HoCode"))
        Me.WriteUTF8ResourceString(__w, 7527, 995, True)
        ' Request reads DModule from the query string, form, cookies or server variables.
        ' JavaScriptStringEncode escapes quotes and backslashes, so the value stays inside the
        ' single-quoted script literal, and an absent parameter writes an empty string.
        __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("DModule")))
        ' The script shows #liop unless DModule is "GS", hides #divDocSel, and binds a delegated
        ' click on #mnuPatientSearch that, for "GS", sends the browser to PatientSearch.aspx with
        ' the same DModule.
        __w.Write("' == ""GS"") {" & vbCrLf & "            } else {" & vbCrLf & "                $('#liop').show();" & vbCrLf & "            }" & vbCrLf & vbCrLf & "            $('#divDocSel').hide();" & vbCrLf & "            $('body').on('click', '#mnuPatientSearch', '', function () {" & vbCrLf & "                if ('")
        __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("DModule")))
        __w.Write("' == 'GS') {" & vbCrLf & "                    window.location.href = 'PatientSearch.aspx?DModule=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("DModule")))
        Me.WriteUTF8ResourceString(__w, 8522, 9681, True)
        ' DoCode is escaped the same way before it is placed inside the script text.
        __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 18203, 35068, True)
        ' The Masterhead placeholder renders just before </head>, so content supplied for that
        ' section ends up in the document head.
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "</head>" & vbCrLf & "<body id='FullPage'>" & vbCrLf & "    ")
        ' The form, and with it every control built under __BuildControlform1, is the only child
        ' rendered inside the body.
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "    <p>" & vbCrLf & "        &nbsp;</p>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Runs before the page lifecycle events. The base setup runs first, then the resource pointer
    ''' is set, then the tree is built.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' Must come before __BuildControlTree, because building menuContainer calls
        ' CreateResourceBasedLiteralControl against this resource at offset 0.
        Me.SetStringResourcePointer(caredesk_caredeskhome_master.__stringResource, 0)
        Me.__BuildControlTree(Me)
    End Sub

End Class

End Namespace
