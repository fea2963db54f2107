Imports System.Web
Imports System.Web.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.ScriptManager
Imports System.Web.SessionState


Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Domain.DietApprovalBLL
Imports Cylaza.Mediware.CAS.Domain.DietAllocationBLL
Imports Cylaza.Mediware.CAS.Domain.DietBLL

''' <summary>
''' Code-behind for a page that lists diet bookings for a nursing station and date range, either
''' pending or already approved, and lets staff approve, un-approve or cancel them. On the first
''' request Page_Load sets defaults, fills the station list, binds the repeater through
''' LoadApprovalPendList and reads the user's rights into ViewState. HasDietRights reads that
''' ViewState value on every later postback, and the value decides whether Save is enabled and
''' whether the approved-mode checkboxes are usable. Saving collects serial numbers from the
''' repeater rows and passes them to the BLL. Cancelling takes two round trips: ItemCommand stores
''' the serial and asks the client to confirm, then btnForDietCancel performs the cancel. The shared
''' web method LoadPendList returns the detail table for one booking as an HTML string.
''' </summary>
Public Class Dietary_DietApproval
    Inherits System.Web.UI.Page
    Implements IRequiresSessionState

    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents updateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents hdnFrstDbsno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnRindex As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents rdnPending As Global.System.Web.UI.HtmlControls.HtmlInputRadioButton
    Protected WithEvents rdnApproved As Global.System.Web.UI.HtmlControls.HtmlInputRadioButton
    Protected WithEvents cmbNS As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtFromdate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtTodate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents btnShow As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents RptrDietApp As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents divDietDtl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btClose As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnLoadDdtl As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnForDietCancel As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents hdnCancelActionFor As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdncanceldiet As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnDietRights As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Helper instance used for date parsing and formatting, log entries and one script
    ''' registration in ItemCommand.
    ''' </summary>
    Private _genFun As New GenFunction()


    ''' <summary>
    ''' Set by LoadApprovalPendList to decide whether the first-row highlight script is emitted; a
    ''' new page instance is built per request, so it starts False each time.
    ''' </summary>
    Dim DataExist As Boolean = False

    Private _storeBLL As New PharmacyStoreBLL()
    ''' <summary>
    ''' Public so markup can read them. Page_Load fills them on every request from the first
    ''' hospital settings row, and they stay 0 when no row is returned. ADecimal and QtyDecimal both
    ''' come from HON_DECIMAL.
    ''' </summary>
    Public InveDecimal As Integer
    Public ADecimal As Integer
    Public QtyDecimal As Integer

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' First request only. Defaults are pending mode and a three-day window ending today.
        ' LoadNurStation must run before the list load because the list filters on
        ' cmbNS.SelectedValue, which is the empty "All Stations" entry at this point. Rights are
        ' read after the first bind, and that is enough because the bind happens in pending mode,
        ' where ItemDataBound does not consult them.
        If Not IsPostBack Then
            rdnPending.Checked = True
            txtFromdate.Value = _genFun.GetDateString(Date.Today.AddDays(-2), "dd/MM/yyyy")
            txtTodate.Value = _genFun.GetDateString(Date.Today, "dd/MM/yyyy")
            LoadNurStation()
            LoadApprovalPendList()
            LoadSpecificRights()
        End If
        ' Runs on postbacks too, so the decimal fields are available to every render; column
        ' values are converted implicitly to Integer.
        Dim dt As DataTable = _storeBLL.GetInventorySettingsForHospital()
        If dt.Rows.Count > 0 Then
            InveDecimal = dt.Rows(0)("HON_INVENTORYDECIMAL")
            ADecimal = dt.Rows(0)("HON_DECIMAL")
            QtyDecimal = dt.Rows(0)("HON_DECIMAL")
        End If

        '' #### Approval Rights controls
        If rdnApproved.Checked = True And Not HasDietRights() Then
            ' Save is disabled only when approved rows are shown and the user lacks the
            ' ENABLEAPPROVED right; pending mode always allows saving.
            btSave.Enabled = False
        Else
            btSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Validates the date boxes, queries bookings for the selected station and mode, binds the
    ''' repeater, and registers client scripts that load the first row's details and highlight it.
    ''' </summary>
    Public Sub LoadApprovalPendList()
        Dim BLL As New DietApprovalBLL()
        Dim dt As New DataTable

        Dim FDate As Date
        Dim TDate As Date

        Try
            ' Each failed check shows a warning, re-initialises the date picker and exits without
            ' rebinding. Only an unparsable date is reset to its default; an empty box is left
            ' empty.
            If txtFromdate.Value <> "" Then
                If _genFun.ConvertToDate(txtFromdate.Value.Trim, FDate, "dd/MM/yyyy") = False Then
                    RunScript("ShowError('Warning','Invalid From Date');", False)
                    txtFromdate.Value = _genFun.GetDateString(Date.Today.AddDays(-2), "dd/MM/yyyy")
                    RunScript("SetDatePicker();", True)
                    Exit Sub
                End If
            Else
                RunScript("ShowError('Warning','Enter Fromdate');", False)
                RunScript("SetDatePicker();", True)
                Exit Sub
            End If

            If txtTodate.Value <> "" Then
                If _genFun.ConvertToDate(txtTodate.Value.Trim, TDate, "dd/MM/yyyy") = False Then
                    RunScript("ShowError('Warning','Invalid To Date');", False)
                    txtTodate.Value = _genFun.GetDateString(Date.Today, "dd/MM/yyyy")
                    RunScript("SetDatePicker();", True)
                    Exit Sub
                End If
            Else
                RunScript("ShowError('Warning','Enter Todate');", False)
                RunScript("SetDatePicker();", True)
                Exit Sub
            End If

            ' Equal dates pass, so a single-day range is allowed; only a from date later than the
            ' to date is rejected.
            If FDate > TDate Then
                RunScript("ShowError('Warning','To date should be greater than from date ');", False)
                RunScript("SetDatePicker();", True)
                Exit Sub
            End If

            ' Status is "" for pending and "A" for approved. The station value "" comes from the
            ' "All Stations" entry.
            Dim DietAppStatus As String = ""

            If rdnApproved.Checked = True Then
                DietAppStatus = "A"
            End If

            dt = BLL.LoadDietApprovalList(cmbNS.SelectedValue, FDate, TDate, "", DietAppStatus)
            If dt.Rows.Count > 0 Then
                ' The first row's db_slno is kept for the client so it can preselect that booking;
                ' it is set to "" when nothing matched.
                hdnFrstDbsno.Value = dt.Rows(0).Item("db_slno")
                DataExist = True
            Else
                hdnFrstDbsno.Value = ""
                DataExist = False
            End If

            ' Reset to 1 on every rebind, in line with the first row being highlighted below.
            hdnRindex.Value = 1
            RptrDietApp.DataSource = dt
            RptrDietApp.DataBind()
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    ' Only the patient number and name go through JavaScriptStringEncode before
                    ' being placed inside the single-quoted script literals; the amount columns
                    ' are inserted as they come from the table.
                    RunScript("LoadPendList('" & hdnFrstDbsno.Value & "','" & dt.Rows(0).Item("ADVANCE") & "','" & dt.Rows(0).Item("SETTLED") & "','" & dt.Rows(0).Item("REFUND") & "','" & dt.Rows(0).Item("BALANCE") & "','" & HttpUtility.JavaScriptStringEncode(dt.Rows(0).Item("pt_no")) & "','" & HttpUtility.JavaScriptStringEncode(dt.Rows(0).Item("ptc_ptname")) & "');", True)
                End If
            End If
            RunScript("scrolltbl();", True)
            If DataExist = True Then
                RunScript("$('#tblApproval tr.RwData:first').addClass('selectedCell');", True)
            End If
            RunScript("SetDatePicker();", True)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Page method taking keys Dbsno, DietGroup and Dietstaus. A missing key throws
    ''' KeyNotFoundException, which is caught, and "" is returned. If Dbsno is "", dt stays an empty
    ''' table and the result is a header plus a "No data" row. It is Shared, so it has no page
    ''' instance and logs through its own GenFunction.
    ''' </summary>
    <WebMethod()>
    Public Shared Function LoadPendList(ByVal paramData As Dictionary(Of String, String)) As String
        Dim BLL As New DietApprovalBLL()
        Dim dt As New DataTable
        Dim htmlData As String
        Dim slno As Integer = 0
        Try
            If paramData.Item("Dbsno") <> "" Then
                ' DietGroup "Y" selects LoadDietDetl and adds a Diet group column, giving 9 header
                ' cells instead of 8 (Sl#, Supply Time, Diet Type, Items, two icon cells,
                ' Quantity, hidden).
                If paramData.Item("DietGroup") = "Y" Then ''Diet Group 
                    dt = BLL.LoadDietDetl(paramData.Item("Dbsno"), paramData.Item("Dietstaus"))
                Else
                    dt = BLL.LoadDietDetails(paramData.Item("Dbsno"), paramData.Item("Dietstaus"))

                End If
            End If


            htmlData = "<table id='tblDietDtl' class='CommonTable dataTable' style='width:100%;padding:0px;margin-top:0px' border='0' cellspacing='0' >"

            htmlData = htmlData + "<thead><tr><th style='width: 10%;'>Sl#</th>"
            If paramData.Item("DietGroup") = "Y" Then
                htmlData = htmlData + "<th style='width: 20%;'>Diet group</th>" ''Diet Group 
            End If
            htmlData = htmlData + "<th style='width: 20%;'>Supply Time</th><th style='width: 25%;'>Diet Type</th><th style='width: 25%;'>Items</th><th style='width: 5%;'></th><th style='width: 5%;'></th>"
            htmlData = htmlData + "<th style='width: 10%;text-align:center'>Quantity</th>"
            htmlData = htmlData + "<th style='display:none;'>HiidenFields</th></tr></thead>"
            If dt.Rows.Count > 0 Then
                htmlData = htmlData + "<tbody>"
                ' obj is late-bound, so columns are read by name at run time and a missing column
                ' throws into the Catch.
                For Each obj In dt.Rows
                    slno = slno + 1
                    htmlData = htmlData + "<tr  class='RwData'>"
                    htmlData = htmlData + "<td id='thsl' class='tblRwIndx'>" & slno & "</td>"
                    If paramData.Item("DietGroup") = "Y" Then
                        ' A DBNull group description renders as an empty cell; the other text
                        ' columns are HTML-encoded as they stand.
                        htmlData = htmlData + "<td>" & HttpUtility.HtmlEncode(IIf(IsDBNull(obj("DGC_DESC")), "", obj("DGC_DESC"))) & "</td>" ''Diet Group 
                    End If
                    htmlData = htmlData + "<td>" & HttpUtility.HtmlEncode(obj("CSC_DESC")) & "</td>"
                    htmlData = htmlData + "<td>" & HttpUtility.HtmlEncode(obj("DTC_DESC")) & "</td>"
                    htmlData = htmlData + "<td>" & HttpUtility.HtmlEncode(obj("FIC_DESC")) & "</td>"
                    ' Extra_Item "Y" adds the down-triangle marker and DBC_STOP "Y" adds the stop
                    ' image; DBNull counts as "N" for both.
                    If IIf(IsDBNull(obj("Extra_Item")), "N", obj("Extra_Item")) = "Y" Then
                        htmlData = htmlData + "<td><div id='triangle-down'></div></td>"
                    Else
                        htmlData = htmlData + "<td><div></div></td>"
                    End If
                    If IIf(IsDBNull(obj("DBC_STOP")), "N", obj("DBC_STOP")) = "Y" Then
                        htmlData = htmlData + "<td><div> <img id='img3' src='../img/stopprocess.png' alt='Stop'></div></td>"
                    Else
                        htmlData = htmlData + "<td><div></div></td>"
                    End If

                    htmlData = htmlData + "<td style='text-align:center'>" & obj("dcn_qty") & "</td>"
                    ' The row's dt_code is carried in the hidden last cell, matching the hidden
                    ' header column.
                    htmlData = htmlData + "<td style='display:none;'>" & obj("dt_code") & "</td>"
                    htmlData = htmlData + "</tr>"
                Next
                htmlData = htmlData + "</tbody>"
            Else
                ' With no rows there is no tbody; the message cell spans 8 columns.
                htmlData = htmlData + "<tr><td colspan=8>No data available in table</td></tr>"
            End If
            htmlData = htmlData + "</table>"
            ' Assigning to the function name sets the return value.
            LoadPendList = htmlData

        Catch ex As Exception
            Dim gen As New GenFunction
            gen.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Binds the station drop-down, then inserts "All Stations" with value "" at index 0. The
    ''' insert comes after DataBind so the bind does not remove it, and the entry becomes the
    ''' default selection.
    ''' </summary>
    Public Sub LoadNurStation()
        Dim BLL As New DietApprovalBLL()
        Dim dt As New DataTable

        Try
            dt = BLL.LoadNurStation("")

            cmbNS.DataSource = dt
            cmbNS.DataTextField = "NSC_DESC"
            cmbNS.DataValueField = "NS_Code"
            cmbNS.DataBind()
            cmbNS.Items.Insert(0, New ListItem("All Stations", ""))
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' With addScriptTag the script is wrapped in a jQuery document-ready handler. The key combines
    ''' a second-resolution timestamp with Rnd, so several registrations in one request get distinct
    ''' keys; a repeated key would make ScriptManager drop the later block. Going through
    ''' ScriptManager lets the scripts run on UpdatePanel partial postbacks as well.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then Script = "$(document).ready(function() {   " + Script + "});"
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), (DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500)), Script, True)
    End Sub

    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Call SaveDietApproval()

    End Sub
    ''' <summary>
    ''' The mode comes from the posted radio state. In pending mode checked rows are sent with
    ''' status "Y". In approved mode, only with rights, unchecked rows are sent with status "". For
    ''' example, unticking one of three approved rows sends that one serial. Without rights in
    ''' approved mode the list stays empty and the user is asked to select an item.
    ''' </summary>
    Private Sub SaveDietApproval()

        Dim BLL As New DietApprovalBLL()

        Dim DietApprovedlist As New List(Of String)
        Dim DietAppStatus As String = ""
        Dim ChkApprove As HtmlInputCheckBox
        Dim hdnFldDbslno As HtmlInputHidden
        Try
            With RptrDietApp
                If rdnPending.Checked = True Then
                    DietAppStatus = "Y"
                    For i = 0 To RptrDietApp.Items.Count - 1
                        ' The IDs chkApprove and hdndbslno must match the repeater item template,
                        ' or FindControl returns Nothing and the loop throws into the Catch.
                        ChkApprove = .Items(i).FindControl("chkApprove")

                        If ChkApprove.Checked = True Then
                            hdnFldDbslno = .Items(i).FindControl("hdndbslno")
                            DietApprovedlist.Add(hdnFldDbslno.Value.Trim)
                        End If
                    Next
                ElseIf rdnApproved.Checked = True AndAlso HasDietRights() Then
                    For i = 0 To RptrDietApp.Items.Count - 1
                        ChkApprove = .Items(i).FindControl("chkApprove")

                        If ChkApprove.Checked = False Then
                            hdnFldDbslno = .Items(i).FindControl("hdndbslno")
                            DietApprovedlist.Add(hdnFldDbslno.Value.Trim)
                        End If
                    Next
                End If
            End With

            ' An empty list skips the BLL call; only a successful save rebinds the list.
            If DietApprovedlist.Count > 0 Then
                If BLL.SaveDietApproval(DietApprovedlist, DietAppStatus) = True Then
                    RunScript("ShowSuccess('Data updated successfully');", False)
                    LoadApprovalPendList()
                Else
                    RunScript("ShowError('Error','Failed to save');", False)
                End If
            Else
                RunScript("ShowError('Warning','Select any item');", False)
            End If
            RunScript("scrolltbl();", True)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to save');", False)
        End Try
    End Sub

    Protected Sub btnShow_ServerClick(sender As Object, e As EventArgs) Handles btnShow.ServerClick
        LoadApprovalPendList()
    End Sub

    ''' <summary>
    ''' CancelDiet stores the serial and asks the client CancelRequest script to confirm; the cancel
    ''' itself happens later in btnForDietCancel_ServerClick, which reads hdncanceldiet. The command
    ''' name is recorded for every command, not only CancelDiet.
    ''' </summary>
    Protected Sub RptrDietApp_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles RptrDietApp.ItemCommand
        Dim commandName As String = e.CommandName
        Select Case commandName
            Case "CancelDiet"
                Dim dbslno As String = e.CommandArgument
                hdncanceldiet.Value = dbslno
                _genFun.RunScript(Me, "CancelRequest('" & dbslno & "');", True)
        End Select
        hdnCancelActionFor.Value = e.CommandName
    End Sub

    ''' <summary>
    ''' Second step of cancelling: uses the serial saved by ItemCommand. The reload after the Try
    ''' runs in every case, including after an exception, so a successful cancel rebinds twice.
    ''' </summary>
    Protected Sub btnForDietCancel_ServerClick(sender As Object, e As EventArgs) Handles btnForDietCancel.ServerClick
        Try
            Dim BLL As New DietApprovalBLL
            If BLL.CancelDiet(hdncanceldiet.Value.Trim, "", "") = True Then
                RunScript("ShowError('Info','Diet Cancelled successfully');", False)
                LoadApprovalPendList()
            Else
                RunScript("ShowError('Error','Failed to Cancel');", False)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to Cancel');", False)
        End Try
        LoadApprovalPendList()
    End Sub

    ''' <summary>
    ''' In approved mode the header hides the thItem column and ticks mark-all, and the item rows
    ''' hide tdItems. Checkboxes there are enabled only with rights. In every mode a row whose bound
    ''' hdnApproval is "Y" starts ticked.
    ''' </summary>
    Protected Sub RptrDietApp_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles RptrDietApp.ItemDataBound
        If (e.Item.ItemType = ListItemType.Header) Then
            If rdnApproved.Checked = True Then ''' Hide Items selection 
                Dim thItem As HtmlTableCell = CType(e.Item.FindControl("thItem"), HtmlTableCell)
                thItem.Visible = False
                Dim chkbox As HtmlInputCheckBox = CType(e.Item.FindControl("ChkMarkall"), HtmlInputCheckBox)
                chkbox.Checked = True
                If HasDietRights() Then
                    chkbox.Disabled = False
                Else
                    chkbox.Disabled = True
                End If
            End If
        End If
        If (e.Item.ItemType = ListItemType.Item) Or (e.Item.ItemType = ListItemType.AlternatingItem) Then
            Dim hdnApproval As HtmlInputHidden = CType(e.Item.FindControl("hdnApproval"), HtmlInputHidden)
            If hdnApproval.Value = "Y" Then
                Dim chkApprove As HtmlInputCheckBox = CType(e.Item.FindControl("chkApprove"), HtmlInputCheckBox)
                chkApprove.Checked = True
            End If
            If rdnApproved.Checked = True Then
                Dim oTD As HtmlTableCell = CType(e.Item.FindControl("tdItems"), HtmlTableCell)
                oTD.Visible = False

                Dim chkbox As HtmlInputCheckBox = CType(e.Item.FindControl("chkApprove"), HtmlInputCheckBox)
                If HasDietRights() Then
                    chkbox.Disabled = False
                Else
                    chkbox.Disabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Queries the session user's menu entries for "DT"/"S" and sets the hidden field and ViewState
    ''' to "Y" if any entry's CMENU_UNIQUEID is ENABLEAPPROVED. Nothing is ever set to "N"; without
    ''' a match both stay unset. Runs on the first request only, and ViewState carries the result
    ''' across postbacks.
    ''' </summary>
    Private Function LoadSpecificRights() As Boolean
        Dim oMenu As New MenuBLL
        Dim dt As New DataTable
        Try
            dt = oMenu.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "DT", "S", "")
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Select
                    If IIf(IsDBNull(dr("CMENU_UNIQUEID")), "", dr("CMENU_UNIQUEID")) = "ENABLEAPPROVED" Then
                        hdnDietRights.Value = "Y"
                        ViewState("DietRights") = "Y"
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' TryCast yields Nothing when the key is unset or not a String, so only an exact "Y" counts.
    ''' Server checks read ViewState rather than hdnDietRights.
    ''' </summary>
    Private Function HasDietRights() As Boolean
        Return String.Equals(TryCast(ViewState("DietRights"), String), "Y")
    End Function
End Class
