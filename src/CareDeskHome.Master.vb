Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Text
Imports System.Web.UI.WebControls

''' <summary>
''' Master page for the care desk screens. On first load it fills the header with hospital and
''' doctor details, builds the doctor-change list and builds two report menus from the user's menu
''' rows. It also handles the change-doctor postback.
''' </summary>
Public Class CareDesk_CareDeskHome
    Inherits System.Web.UI.MasterPage

    Protected WithEvents Masterhead As Global.System.Web.UI.WebControls.ContentPlaceHolder
    Protected WithEvents ScriptManager_Master1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents alert1 As Global.ASP.uicomponents_alerts_ascx
    Protected WithEvents lblUserName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtPassword As Global.System.Web.UI.HtmlControls.HtmlInputPassword
    Protected WithEvents btnContinue As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents hdnIdleTime As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnCentralHosp As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblHospital As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblHospitalAddress As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblModuleTitle As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblSearchFilter As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents menuContainer As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblDocName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divspacer As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divDocSel As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblDocQualification As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblDocSpeciality As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblDocMobile As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnChangeDoctor As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents hdnDocCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents divReportMenuSelector As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Updatepanel_Master1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents ToolBar1 As Global.ASP.uicomponents_toolbar_ascx
    Protected WithEvents DoctorContentPlaceHolder As Global.System.Web.UI.WebControls.ContentPlaceHolder
    Protected WithEvents DdlHospital As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Typed view of the request profile, obtained by casting Context.Profile to the default
    ''' profile type.
    ''' </summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    ''' <summary>
    ''' Typed view of the running application object, obtained by casting
    ''' Context.ApplicationInstance to the global application class.
    ''' </summary>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' Hospital settings are read on every request, including postbacks. The session check, doctor
    ''' default and header and menu building run only on the first load.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objBLL As New Cylaza.Mediware.CAS.Domain.SettingsBLL
        Dim objCoreHsp As HospitalSettingsDto
        Dim iClass As New GenFunction

        ' Fetched outside the IsPostBack test so the central-hospital flag below is written on
        ' postbacks as well as on the first load.
        objCoreHsp = objBLL.GetHospitalSettings()

        If Not IsPostBack Then
            iClass.CheckSession()
            ' An empty hidden field means no doctor has been chosen yet, so both the session value
            ' and the field become "All". FillHospitalInfo later reads this field as the doctor
            ' code.
            If hdnDocCode.Value.Trim.Length = 0 Then
                Session("CareDeskDoctor") = "All"
                hdnDocCode.Value = Session("CareDeskDoctor")
            End If
            ' LoadHospital runs first because, when the user has exactly one hospital, it stores
            ' HoCode in session. FillHospitalInfo and both menu loaders read that session value.
            LoadHospital()
            FillHospitalInfo()
            LoadLeftReportMenu()
            LoadMenu()
        End If

        ' The field is only ever set to "Y" here. For a non-central hospital it keeps whatever
        ' value the markup or the postback gave it.
        If objCoreHsp.CentralHospital Then
            hdnCentralHosp.Value = "Y"
        End If
    End Sub

    ''' <summary>
    ''' Fills the header labels, either from the single hospital record or from the multi-hospital
    ''' row for the session's HoCode. It then sets the module title and the doctor details for the
    ''' code in hdnDocCode, and writes the doctor-change list HTML. It is called from Page_Load,
    ''' Load_Details and the change-doctor click.
    ''' </summary>
    Private Sub FillHospitalInfo()

        Dim objDocBLL As New Cylaza.Mediware.CAS.Domain.DoctorBLL
        Dim objDocCore As DoctorDto
        Dim dt As DataTable


        Dim objBLL As New Cylaza.Mediware.CAS.Domain.HospitalBLL
        Dim objCore As HospitalDto
        Dim objMultiHsp As New Cylaza.Mediware.CAS.Domain.MultiHospitalBLL
        Dim objMenuBLL As Cylaza.Mediware.CAS.Domain.MenuBLL
        Dim settingsdomain As Cylaza.Mediware.CAS.Domain.SettingsBLL
        ' One criteria object is reused throughout. It is empty for the hospital lookup, then
        ' cleared and refilled for the multi-hospital lookup and again for the doctor lookup.
        Dim criteria As New Criteria

        ' With empty criteria the first returned hospital record is used. The (0) index requires
        ' the lookup to return at least one record.
        objCore = objBLL.Retrieve(criteria)(0)

        ' The alert control's ping interval comes from the hospital's login validity interval.
        alert1.PingInterval = objCore.UserLoginValidityIntervel

        If Not objCore.CentralHospital Then
            lblHospital.InnerText = objCore.HospitalName
            ' Each non-blank address part is trimmed and appended, with ", " only when text
            ' already precedes it. For example, "12 Main St", "", "North", "" gives "12 Main St,
            ' North".
            Dim WholeAddress As String = ""

            If objCore.HospitalAddress1.Trim.Length > 0 Then
                WholeAddress = objCore.HospitalAddress1.Trim
            End If

            If objCore.HospitalAddress2.Trim.Length > 0 Then
                If WholeAddress.Length > 0 Then
                    WholeAddress = WholeAddress & ", " & objCore.HospitalAddress2.Trim
                Else
                    WholeAddress = objCore.HospitalAddress2.Trim
                End If
            End If

            If objCore.HospitalAddress3.Trim.Length > 0 Then
                If WholeAddress.Length > 0 Then
                    WholeAddress = WholeAddress & ", " & objCore.HospitalAddress3.Trim
                Else
                    WholeAddress = objCore.HospitalAddress3.Trim
                End If
            End If

            If objCore.HospitalAddress4.Trim.Length > 0 Then
                If WholeAddress.Length > 0 Then
                    WholeAddress = WholeAddress & ", " & objCore.HospitalAddress4.Trim
                Else
                    WholeAddress = objCore.HospitalAddress4.Trim
                End If
            End If

            lblHospitalAddress.InnerText = WholeAddress
        Else
            ' For a central hospital the name and address come from the multi-hospital row
            ' matching the session HoCode. Session("HoCode") must already be set, or the ToString
            ' call fails.
            criteria.Clear()
            criteria.Add("MH_Code", "=", Session("HoCode").ToString, "")
            Dim dt1 As DataTable = objMultiHsp.RetrieveAsDt(criteria)
            If IsNothing(dt1) = False Then

                If dt1.Rows.Count > 0 Then

                    lblHospital.InnerText = dt1.Rows(0)("MultiHospitalName")
                    Dim In_WholeAddress As String = ""

                    ' Only DBNull parts are skipped here; the values are not trimmed. An
                    ' empty-string part therefore still adds a separator, and the trimming below
                    ' removes trailing ones.
                    If IsDBNull(dt1.Rows(0)("MultiAddress1")) = False Then
                        In_WholeAddress = dt1.Rows(0)("MultiAddress1")
                    End If

                    If IsDBNull(dt1.Rows(0)("MultiAddress2")) = False Then
                        If In_WholeAddress.Length > 0 Then
                            In_WholeAddress = In_WholeAddress & ", " & dt1.Rows(0)("MultiAddress2")
                        Else
                            In_WholeAddress = dt1.Rows(0)("MultiAddress2")
                        End If
                    End If

                    If IsDBNull(dt1.Rows(0)("MultiAddress3")) = False Then
                        If In_WholeAddress.Length > 0 Then
                            In_WholeAddress = In_WholeAddress & ", " & dt1.Rows(0)("MultiAddress3")
                        Else
                            In_WholeAddress = dt1.Rows(0)("MultiAddress3")
                        End If
                    End If

                    If IsDBNull(dt1.Rows(0)("MultiAddress4")) = False Then
                        If In_WholeAddress.Length > 0 Then
                            In_WholeAddress = In_WholeAddress & ", " & dt1.Rows(0)("MultiAddress4")
                        Else
                            In_WholeAddress = dt1.Rows(0)("MultiAddress4")
                        End If
                    End If

                    ' Whitespace is trimmed first so trailing commas are exposed. For example,
                    ' "A", "", null, null builds "A, ", which becomes "A," and then "A".
                    lblHospitalAddress.InnerText = In_WholeAddress.Trim.TrimEnd(","c)
                End If
            End If
        End If

        objMenuBLL = New Cylaza.Mediware.CAS.Domain.MenuBLL
        ' Module title for module code "CR". When no row comes back or the name is null, the label
        ' keeps its markup text.
        dt = objMenuBLL.GetModuleName("CR")

        If dt.Rows.Count > 0 Then
            If Not IsDBNull(dt.Rows(0)("MODL_NAME")) Then
                lblModuleTitle.InnerText = dt.Rows(0)("MODL_NAME")
            End If
        End If

        ' On the first load this is "All"; after a change-doctor postback it is the code posted by
        ' the client.
        Dim DoctorCode As String = hdnDocCode.Value

        If Len(DoctorCode) > 0 Then
            criteria.Clear()
            criteria.Add("DoCode", "=", DoctorCode, "")
            ' Looks up the doctor by code. The (0) index requires a returned list with at least
            ' one entry. When that entry is Nothing, the labels fall back to "All" and blanks.
            objDocCore = objDocBLL.Retrieve(criteria)(0)
            If objDocCore IsNot Nothing Then
                ' Names are shown in proper case, so "JOHN SMITH" becomes "Dr. John Smith".
                lblDocName.InnerText = "Dr. " + StrConv(objDocCore.DocName, VbStrConv.ProperCase)
                lblDocQualification.InnerText = objDocCore.DocQualification
                lblDocMobile.InnerText = objDocCore.DocMobile
                lblDocSpeciality.InnerText = StrConv(objDocCore.Speciality, VbStrConv.ProperCase)
            Else
                lblDocName.InnerText = "All"
                lblDocQualification.InnerText = ""
                lblDocMobile.InnerText = ""
                lblDocSpeciality.InnerText = ""
            End If

            ' The session DocName holds whatever the name label now shows, either a "Dr. ..." name
            ' or "All".
            Session("DocName") = lblDocName.InnerText

        Else
            lblDocName.InnerText = "All"
        End If

        settingsdomain = New Cylaza.Mediware.CAS.Domain.SettingsBLL

        Dim listview, classselected As String
        listview = "" : classselected = ""

        ' Gets the doctors marked for this user and hospital, passing "O" as the third argument.
        ' The list is rendered only when rows come back.
        dt = settingsdomain.GetMarkedDoctors(Session("UserCode"), Session("HoCode"), "O", "")

        If dt.Rows.Count > 0 Then
            listview &= "<ul><span class='DocSelTitle'>Change Doctor</span> <img id='imgDocClose' src='../Img/whiteclose.png' title='Close' class='BoxClose'>"
            ' The first entry lets the client pick every doctor through data-docode "All".
            listview &= " <li data-docode='All')><a>All</a></li>"

            ' An empty filter with a sort on DOC_NAME returns every row in doctor-name order.
            For Each drow As DataRow In dt.Select("", "DOC_NAME")
                ' The entry whose code equals the current doctor code gets the Active class; all
                ' others get none.
                If drow("DO_CODE") = DoctorCode Then
                    classselected = " class='Active' "
                Else
                    classselected = ""
                End If
                ' The doctor code and display name are HTML-encoded before they go into the
                ' markup.
                listview &= "<li data-docode='" & HttpUtility.HtmlEncode(drow("DO_CODE")) & "'><a href='#' " & classselected & " >Dr. " & HttpUtility.HtmlEncode(StrConv(Trim(drow("DOC_NAME")), VbStrConv.ProperCase)) & "</a></li>"
            Next

            listview &= "</ul>"
            divDocSel.InnerHtml = listview

        Else
            ' With no marked doctors the selector is emptied rather than left holding an earlier
            ' list.
            divDocSel.InnerHtml = ""
        End If

    End Sub

    ''' <summary>
    ''' Builds the report-menu selector. Rows are grouped by MenuGroupId, with a new group wrapper
    ''' opened whenever the id changes from the previous row. Rows of one group must arrive
    ''' together; otherwise the group appears more than once.
    ''' </summary>
    Private Sub LoadMenu()

        Dim objMenuBLL As New Cylaza.Mediware.CAS.Domain.MenuBLL
        Dim dtUserMenu As DataTable

        ' Starts at 0, which means no group is open yet. Closing tags are written only when it is
        ' above 0.
        Dim lastid As Integer

        Dim str As New StringBuilder
        Dim url As String = ""

        Try

            ' Same menu query as LoadLeftReportMenu except for the last argument, which is "" here
            ' and "MM" there.
            dtUserMenu = objMenuBLL.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "CR", "R", "")

            For Each dr As DataRow In dtUserMenu.Select
                If lastid <> dr("MenuGroupId") Then
                    If lastid > 0 Then
                        str.AppendLine("</div></div>")
                    End If

                    str.AppendLine("<div class='divMenuGroup'><label>" & dr("MenuGroup") & "</label> <div class='divMenus LGBorder LGShadow'>")
                End If

                ' Chooses the query-string joiner. "Rpt.aspx" becomes "Rpt.aspx?Nsubmenuid=5",
                ' while "Rpt.aspx?x=1" becomes "Rpt.aspx?x=1&Nsubmenuid=5".
                If dr("MenuUrl").ToString.IndexOf("?") > -1 Then
                    url = dr("MenuUrl") & "&"
                Else
                    url = dr("MenuUrl") & "?"
                End If

                url = url & "Nsubmenuid=" & dr("MenuId")

                ' The Code parameter is added only for rows whose ReportCode is above zero.
                If dr("ReportCode") > 0 Then
                    url = url & "&Code=" & dr("ReportCode")
                End If

                url = url & "&Submenuid=" & dr("MenuGroupId")
                url = url & "&Module=" & dr("Module")

                ' Links open in the frmReports target. The visible text is cut to the first 38
                ' characters, while the title attribute carries the full name.
                str.AppendLine("<div id='" & dr("MenuId") & "' class='SMenu'><a href='" & url & "' target='frmReports' class='menulink' Title='" & dr("MenuName") & "' style='width:90%;text-decoration: none;'>" & Mid(dr("MenuName").ToString, 1, 38) & " </a></div>")

                lastid = dr("MenuGroupId")
            Next

            ' Closes the last open group, since the loop closes a group only when the next one
            ' starts.
            If lastid > 0 Then
                str.AppendLine("</div></div>")
            End If

            ' With no rows the selector is hidden and the client-side selector image is hidden
            ' once the document is ready. A no-rights message is then written into the hidden div.
            If dtUserMenu.Rows.Count > 0 Then
                divReportMenuSelector.InnerHtml = str.ToString
            Else
                divReportMenuSelector.Visible = False
                RunScript("$('#imgMenuSelector').hide();", True)
                divReportMenuSelector.InnerHtml = "<div style='margin-top:10px;padding-left:10px;font-size:12px;'>There is no menu available for you. You have no rights !</div>"
            End If

        Catch ex As Exception
            ' Failures are logged with the method name and raw URL, and the user sees a
            ' client-side error box instead of a server error.
            Dim iClass As New GenFunction
            iClass.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to load menu');")
        End Try

    End Sub

    ''' <summary>
    ''' Builds the left accordion menu from the "MM" menu rows and collects the rows flagged as
    ''' toolbar buttons for ToolBar1. It returns True when finished and False after logging an
    ''' exception.
    ''' </summary>
    Private Function LoadLeftReportMenu() As Boolean

        Dim objMenuBLL As New Cylaza.Mediware.CAS.Domain.MenuBLL
        Dim dtUserMenu As DataTable

        Dim lastid As Integer

        Dim str As New StringBuilder
        Dim url As String = ""

        Dim toolButtons As New List(Of ToolBarButton)
        Try
            dtUserMenu = objMenuBLL.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "CR", "R", "MM")

            ' The menu header is written only when there is at least one row.
            If dtUserMenu.Rows.Count > 0 Then
                str.AppendLine("<div class='MenuToolDiv'>")
                str.AppendLine("<img src='../img/CommonMenuSeletorWhite.png' style='vertical-align: middle; height: 20px;padding: 5px;'> Menu")
                str.AppendLine("</div>")
            End If

            For Each dr As DataRow In dtUserMenu.Select
                If lastid <> dr("MenuGroupId") Then
                    If lastid > 0 Then
                        str.AppendLine("</article>")
                        str.AppendLine("</div>")
                    End If

                    str.AppendLine("<div class='divMenuGroup'>")
                    ' All group radios share the name "accordion", so only one group can be
                    ' selected at a time. Each label's for attribute matches its radio id "ac-"
                    ' plus the group id.
                    str.AppendLine("<input id='ac-" & dr("MenuGroupId") & "' name='accordion' type='radio' />")
                    str.AppendLine("<label class='GroupTitle' for='ac-" & dr("MenuGroupId") & "'>" & dr("MenuGroup") & "</label>")
                    str.AppendLine("<article class='ac-medium'>")
                End If

                If dr("MenuUrl").ToString.IndexOf("?") > -1 Then
                    url = dr("MenuUrl") & "&"
                Else
                    url = dr("MenuUrl") & "?"
                End If

                url = url & "Nsubmenuid=" & dr("MenuId")

                If dr("ReportCode") > 0 Then
                    url = url & "&Code=" & dr("ReportCode")
                End If

                url = url & "&Submenuid=" & dr("MenuGroupId")
                url = url & "&Module=" & dr("Module")
                ' The doctor code is read from Session("Docode") and URL-encoded. CStr turns a
                ' missing session value into an empty string.
                url = url & "&DoCode=" & HttpUtility.UrlEncode(CStr(Session("Docode")))


                ' The built link is carried in data-url rather than an anchor. The ExtUrl class is
                ' added when "exturl" appears in the lower-cased URL at any position after the
                ' first character.
                str.AppendLine("<div id='" & dr("MenuId") & "' data-url='" & url & "' class='SMenu " & IIf(url.ToLower.IndexOf("exturl") > 0, "ExtUrl", "") & "'>" & dr("MenuName") & "</div>")

                ' Rows flagged "Y" become toolbar buttons with the same URL, and the menu name
                ' serves as both caption and tooltip.
                If dr("WMC_TOOLBUTTON") = "Y" Then
                    Dim objToolButton As New ToolBarButton
                    objToolButton.ButtonCaption = dr("MenuName")
                    objToolButton.ButtonUrl = url
                    objToolButton.ButtonId = dr("MenuId")
                    objToolButton.ButtonTooltip = dr("MenuName")
                    toolButtons.Add(objToolButton)

                End If

                lastid = dr("MenuGroupId")
            Next

            If lastid > 0 Then
                str.AppendLine("</article>")
                str.AppendLine("</div>")
            End If

            If dtUserMenu.Rows.Count > 0 Then
                menuContainer.InnerHtml = str.ToString
            Else
                menuContainer.InnerHtml = "<div style='margin-top:10px;padding-left:10px;font-size:12px;'>There is no menu available for you. You have no rights !</div>"

            End If
            ' The toolbar receives the list even when it is empty. After an exception this line is
            ' skipped and the toolbar keeps its previous list.
            ToolBar1.ToolButtonList = toolButtons

            Return True

        Catch ex As Exception
            Dim iClass As New GenFunction
            iClass.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Registers script through ScriptManager so it also runs after partial postbacks. The key is
    ''' built from the current second plus a Rnd value, so several blocks registered in one request
    ''' get distinct keys.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        ' When asked, the script is wrapped so it runs only once the document is ready.
        If addScriptTag Then Script = "$(document).ready(function() {   " & Script & "});"
        System.Web.UI.ScriptManager.RegisterClientScriptBlock(Me.Page, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' The client posts the chosen doctor code in hdnDocCode. The header is rebuilt for it,
    ''' non-blank codes are stored in session, and the client's refresh button is clicked once the
    ''' page is ready.
    ''' </summary>
    Protected Sub btnChangeDoctor_ServerClick(sender As Object, e As EventArgs) Handles btnChangeDoctor.ServerClick
        FillHospitalInfo()
        If hdnDocCode.Value.Trim.Length > 0 Then
            Session("CareDeskDoctor") = hdnDocCode.Value
        End If

        RunScript("$('#btnRefresh').click();", True)
    End Sub

    ''' <summary>
    ''' Loads the hospitals the user may access. With one hospital, it stores HoCode, fills the
    ''' details and shows the address. With several, it fills the dropdown with a "--Select--" entry
    ''' valued "0" at the top. With none, it does nothing.
    ''' </summary>
    Private Sub LoadHospital()

        Dim hospdomain As New HospitalBLL
        Dim dt As DataTable
        Dim Address As String = ""

        Try


            dt = hospdomain.GetMultiHospital(Me.Session("UserCode"), "")

            If dt.Rows.Count > 0 Then

                If dt.Rows.Count = 1 Then

                    ' This stores the HoCode that FillHospitalInfo and the menu loaders read from
                    ' session.
                    Session.Add("HoCode", dt.Rows(0)("MH_CODE"))
                    lblHospital.InnerText = dt.Rows(0)("MH_CODE")
                    Load_Details()
                    ' The address is set after Load_Details, so it replaces any address
                    ' FillHospitalInfo wrote. A null first address line leaves the label empty.
                    If Not IsDBNull(dt.Rows(0)("MHC_ADD1")) Then
                        Address = dt.Rows(0)("MHC_ADD1")
                    End If
                    lblHospitalAddress.InnerText = Address

                ElseIf dt.Rows.Count > 1 Then

                    DdlHospital.DataSource = dt
                    DdlHospital.DataTextField = "MHC_DESC"
                    DdlHospital.DataValueField = "MH_CODE"
                    DdlHospital.DataBind()
                    DdlHospital.Items.Insert(0, New ListItem("--Select--", "0"))
                End If
            End If

        Catch ex As Exception
            Dim iClass As New GenFunction
            iClass.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Applies the "All" doctor default when no doctor is chosen, then fills the header and the
    ''' left menu. Failures are logged and do not reach the caller.
    ''' </summary>
    Private Sub Load_Details()
        Try
            If hdnDocCode.Value.Trim.Length = 0 Then
                Session("CareDeskDoctor") = "All"
                hdnDocCode.Value = Session("CareDeskDoctor")
            End If

            FillHospitalInfo()
            LoadLeftReportMenu()
        Catch ex As Exception
            Dim iClass As New GenFunction
            iClass.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

End Class
