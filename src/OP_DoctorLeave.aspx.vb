' Lets a user record, edit and remove doctor leave for the selected doctor, per consulting
' session, over a date range. "Create session" checks the doctor and the dates, then builds one
' grid row per day and session in BindSchedule. It also lists the leave already booked in that
' range, grouped by date in nested repeaters. Picking a booked date reloads the grid in edit mode
' ("EditMode" = "Y") with that date's sessions ticked. Save turns every grid row into a create,
' update or delete entry, checks for existing appointments, then persists them all in one call.
' ViewState holds the schedule table, the previous-leave table and the mode flag between
' postbacks.
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Globalization
Imports System.Configuration

Partial Public Class OP_DoctorLeave
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared helper used for the session check, date parsing, script registration and logging in
    ''' every handler below.
    ''' </summary>
    Dim _GenFun As New GenFunction

    ''' <summary>
    ''' Runs on every request, before any button or repeater event handler, so the client scripts
    ''' registered here are always emitted.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The session is checked first, so nothing else on the page runs for an expired session.
        _GenFun.CheckSession()
        ' "EditMode" is set to "N" only on the first request; later it changes only through
        ' RptPreviousLeaves_ItemCommand ("Y") and clear() ("N").
        If Page.IsPostBack = False Then
            Me.ViewState("EditMode") = "N"
        End If

        ' The grid's header row is put in the table header on every load, so it keeps rendering
        ' as a header after postbacks, and the client pager is set up again on the re-rendered rows.
        If grdSession.Rows.Count > 0 Then
            grdSession.HeaderRow.TableSection = TableRowSection.TableHeader
            _GenFun.RunScript(Me, "Pagination();", True)
        End If
        ' The date pickers are set up again after every postback, including partial ones, because
        ' the inputs are re-rendered.
        _GenFun.RunScript(Me, "dtpicker();", True)
    End Sub
    ''' <summary>
    ''' Shows or hides the #divMessage banner on the client; an empty sMessage hides it, and any
    ''' other text is shown and, unless bAutoHide is False, fades out after 6000 ms.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sFunction As String
        If (sMessage = "") Then
            sFunction = "$('#divMessage').html('').hide();"
        Else
            sFunction = "$('#divMessage').html('" & sMessage & "');$('#divMessage').show();" 'OK
            If bAutoHide = True Then
                sFunction = sFunction & "$('#divMessage').delay(6000).fadeOut('slow');"
            End If

        End If
        ' The script key joins a timestamp to the next Rnd value, so each call registers its own
        ' block instead of sharing a fixed key.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), Date.Now.ToString("yyyyMMddHHmmss") & Rnd(500), sFunction, True)
    End Sub

    ''' <summary>
    ''' Validates the doctor and both dates in turn; the first failure shows a warning and exits,
    ''' and only a fully valid form reaches BindSchedule in new-leave mode.
    ''' </summary>
    Protected Sub btnCreateSession_Click(sender As Object, e As EventArgs) Handles btnCreateSession.Click
        ' The day-name labels are rebuilt from the hidden day fields on every postback, so the
        ' displayed weekdays survive the round trip.
        txtDay.Text = dayFrom.Value
        txtToDay.Text = dayTo.Value
        If hidDocCode.Value.Trim.Length = 0 Then
            _GenFun.RunScript(Me, "ShowError('Warning','Please select doctor');", True)
            txtDocname.Focus()
            clear()
            Exit Sub
        End If

        ' Catches the case where a doctor code is still held in the hidden field but the name box
        ' was emptied, which the check above lets through.
        If hidDocCode.Value.Trim.Length > 0 And txtDocname.Value.Trim.Length = 0 Then


            _GenFun.RunScript(Me, "ShowError('Warning','Please select doctor');", True)
            txtDocname.Focus()
            clear()
            Exit Sub
        End If
        ' A missing date empties both the session grid and the previous-leave list but keeps the
        ' chosen doctor, unlike the doctor checks, which call clear().
        If txtDateFrom.Value.Trim.Length = 0 Then


            _GenFun.RunScript(Me, "ShowError('Warning','Please select from date');", True)
            txtDateFrom.Focus()
            grdSession.DataSource = Nothing
            grdSession.DataBind()
            RptPreviousLeaves.DataSource = New List(Of DoctorLeaveDto) ' not Nothing: Mono's Repeater then keeps its old item count
            RptPreviousLeaves.DataBind()
            txtDay.Text = "Day From"
            txtToDay.Text = "Day To"
            Exit Sub
        End If
        If txtDateTo.Value.Trim.Length = 0 Then


            _GenFun.RunScript(Me, "ShowError('Warning','Please select to date');", True)
            grdSession.DataSource = Nothing
            grdSession.DataBind()
            RptPreviousLeaves.DataSource = New List(Of DoctorLeaveDto) ' not Nothing: Mono's Repeater then keeps its old item count
            RptPreviousLeaves.DataBind()
            txtDay.Text = "Day From"
            txtToDay.Text = "Day To"
            txtDateTo.Focus()

            Exit Sub
        End If

        ' The banner is hidden before rebinding, so a message from an earlier action does not stay
        ' over the new schedule.
        ShowMessage("", True)
        BindSchedule("")

    End Sub
    ''' <summary>
    ''' Builds the day × session table for the entered range and binds it. An empty Ed means new
    ''' leave: every row gets Status True, and the previous-leave list is rebuilt. A non-empty Ed
    ''' means edit mode: Status is True only where a leave row exists for that date and session. Any
    ''' exception is logged and replaced by a generic warning.
    ''' </summary>
    Private Function BindSchedule(Optional ByVal Ed As String = "") As Boolean

        Dim oOPBLL As New OutPatientBLL
        Dim dtsession As New DataTable
        Dim dtDateSes As New DataTable
        Dim dtDocLeave As New DataTable
        Dim dateFrom As Date
        Dim dateTo As Date
        Dim Days As Long
        Dim i As Integer
        Dim j As Integer
        Dim dosdate As String
        Dim drses As DataRow
        Try



            ' Same day-label refresh as the click handler, because BindSchedule is also reached
            ' from the repeater command.
            If dayTo.Value <> "" Or dayFrom.Value <> "" Then
                txtDay.Text = dayFrom.Value
                txtToDay.Text = dayTo.Value
            Else
                txtDay.Text = "Day From"
                txtToDay.Text = "Day To"
            End If


            'validation
            If Not _GenFun.ConvertToDate(txtDateFrom.Value.Trim(), dateFrom, "dd/MM/yyyy") Then
                _GenFun.RunScript(Me, "ShowError('Warning','Invalid from date ')", True)
                txtDateFrom.Focus()
                Exit Function
            End If

            If Not _GenFun.ConvertToDate(txtDateTo.Value.Trim(), dateTo, "dd/MM/yyyy") Then
                _GenFun.RunScript(Me, "ShowError('Warning','Invalid to date ')", True)
                txtDateTo.Focus()
                Exit Function
            End If
            ' Equal dates are allowed and give a one-day range; only a from date later than the to
            ' date is rejected.
            If dateFrom > dateTo Then

                _GenFun.RunScript(Me, "ShowError('Warning','To date should be greater than from date');" + "$('#txtDateTo').focus();", True)

                Exit Function
            End If
            '-----------------------------------------
            Days = DateDiff(DateInterval.Day, dateFrom, dateTo) + 1






            'get from the DB
            dtsession = oOPBLL.getDocSession("")
            ' Existing leave is read once for the whole range; the loop below filters it per day
            ' and session.
            dtDocLeave = oOPBLL.GetDocLeaveASDT(hidDocCode.Value.Trim(), dateFrom, dateTo, Session("HoCode").ToString().Trim())
            If IsNothing(dtsession) = False Then

                If dtsession.Rows.Count > 0 Then
                    'create table

                    dtDateSes.Columns.Add("DO_DATE")
                    dtDateSes.Columns.Add("CS_CODE")
                    dtDateSes.Columns.Add("CSC_DESC")
                    dtDateSes.Columns.Add("Status")

                    ' Days counts both end dates (DateDiff plus 1). A from date two days before
                    ' the to date gives Days = 3, and with 4 sessions the table gets 12 rows.
                    For j = 0 To Days - 1
                        ' dateFrom is reused as the running day: it is formatted here and moved
                        ' forward at the end of each outer pass, so after the loop it no longer
                        ' holds the start date.
                        dosdate = dateFrom.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                        For i = 0 To dtsession.Rows.Count - 1

                            drses = dtDateSes.NewRow
                            drses("DO_DATE") = dosdate
                            drses("CS_CODE") = dtsession.Rows(i)("CS_CODE").ToString.Trim
                            drses("CSC_DESC") = dtsession.Rows(i)("CSC_DESC").ToString.Trim
                            ' Edit mode starts each row unticked and ticks it only when a matching
                            ' leave row is found.
                            If Ed.Trim.Length > 0 Then
                                drses("Status") = False
                                If IsNothing(dtDocLeave) = False Then
                                    If dtDocLeave.Rows.Count > 0 Then
                                        ' Remarks and the enabled Save button come from the first
                                        ' leave row found; both are reassigned on every pass but
                                        ' give the same values.
                                        txtRemarks.Value = dtDocLeave.Rows(0)("DOC_REMARKS").ToString.Trim
                                        btnSave.Disabled = False
                                        ' The lookup matches leave rows on the current day
                                        ' (dateFrom at this point) and on the session code.
                                        If dtDocLeave.Select("[DO_DATE]='" & dateFrom & "' and [CS_CODE]='" + dtsession.Rows(i)("CS_CODE").ToString.Trim + "'").Count > 0 Then
                                            drses("Status") = True
                                        Else
                                            drses("Status") = False
                                        End If

                                    End If
                                End If
                            Else
                                ' In new-leave mode every session of every day starts selected.
                                drses("Status") = True
                            End If

                            dtDateSes.Rows.Add(drses)
                            ' AcceptChanges after each add leaves every row in the Unchanged state
                            ' before the table goes into ViewState.
                            dtDateSes.AcceptChanges()
                        Next
                        dateFrom = dateFrom.AddDays(1)
                    Next


                    ' The table is kept in ViewState, which BindGvSchedule reads to bind the grid.
                    ViewState("_dtSchedule") = dtDateSes

                    BindGvSchedule()
                    ' In edit mode the previous-leave repeater is not rebound, so it keeps the
                    ' list the user picked the date from.
                    If Ed.Trim.Length = 0 Then
                        BindPrevLeavesApplied()
                    End If

                    txtRemarks.Focus()
                    ' Save is enabled only when at least one session exists; with no sessions the
                    ' grid and button stay as they were.
                    btnSave.Disabled = False
                End If
            End If
            ' Pagination is re-run here because the grid rows were just re-rendered.
            _GenFun.RunScript(Me, "Pagination();", True)
        Catch ex As Exception
            _GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

            _GenFun.RunScript(Me, "ShowError('Warning','Something wrong happens ')", True)
        End Try

    End Function
    ''' <summary>
    ''' Binding Nothing first empties the grid, then it is bound again from the ViewState table; a
    ''' missing or non-DataTable entry leaves the grid empty.
    ''' </summary>
    Private Sub BindGvSchedule()
        Me.grdSession.DataSource = Nothing
        Me.grdSession.DataBind()
        Me.grdSession.DataSource = TryCast(ViewState("_dtSchedule"), DataTable)

        Me.grdSession.DataBind()

    End Sub


    ''' <summary>
    ''' Turns each grid row into a DoctorLeaveDto marked C (new leave), U (leave already exists) or
    ''' D (unticked, to remove). If any checked session has bookings, it blocks or asks for
    ''' confirmation, depending on the CheckAppointment app setting. It then saves the whole list in
    ''' one call. The Finally block always re-enables the date inputs that edit mode disables.
    ''' </summary>
    Protected Sub btnSave_ServerClick(sender As Object, e As EventArgs) Handles btnSave.ServerClick
        ShowMessage("", True)
        Dim oOPBLL As New OutPatientBLL
        Dim objList As New List(Of DoctorLeaveDto)
        Dim dateAppDate As Date
        Dim dtDocLeave As New DataTable
        Dim IsCreate As Boolean
        Dim savesession As Integer = 0
        Dim Criteria As New Cylaza.Mediware.CAS.Core.Criteria
        Dim dtDoc As New DataTable

        Try
            If dayTo.Value <> "" Or dayFrom.Value <> "" Then
                txtDay.Text = dayFrom.Value
                txtToDay.Text = dayTo.Value
            Else
                txtDay.Text = "Day From"
                txtToDay.Text = "Day To"
            End If


            ' validateFunction runs before any date parsing; it also requires remarks and, outside
            ' edit mode, at least one ticked session.
            If Not validateFunction() Then Exit Sub
            'validation
            Dim dateFrom As Date
            Dim dateTo As Date
            If Not _GenFun.ConvertToDate(txtDateFrom.Value.Trim(), dateFrom, "dd/MM/yyyy") Then
                _GenFun.RunScript(Me, "ShowError('Warning','Invalid from date ')", True)
                txtDateFrom.Focus()
                Exit Sub
            End If

            If Not _GenFun.ConvertToDate(txtDateTo.Value.Trim(), dateTo, "dd/MM/yyyy") Then
                _GenFun.RunScript(Me, "ShowError('Warning','Invalid to date ')", True)
                txtDateTo.Focus()
                Exit Sub
            End If
            ' Checking the Existing Leaves

            dtDocLeave = oOPBLL.GetDocLeaveASDT(hidDocCode.Value.Trim(), dateFrom, dateTo, Session("HoCode").ToString().Trim())

            ' Checking the Not in Appoiment -

            Dim settingsBll As New SettingsBLL
            ' Outside a central-hospital setup the doctor lookup is limited to active doctors; the
            ' "AND " connector joins that filter to the doctor code filter added next.
            Dim HospitalSetting As HospitalSettingsDto
            HospitalSetting = settingsBll.GetHospitalSettings()

            If Not (HospitalSetting Is Nothing) Then
                If Not HospitalSetting.CentralHospital Then
                    Criteria.Add("Active", "=", "Y", "AND ")

                End If
            End If
            Criteria.Add("DoCode", "=", hidDocCode.Value, "")
            ' Rows(0) below assumes the doctor lookup returns a row; if it returns none, the
            ' exception lands in the Catch and the generic save warning is shown.
            dtDoc = (New DoctorBLL).RetrieveAsDt(Criteria, Session("HoCode"))
            Dim NotinApp As Boolean = False

            If dtDoc.Rows(0)("DOC_NOTINAPPOIMENT") = "N" Then
                NotinApp = True
            End If


            ' Doctor Consulting session Grid
            Dim objdr As DoctorLeaveDto
            ' Each grid row carries its own date label and session id, so the DTOs are built from
            ' what was rendered, not from the ViewState table.
            For Each gr As GridViewRow In grdSession.Rows

                objdr = New DoctorLeaveDto
                ' One unparseable row date aborts the whole save before anything is persisted.
                If _GenFun.ConvertToDate(CType(gr.FindControl("lblDate"), Label).Text, _
                                                  dateAppDate, "dd/MM/yyyy") = False Then
                    _GenFun.RunScript(Me, "ShowError('Warning','Invalid date format in consulting session ')", True)
                    Return
                End If

                objdr.CS_CODE = CType(gr.FindControl("hidSessionID"), HtmlInputHidden).Value
                objdr.SessionName = CType(gr.FindControl("lblSession"), Label).Text
                objdr.SH_DATE = dateAppDate
                objdr.US_CODE = Session("UserCode").ToString()
                objdr.REMARKS = txtRemarks.Value.Trim
                objdr.DO_CODE = hidDocCode.Value.Trim
                objdr.MH_CODE = Session("HoCode").ToString.Trim
                ' A ticked session becomes C, or U if a leave row already matches doctor, session,
                ' hospital and date.
                If CType(gr.FindControl("chkSalect"), HtmlInputCheckBox).Checked Then
                    objdr.CheckAppointment = "Y"
                    ' Only a C or a D sets savesession. If every row is ticked and already on
                    ' leave, it stays 0 and the "already leave" warning is shown instead of
                    ' saving.
                    If dtDocLeave.Select("[DO_CODE]='" + hidDocCode.Value + "' and [CS_CODE]='" + CType(gr.FindControl("hidSessionID"), HtmlInputHidden).Value.Trim + "' and [DOC_MHCODE]='" + Session("HoCode").ToString.Trim + "' and [DO_DATE]='" & dateAppDate & "'").Count > 0 Then
                        objdr.CREATE_STATUS = "U"c
                    Else
                        objdr.CREATE_STATUS = "C"c
                        savesession = 1

                    End If

                Else
                    ' An unticked row is always sent as D, even if no leave existed for it.
                    objdr.CheckAppointment = "N"
                    objdr.CREATE_STATUS = "D"c
                    savesession = 1
                End If
                objList.Add(objdr)
            Next
            Dim AppointmentSetting As String = "N"
            ' AppSettings returns Nothing when the key is absent; Nothing <> "Y" is True in VB, so
            ' a missing key behaves like "N" and bookings block the save.
            AppointmentSetting = System.Configuration.ConfigurationManager.AppSettings("CheckAppointment")

            If savesession = 1 Then
                ' Checking Appoiment -

                For s As Integer = 0 To objList.Count - 1

                    ' Only sessions marked for leave are checked against bookings; deletions never
                    ' are.
                    If objList(s).CheckAppointment = "Y" Then
                        Dim listApp As DataTable = New AppointmentBLL().GetAppointmentAsDt(objList(s).DO_CODE, objList(s).SH_DATE, objList(s).SH_DATE, Session("HoCode"))

                        If listApp.Rows.Count > 0 Then

                            ' The message counts active, non-cancelled type A bookings; only when
                            ' there are none does it count type D entries, reported as visits.
                            If listApp.Select("[APBK_SESSIONCODE]='" + objList(s).CS_CODE + "'").Count > 0 Then
                                Dim errorMessage As String = ""

                                Dim count As Integer = listApp.Select("[APBK_SESSIONCODE]='" + objList(s).CS_CODE + "' AND [APPTYPE]='A' AND [APBK_APPDATE]='" & objList(s).SH_DATE & "' AND [APBK_APPCANCEL] <> 'Y' ").Count
                                If count > 0 Then
                                    ' This lookup omits the cancel filter, so the date shown can
                                    ' come from a cancelled booking, while the count above
                                    ' excludes them.
                                    Dim drApp As DataRow = listApp.Select("[APBK_SESSIONCODE]='" + objList(s).CS_CODE + "' AND [APPTYPE]='A' AND [APBK_APPDATE]='" & objList(s).SH_DATE & "'").FirstOrDefault
                                    errorMessage = errorMessage & "Dr.<b>" & HttpUtility.HtmlEncode(txtDocname.Value) & "</b>" & " already have " & count & " appointments on " & HttpUtility.HtmlEncode(Convert.ToString(drApp("APBK_CAPPDATE"))) & " in the " & HttpUtility.HtmlEncode(objList(s).SessionName) & "  session "

                                Else
                                    count = listApp.Select("[APBK_SESSIONCODE]='" + objList(s).CS_CODE + "' AND [APPTYPE]='D' AND [APBK_APPDATE]='" & objList(s).SH_DATE & "'").Count
                                    If count > 0 Then
                                        Dim drApp As DataRow = listApp.Select("[APBK_SESSIONCODE]='" + objList(s).CS_CODE + "' AND [APPTYPE]='D' AND [APBK_APPDATE]='" & objList(s).SH_DATE & "'").FirstOrDefault
                                        errorMessage = errorMessage & "Dr.<b>" & HttpUtility.HtmlEncode(txtDocname.Value) & "</b>" & " already have " & count & " visits on " & HttpUtility.HtmlEncode(Convert.ToString(drApp("APBK_CAPPDATE"))) & " in the " & HttpUtility.HtmlEncode(objList(s).SessionName) & "  session "

                                    End If
                                End If


                                ' With the setting off, any booking message stops the save. With
                                ' it on, any booking in the session triggers ShowConfirmMessage,
                                ' even one that produced no message, until hdnShowMessage holds
                                ' "Y" on a later postback.
                                If AppointmentSetting <> "Y" Then
                                    If errorMessage.Trim.Length > 0 Then
                                        btnSave.Disabled = False
                                        _GenFun.RunScript(Me, "ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(errorMessage) & "');", True)
                                        Exit Sub
                                    End If
                                Else
                                    If AppointmentSetting = "Y" And hdnShowMessage.Value <> "Y" Then

                                        _GenFun.RunScript(Me, "ShowConfirmMessage();", True)
                                        Exit Sub

                                    End If
                                End If

                            End If
                        End If

                    End If

                Next


                IsCreate = False
                ' objList has one entry per grid row, so it is empty only when the grid has no
                ' rows.
                If objList.Count > 0 Then
                    IsCreate = oOPBLL.SaveDoctorLeave(objList)
                Else
                    _GenFun.RunScript(Me, "ShowError('Warning','Please select session ')", True)
                    Exit Sub
                End If

                ' A False result is turned into an exception, so it is logged and reported by the
                ' same Catch as other save errors.
                If IsCreate Then

                    _GenFun.RunScript(Me, "ShowError('Info','Data saved successfully ')", True)
                    ' After a successful save the form is fully reset, including the edit-mode
                    ' flag and the confirmation flag.
                    clear()
                Else
                    Throw New Exception("Error on DAL")

                End If
            Else
                _GenFun.RunScript(Me, "ShowError('Warning','Doctor already leave ')", True)
            End If
            ' Rebuilds the thead and tfoot sections of the grid before the client pager runs
            ' again.
            SetPager()
            _GenFun.RunScript(Me, "Pagination();", True)
        Catch ex As Exception
            _GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

            _GenFun.RunScript(Me, "ShowError('Warning','Something wrong happens on save ')", True)

        Finally
            ' Re-enabled on every path, so a failed save in edit mode does not leave the date
            ' inputs locked.
            txtDateFrom.Disabled = False
            txtDateTo.Disabled = False

        End Try
    End Sub


    ''' <summary>
    ''' Loads the leave booked for the doctor in the entered range into two shapes: the full list,
    ''' as a DataTable in ViewState("Datas"), for the nested session repeaters; and one DTO per
    ''' distinct date for the outer repeater. Errors are only logged.
    ''' </summary>
    Private Sub BindPrevLeavesApplied()
        Dim objList As New List(Of DoctorLeaveDto)
        Dim oOPBLL As New OutPatientBLL
        Dim dateFrom As Date
        Dim dateTo As Date

        Try
            If Not _GenFun.ConvertToDate(txtDateFrom.Value.Trim(), dateFrom, "dd/MM/yyyy") Then
                _GenFun.RunScript(Me, "ShowError('Warning','Invalid from date ')", True)

                Exit Sub
            End If

            If Not _GenFun.ConvertToDate(txtDateTo.Value.Trim(), dateTo, "dd/MM/yyyy") Then
                _GenFun.RunScript(Me, "ShowError('Warning','Invalid to date ')", True)

                Exit Sub
            End If

            objList = oOPBLL.GetDocLeave(hidDocCode.Value.Trim(), dateFrom, dateTo, Session("HoCode").ToString().Trim())
            If objList.Count > 0 Then

                ' The table must be in ViewState before DataBind, because
                ' RptPreviousLeaves_ItemDataBound reads it for each item.
                Dim dtPrevLeave As DataTable = ToDataTable(objList)
                ViewState("Datas") = dtPrevLeave


                Dim objDateList As New List(Of DoctorLeaveDto)
                ' Distinct dates drive the outer repeater. Three leave rows over two dates give
                ' two items, and each date's sessions are attached in ItemDataBound.
                Dim leaveDates = (From q In objList Select q.SH_DATE Distinct).ToList()
                Dim objPrevLeave As DoctorLeaveDto
                For Each leaveDate In leaveDates
                    objPrevLeave = New DoctorLeaveDto
                    objPrevLeave.SH_DATE = leaveDate
                    objDateList.Add(objPrevLeave)
                Next
                RptPreviousLeaves.DataSource = objDateList
                RptPreviousLeaves.DataBind()
                SetPager()
                _GenFun.RunScript(Me, "Pagination();", True)
            Else
                RptPreviousLeaves.DataSource = New List(Of DoctorLeaveDto) ' not Nothing: Mono's Repeater then keeps its old item count
                RptPreviousLeaves.DataBind()
            End If
        Catch ex As Exception
            _GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Resets every input, the grid, the previous-leave list and both flags ("EditMode" and
    ''' hdnShowMessage), and disables Save until a schedule is built.
    ''' </summary>
    Private Sub clear()
        txtDateFrom.Value = ""
        txtDateTo.Value = ""
        txtDay.Text = "Day From"
        txtDocname.Value = ""
        txtRemarks.Value = ""
        dayFrom.Value = ""
        dayTo.Value = ""
        txtToDay.Text = "Day To"

        RptPreviousLeaves.DataSource = New List(Of DoctorLeaveDto) ' not Nothing: Mono's Repeater then keeps its old item count
        RptPreviousLeaves.DataBind()
        ' These are re-enabled because edit mode disables the dates and the doctor name.
        txtDateFrom.Disabled = False
        txtDateTo.Disabled = False
        txtDocname.Disabled = False
        btnSave.Disabled = True
        grdSession.DataSource = Nothing
        grdSession.DataBind()
        hdnShowMessage.Value = ""
        Me.ViewState("EditMode") = "N"
    End Sub
    ''' <summary>
    ''' Checks doctor, from date, to date and remarks in that order and reports only the first
    ''' failure. In new-leave mode it also demands at least one ticked session. In edit mode every
    ''' session may be unticked, which sends all of them as D on save.
    ''' </summary>
    Private Function validateFunction() As Boolean

        ' Clearing both doctor fields on failure stops a stale hidden code from passing the next
        ' check.
        If hidDocCode.Value.Trim.Length <= 0 Or txtDocname.Value.Trim.Length <= 0 Then
            txtDocname.Value = ""
            hidDocCode.Value = ""
            txtDocname.Focus()
            _GenFun.RunScript(Me, "ShowError('Warning',' Please select a doctor  ');", True)
            Return False

        ElseIf txtDateFrom.Value.Trim.Length <= 0 Then

            txtDateFrom.Focus()
            _GenFun.RunScript(Me, "ShowError('Warning','Please enter from date ');", True)
            Return False
        ElseIf txtDateTo.Value.Trim.Length <= 0 Then

            txtDateTo.Focus()
            _GenFun.RunScript(Me, "ShowError('Warning','Please enter to date ');", True)
            Return False
        ElseIf txtRemarks.Value.Trim.Length <= 0 Then

            txtRemarks.Focus()
            _GenFun.RunScript(Me, "ShowError('Warning','Please enter remarks ');", True)
            Return False
        Else
            If Me.ViewState("EditMode") = "N" Then
                Dim st As New ArrayList
                ' st only counts unticked rows. Five rows with none ticked gives 5 = 5 and fails;
                ' an empty grid gives 0 = 0 and fails too.
                For i As Integer = 0 To grdSession.Rows.Count - 1
                    If CType(grdSession.Rows(i).FindControl("chkSalect"), HtmlInputCheckBox).Checked = False Then
                        st.Add(1)

                    End If

                Next
                If st.Count = grdSession.Rows.Count Then

                    _GenFun.RunScript(Me, "ShowError('Warning','Please select any consulting session');", True)
                    Return False
                End If

            End If
            Return True
        End If
    End Function

    Protected Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        clear()

    End Sub
    ''' <summary>
    ''' Moves the header and top pager into thead and the bottom pager into tfoot; failures are only
    ''' logged.
    ''' </summary>
    Private Sub SetPager()

        Try


            grdSession.UseAccessibleHeader = True
            If Not IsNothing(grdSession.HeaderRow) Then
                grdSession.HeaderRow.TableSection = TableRowSection.TableHeader
            End If
            If IsNothing(grdSession.TopPagerRow) = False Then
                grdSession.TopPagerRow.TableSection = TableRowSection.TableHeader
            End If
            If IsNothing(grdSession.BottomPagerRow) = False Then
                grdSession.BottomPagerRow.TableSection = TableRowSection.TableFooter
            End If

        Catch ex As Exception
            _GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the header section at bind time, so a freshly bound grid renders a thead even before
    ''' Page_Load or SetPager run again.
    ''' </summary>
    Protected Sub grdSession_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles grdSession.RowDataBound

        If (e.Row.RowType = DataControlRowType.Header) Then
            e.Row.TableSection = TableRowSection.TableHeader
        End If

    End Sub

    ''' <summary>
    ''' The "E" command opens one previous-leave date for editing. It locks the range to that single
    ''' day, locks the doctor, sets "EditMode" to "Y" and rebuilds the grid with the booked sessions
    ''' ticked.
    ''' </summary>
    Protected Sub RptPreviousLeaves_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles RptPreviousLeaves.ItemCommand
        Dim dateAppDate As Date
        Try


            If e.CommandName = "E" Then
                ' After the warning is registered, the throw jumps straight to this method's own
                ' Catch, so only the log entry follows and the form is left unchanged.
                If Not _GenFun.ConvertToDate(e.CommandArgument.ToString().Trim(), dateAppDate, "dd/MM/yyyy") Then
                    _GenFun.RunScript(Me, "ShowError('Warning','Invalid  date from previous leave')", True)

                    Throw New Exception("Invalid Date From Previous Leave Grid")
                End If


                txtDateFrom.Value = _GenFun.GetDateString(dateAppDate, "dd/MM/yyyy")
                txtDateTo.Value = _GenFun.GetDateString(dateAppDate, "dd/MM/yyyy")
                ' Both day labels and the hidden day fields get the weekday name, so the labels
                ' are restored from the hidden fields on the next postback.
                txtDay.Text = dateAppDate.ToString("dddd")
                txtToDay.Text = dateAppDate.ToString("dddd")
                dayFrom.Value = dateAppDate.ToString("dddd")
                dayTo.Value = dateAppDate.ToString("dddd")

                txtDateFrom.Disabled = True
                txtDateTo.Disabled = True
                txtDocname.Disabled = True
                Me.ViewState("EditMode") = "Y"
                ' Any non-empty argument selects edit mode in BindSchedule.
                BindSchedule("ED")

            End If
        Catch ex As Exception
            _GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Binds each date item's inner RptSession repeater to that date's rows from
    ''' ViewState("Datas"), sorted by session description. A date with no matching rows leaves the
    ''' inner repeater unbound.
    ''' </summary>
    Protected Sub RptPreviousLeaves_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles RptPreviousLeaves.ItemDataBound

        Try

            Dim dtL As DataTable

            dtL = CType(ViewState("Datas"), DataTable)

            If (e.Item.ItemType = ListItemType.Item) Or (e.Item.ItemType = ListItemType.AlternatingItem) Then

                ' The date comes from the item's own hidden field, and the filter below compares
                ' it as a string with the SH_DATE column.
                Dim leaveDate As String = CType(e.Item.FindControl("hidLeaveDate"), HtmlInputHidden).Value


                Dim rptSes As Repeater = CType(e.Item.FindControl("RptSession"), Repeater)


                Dim dr() As DataRow = dtL.Select("[SH_DATE]='" + leaveDate + "'", "[CS_DESC]")
                If dr.Count > 0 Then

                    If Not IsNothing(rptSes) Then

                        ' CopyToDataTable is reached only when dr holds rows; an empty array would
                        ' make it throw.
                        rptSes.DataSource = dr.CopyToDataTable
                        rptSes.DataBind()

                    End If
                End If

            End If

        Catch ex As Exception
            _GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Builds a DataTable named after T, with one column per public instance property in
    ''' GetProperties order and one row per item. Each row's values are read by reflection in that
    ''' same order, so values line up with columns. An empty list gives a table with columns and no
    ''' rows.
    ''' </summary>
    Public Shared Function ToDataTable(Of T)(items As List(Of T)) As DataTable
        Dim dataTable As New DataTable(GetType(T).Name)

        'Get all the properties   
        Dim Props As PropertyInfo() = GetType(T).GetProperties(BindingFlags.Public Or BindingFlags.Instance)
        ' Nullable(Of X) properties get a column of type X, because a DataColumn cannot take a
        ' Nullable type.
        For Each prop As PropertyInfo In Props
            'Defining type of data column gives proper data table   
            Dim type As Type = If(prop.PropertyType.IsGenericType AndAlso prop.PropertyType.GetGenericTypeDefinition() = GetType(Nullable(Of )), Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType)
            'Setting column names as Property names  
            dataTable.Columns.Add(prop.Name, type)
        Next
        For Each item As T In items
            Dim values As Object() = New Object(Props.Length - 1) {}
            For i As Integer = 0 To Props.Length - 1
                'inserting property values to datatable rows  
                values(i) = Props(i).GetValue(item, Nothing)
            Next
            ' Rows.Add(Object()) fills the columns by position, which relies on the values array
            ' following the same Props order as the columns.
            dataTable.Rows.Add(values)
        Next
        Return dataTable
    End Function


End Class
