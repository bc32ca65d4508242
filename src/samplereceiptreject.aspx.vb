Imports System.Data
Imports System.Web.Services
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Web
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports System.Reflection
Imports System.Linq

Partial Class LabResult_SampleReceiptReject
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Helper used by the instance handlers for the session check, logging and registering client
    ''' scripts. The Shared page methods below cannot reach instance fields, so each of them creates
    ''' its own GenFunction.
    ''' </summary>
    Dim _genFun As New GenFunction
    ''' <summary>
    ''' Filled on every request from GetSampleAcceptAutorization for the session's HoCode. Being
    ''' Public, it can be read from the page markup. The page methods repeat the same lookup
    ''' themselves and compare the result with "Y".
    ''' </summary>
    Public AuthReq As String
    Dim ids As String = ""
    ''' <summary>
    ''' AcceptanceRequired and WorkListRequired copy lab parameter flags on every request, because
    ''' each request gets a new page instance with fresh fields. WorkListRequired is read again in
    ''' FillRepeater and compared with "Y" to decide which rows may be ticked.
    ''' </summary>
    Public AcceptanceRequired As String
    Public WorkListRequired As String
    ''' <summary>
    ''' Shared by Page_Load, FillCancelReason and RptSample_ItemDataBound. FillProcedures declares a
    ''' local of the same name that hides this field.
    ''' </summary>
    Dim _LabBLL As New LabResultBLL
    ''' <summary>
    ''' Set in Page_Load before any click handler runs, so btnDummyClick always sees the current
    ''' BacodeQtyFromProgroup value. "N" builds a per-sample quantity table; anything else calls the
    ''' group print script.
    ''' </summary>
    Public BarCodePopup As String

    ''' <summary>
    ''' Runs on every request. The session check comes first because every later step reads Session
    ''' values; then the lab parameters are reloaded into the public fields. Only a non-postback
    ''' request builds the lists, rights, default dates and grid. Postbacks only re-register client
    ''' scripts, and the DOS print button is configured in both cases.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genFun.CheckSession()
        Dim _BLLSampleCollection As New SampleCollectionBLL

        AuthReq = _BLLSampleCollection.GetSampleAcceptAutorization(Session("HoCode").ToString())

        Dim objGen As LABParameterSettingDTO = (New LabResultBLL).GetLabParameter(Session("HoCode"), Session("LbCode"))
        With objGen

            AcceptanceRequired = .SCRequired
            WorkListRequired = .WorkListRequired
            BarCodePopup = .BacodeQtyFromProgroup
        End With
        If Not IsPostBack Then
            txtsearchval.Focus()
            ' Order matters here. FillClinic must run before FillRepeater because the grid filter
            ' reads ddlClinic.SelectedIndex. LoadRights must also come first because FillRepeater
            ' casts ViewState("Rights") to a DataTable; without the rights, that cast yields
            ' Nothing and the grid load fails into its own catch with "Error on load data".
            FillClinic()
            LoadRights()
            FillcmbWiseSelection()

            ' Both dates default to today in dd/MM/yyyy, the same pattern FillRepeater passes to
            ' ConvertToDate, so the first load passes today as both the from and the to date.
            txtDateFrom.Value = New GenFunction().GetDateString(DateTime.Now.Date, "dd/MM/yyyy")
            txtToDate.Value = New GenFunction().GetDateString(DateTime.Now.Date, "dd/MM/yyyy")
            ' When the hidden field holds no group codes yet, FillProcedures builds the group
            ' picker. With its default "N" argument, it writes the chosen codes into
            ' Session("PgCode") and hdnNSCode before the grid is filled with them.
            If Len(hdnNSCode.Value) = 0 Then
                FillProcedures()
            End If
            ' Empty search text and patient type "A" add no search or IP/OP condition. With
            ' exactly these two values, FillRepeater also rebinds the grid directly from the
            ' filtered rows.
            FillRepeater("", "A", hdnNSCode.Value)
            Dim param As LABParameterSettingDTO = New LABParameterSettingDTO

            param = _LabBLL.GetLabParameter(Session("HoCode"), Session("LbCode"))
            ' ShowCancelReason is kept in a hidden field so it survives postbacks. btnReject and
            ' RptSample_ItemDataBound compare it with "Y" to choose between the reason list and
            ' free text.
            hdnCancelRemarksParam.Value = param.ShowCancelReason
            BarCodePopup = param.BacodeQtyFromProgroup
            Try
                ' Each action area is shown only when the rights table holds a row with the
                ' matching CMENU_UNIQUEID. Any exception here, such as a missing rights table,
                ' leaves the remaining controls with their markup visibility and shows a warning
                ' instead.
                If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='SHOW_ACCEPTED_SAMPLES'").Count > 0 Then
                    divAcceptedSamples.Visible = True
                Else
                    divAcceptedSamples.Visible = False
                End If

                If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_GEN_WORKNO_SAMRECRE'").Count > 0 Then
                    btGenerate.Visible = True
                Else
                    btGenerate.Visible = False
                End If

                If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_SAMP_ACCEPT_SAMRECR'").Count > 0 Then
                    btSave.Visible = True
                Else
                    btSave.Visible = False
                End If

                If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_SAMP_REJECT_SAMRECR'").Count > 0 Then
                    btnReject.Visible = True
                Else
                    btnReject.Visible = False
                End If

            Catch ex As Exception
                _genFun.AddToLogFile("Method : " + Reflection.MethodBase.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
                _genFun.RunScript(Me, "ShowError('Warning','Unable to confirm rights');", False)
            End Try
        Else
            _genFun.RunScript(Me, "SetLabel('" + ids + "');", False)
            _genFun.RunScript(Me, "SetPagination();dateLoad();", False)
        End If

        ' Runs after both branches, so the DOS print button and hdndosdetail are refreshed on
        ' postbacks as well as on the first load.
        dosprintvisible()
    End Sub

    ''' <summary>
    ''' Reads two appSettings and compares them with 0 through implicit conversion. DosPrintInSample
    ''' = 0 hides the DOS print button; any other number shows it and sets hdndosdetail to "N" when
    ''' DosPrintInSampleDetail is 0, or "Y" otherwise. btnDosClick branches on that hidden value,
    ''' and a non-numeric setting makes the conversion throw.
    ''' </summary>
    Public Sub dosprintvisible()
        Dim Dosprint = 0
        Dim DosprintDetl = 0
        Dosprint = ConfigurationManager.AppSettings("DosPrintInSample")
        DosprintDetl = ConfigurationManager.AppSettings("DosPrintInSampleDetail")
        If Dosprint = 0 Then
            btnDosprint.Visible = False
        Else
            btnDosprint.Visible = True
            If DosprintDetl = 0 Then
                hdndosdetail.Value = "N"
            Else
                hdndosdetail.Value = "Y"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds reject reasons with RS_CODE as value and RSC_DESC as text. In both branches a
    ''' "--Select--" item with value "0" ends up at index 0, so the placeholder is always the first
    ''' choice. DeleteEntry blanks any remark equal to that same placeholder text.
    ''' </summary>
    Private Sub FillCancelReason()
        Dim dt As New DataTable
        dt = _LabBLL.GetLabCancelReasonMaster()

        If Not IsNothing(dt) And dt.Rows.Count > 0 Then
            ddlRejectReason.DataSource = dt
            ddlRejectReason.DataValueField = "RS_CODE"
            ddlRejectReason.DataTextField = "RSC_DESC"
            ddlRejectReason.DataBind()
            ddlRejectReason.Items.Insert(0, (New ListItem("--Select--", "0")))
        Else
            ddlRejectReason.Items.Insert(0, (New ListItem("--Select--", "0")))
        End If
    End Sub
    ''' <summary>
    ''' Builds the procedure-group picker as raw HTML in divNurseStationSel, one checkbox per group
    ''' sorted by PGC_DESC. A group is pre-checked when its code appears in hdnNSCode; when
    ''' hdnNSCode is empty, every group is checked. With CalFrm "N" (the default), the checked codes
    ''' are saved as a quoted list such as 'A1','B2' into Session("PgCode") and hdnNSCode.
    ''' </summary>
    Public Sub FillProcedures(Optional CalFrm As Char = "N")
        Dim DestDt As DataTable
        DestDt = New DataTable
        Dim sb As String = ""
        Dim ActiveDiv As String = ""
        Dim ChkVal As String = ""
        Dim Cnt As Integer = 0
        Dim PgCode As String = ""
        Dim _LabBLL As New LabResultBLL

        DestDt.Clear()

        DestDt = _LabBLL.GetProcedureGroups(Request("Module"), CType(Session("UserCode"), String))
        ' The session copy may hold doubled quotes; collapsing '' to ' makes it comparable with
        ' the codes matched below.
        If Not IsNothing(Session("PgCode")) Then
            hdnNSCode.Value = Session("PgCode").ToString.Replace("''", "'")
        End If
        If DestDt.Rows.Count > 0 Then
            Dim dr As DataRow

            sb = "<ul style=""overflow-x: hidden;""><span style=""line-height: 15px;"" class='DocSelTitle'><input type='checkbox' id='ChkAll' runat='server' style='float: left;margin-right: 15px;'/>" + "Change Procedure Groups" + "</span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 14px;height: 14px;margin-right: 6px;margin-top:1px;'>"
            sb = sb + "</ul>"

            sb = sb + "<ul style=""margin-top: -20px;padding:0px;overflow-x: hidden;"">"

            ' Quotes are stripped and both sides are wrapped in commas before matching, so only
            ' whole codes match. With hdnNSCode "'12','3'" the list becomes ",12,3,", which
            ' contains ",3," for code 3 but not ",1," for code 1.
            For Each dr In DestDt.Select("", "PGC_DESC")
                If hdnNSCode.Value <> "" Then
                    If ("," & hdnNSCode.Value.Replace("'", "") & ",").Contains("," & dr("PG_CODE").ToString() & ",") Then
                        ActiveDiv = " class='Active' "
                        ChkVal = " checked='checked' "
                        ' Each checked code is appended quoted with a trailing comma; the last
                        ' comma is trimmed at the end of the method.
                        PgCode = PgCode + "'" & dr("PG_CODE") & "',"
                    Else
                        ActiveDiv = ""
                        ChkVal = ""
                    End If
                Else
                    ActiveDiv = " class='Active' "
                    ChkVal = " checked='checked' "
                    PgCode = PgCode + "'" & dr("PG_CODE") & "',"
                End If

                Cnt = Cnt + 1
                ' The group code travels in the data-Nscode attribute. Checkbox ids run
                ' chkProcedure1, chkProcedure2 and so on in PGC_DESC order, and the description is
                ' trimmed and shown in proper case.
                sb = sb + "<li data-Nscode=" & dr("PG_CODE") & "><a href='#' " & ActiveDiv & "><input type='checkbox' " & ChkVal & " id=chkProcedure" & Cnt.ToString & " style='float: left;margin-right: 1px;top: 3px;'/>" & Trim(StrConv(Trim(dr("PGC_DESC")), VbStrConv.ProperCase)) & "</a></li>"
            Next
            sb = sb + "</ul>"

            sb = sb + "<input type='button' class='NewButton' id='btnNurseOk' value='Ok' runat='server' style='width: 25%;margin-left: 90px;margin-top: 5px;margin-bottom: 5px;'/>"

            sb = sb + "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 25%;margin-left: 4px' />"

            divNurseStationSel.InnerHtml = sb
        Else
            divNurseStationSel.InnerHtml = ""
            _genFun.RunScript(Me, "$('#divNurseStationSel').hide();", True)
        End If

        ' Any other CalFrm value rebuilds only the HTML and leaves Session("PgCode") and hdnNSCode
        ' untouched.
        If CalFrm = "N" Then
            PgCode = PgCode.TrimEnd(",")
            Session("PgCode") = PgCode.Trim.TrimEnd(",")
            hdnNSCode.Value = Session("PgCode")
        End If
    End Sub

    ''' <summary>
    ''' Fills RptSampleData in stages: validates the date range, sets button visibility from the
    ''' accepted-samples checkbox and the rights, and loads receipt rows for the session lab sorted
    ''' by SMC_DATE. It then builds one DataTable.Select filter from search mode, patient type,
    ''' group codes and clinic, and binds the matches. Finally it fills each row's work-group list
    ''' and decides whether its checkbox can be ticked. Any exception is logged and reported as
    ''' "Error on load data".
    ''' </summary>
    Private Sub FillRepeater(Optional ByVal SearchValue As String = "", Optional ByVal PatType As String = "", Optional ByVal PgCode As String = "")
        Try
            Dim BlnAcceptedSample As Boolean
            BlnAcceptedSample = False

            Dim FromDate As DateTime = DateTime.MinValue
            Dim ToDate As DateTime = DateTime.MinValue

            ' Dates are parsed only when both boxes hold text; otherwise both stay
            ' DateTime.MinValue and are passed on as such. An unparsable date returns early and
            ' leaves the grid as it was.
            If txtDateFrom.Value.Trim.Length > 0 And txtToDate.Value.Trim.Length > 0 Then
                If Not _genFun.ConvertToDate(txtDateFrom.Value.Trim, FromDate, "dd/MM/yyyy") Then
                    _genFun.RunScript(Me, "ShowError('Warning','Please enter a valid from date');", True)
                    txtDateFrom.Focus()
                    Return
                End If
                If Not _genFun.ConvertToDate(txtToDate.Value.Trim, ToDate, "dd/MM/yyyy") Then
                    _genFun.RunScript(Me, "ShowError('Warning','Please enter a valid to date');", True)
                    txtToDate.Focus()
                    Return
                End If
            End If

            ' In the accepted-samples view every action button and the notes area are hidden.
            ' Otherwise visibility is recomputed from the rights table with the same checks as
            ' Page_Load, since this method also runs on postbacks.
            If chkAcceptedSamples.Checked = True Then
                BlnAcceptedSample = True
                btnbarCode.Visible = False
                btGenerate.Visible = False
                btSave.Visible = False
                btnReject.Visible = False
                divNotes.Visible = False
            Else
                divNotes.Visible = True
                BlnAcceptedSample = False
                If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_GEN_WORKNO_SAMRECRE'").Count > 0 Then
                    btGenerate.Visible = True
                Else
                    btGenerate.Visible = False
                End If

                If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_SAMP_ACCEPT_SAMRECR'").Count > 0 Then
                    btSave.Visible = True
                Else
                    btSave.Visible = False
                End If
                If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_SAMP_REJECT_SAMRECR'").Count > 0 Then
                    btnReject.Visible = True
                Else
                    btnReject.Visible = False
                End If
            End If
            ' WorkListRequired is read again here because the row loop below compares it with "Y".
            Dim param As LABParameterSettingDTO = (New LabResultBLL).GetLabParameter(Session("HoCode"), Session("LbCode"))
            With param
                WorkListRequired = .WorkListRequired
            End With

            Dim TempBillno As String = ""
            Dim dt As DataTable = (New LabResultBLL).GetSammpleReceiptData(Session("LbCode"), FromDate, ToDate, BlnAcceptedSample)
            If Not IsNothing(dt) Then
                If dt.Rows.Count > 0 Then

                    ' CopyToDataTable throws on an empty row set, which the Rows.Count check above
                    ' rules out here.
                    Dim sortedDT As DataTable = dt.Select("", "SMC_DATE ASC").CopyToDataTable()

                    ' Each search mode adds one condition, with single quotes doubled for the
                    ' filter syntax. Bill# "000123" becomes [BM_NO]='000123', while Service# uses
                    ' a LIKE prefix match, so "SV1" also matches "SV12".
                    If SearchValue <> "" Then
                        If cmbWiseSelection.Value = "SW" Then
                            FromDate = DateTime.MinValue
                            ToDate = DateTime.MinValue
                            TempBillno = "[SMC_SLNO]='" + SearchValue.Replace("'", "''") + "'"
                        ElseIf cmbWiseSelection.Value = "BW" Then
                            TempBillno = "[BM_NO]='" + SearchValue.Replace("'", "''") + "'"
                        ElseIf cmbWiseSelection.Value = "PW" Then
                            TempBillno = "[PT_NO]='" + SearchValue.Replace("'", "''") + "'"
                        ElseIf cmbWiseSelection.Value = "SR" Then
                            TempBillno = "[PTC_SERVNO] like '" + SearchValue.Replace("'", "''") + "%' "
                        End If

                    End If

                    ' Patient type "I" or "O" adds a BMC_IPOP condition, joined with AND when a
                    ' condition already exists; "A" adds none.
                    If PatType <> "A" Then
                        If TempBillno.Trim.Length > 0 Then
                            TempBillno = TempBillno + " AND " + "[BMC_IPOP]='" + PatType + "'"
                        Else
                            TempBillno = TempBillno + "[BMC_IPOP]='" + PatType + "'"
                        End If
                    End If

                    ' An empty argument falls back to the group list kept in Session("PgCode").
                    If PgCode = "" Then
                        PgCode = Session("PgCode")
                    End If

                    ' Rebuilds the list as quoted values for IN. "'12','34'" loses its quotes to
                    ' "12,34", gains a leading quote, and has each comma turned into "','" to give
                    ' "'12','34". After trimming and appending a closing quote it ends as
                    ' "'12','34'". btnsearch trims a trailing comma before passing the list here.
                    If PgCode <> "" Then
                        PgCode = PgCode.Replace("'", "")
                        PgCode = "'" + PgCode
                        PgCode = PgCode.Replace(",", "','")
                        PgCode = PgCode.TrimEnd("'")
                        PgCode = PgCode + "'"

                        If TempBillno.Trim.Length > 0 Then
                            TempBillno = TempBillno + " AND " + "[PG_CODE]" + " IN (" + PgCode + ")"
                        Else
                            TempBillno = TempBillno + " " + " [PG_CODE]" + " IN ( " + PgCode + "  )"
                        End If
                    End If
                    ' Index 0 never filters. In central-hospital mode it is the "--All--" entry;
                    ' otherwise FillClinic binds hospitals without a placeholder, and index 0 is
                    ' the first hospital.
                    If ddlClinic.SelectedIndex <> 0 Then
                        If TempBillno.Trim.Length > 0 Then
                            TempBillno = TempBillno + " AND " + "[TSC_FRMHCODE]='" + ddlClinic.SelectedValue + "'"
                        Else
                            TempBillno = TempBillno + " " + "[TSC_FRMHCODE]='" + ddlClinic.SelectedValue + "' "
                        End If
                    End If
                    Dim dtRows() As DataRow = sortedDT.Select(TempBillno, "SMC_DATE ASC")
                    If Not IsNothing(dtRows) Then
                        If dtRows.Count > 0 Then
                            RptSampleData.DataSource = dtRows.CopyToDataTable
                            RptSampleData.DataBind()
                            ' After a search, every row whose checkbox is not disabled is ticked,
                            ' together with the header box via script. This runs before the
                            ' work-group loop below, so a row disabled later in that loop may
                            ' already be ticked.
                            If SearchValue.Trim.Length > 0 Then

                                For Rowcnt As Integer = 0 To RptSampleData.Items.Count - 1
                                    _genFun.RunScript(Me, "$('#chkAll').prop('checked', true);", True)
                                    If CType(RptSampleData.Items(Rowcnt).FindControl("ChkItems"), HtmlInputCheckBox).Disabled = False Then
                                        CType(RptSampleData.Items(Rowcnt).FindControl("ChkItems"), HtmlInputCheckBox).Checked = True
                                    End If

                                Next

                            End If
                            btSave.Focus()
                        Else
                            ' When no rows match, an empty table is bound and "No data found" is
                            ' shown.
                            RptSampleData.DataSource = New DataTable
                            RptSampleData.DataBind()
                            _genFun.RunScript(Me, "ShowError('Warning','No data found');", True)
                        End If
                    End If
                    ' In the unfiltered first-load case the grid is bound again from the same
                    ' filtered rows, replacing the binding made above.
                    If SearchValue = "" And PatType = "A" Then
                        RptSampleData.DataSource = sortedDT.Select(TempBillno, "SMC_DATE ASC")
                        RptSampleData.DataBind()

                    End If

                    ' Work groups are loaded for the session's HoCode and OutletCode. Each grid
                    ' row is matched on PD_CODE against its hidsubpdcode value, quote-escaped for
                    ' the filter.
                    Dim dtGroup As DataTable = (New SampleCollectionBLL).GetWorkGroupDetails(Session("HoCode"), Session("OutletCode"))

                    For cnt As Integer = 0 To RptSampleData.Items.Count - 1
                        Dim ItemRows() As DataRow = dtGroup.Select("[PD_CODE]='" + CType(RptSampleData.Items(cnt).FindControl("hidsubpdcode"), HtmlInputHidden).Value.Replace("'", "''") + "'")
                        If Not IsNothing(ItemRows) Then
                            If ItemRows.Count > 0 Then
                                ' A row with work groups gets a visible list, a hidden error span
                                ' and an enabled checkbox. The list's tooltip is set to the text
                                ' of the item selected right after binding.
                                CType(RptSampleData.Items(cnt).FindControl("selWorkGroup"), HtmlSelect).DataSource = ItemRows.CopyToDataTable

                                CType(RptSampleData.Items(cnt).FindControl("selWorkGroup"), HtmlSelect).DataTextField = "WGC_DESC"
                                CType(RptSampleData.Items(cnt).FindControl("selWorkGroup"), HtmlSelect).DataValueField = "WG_CODE"
                                CType(RptSampleData.Items(cnt).FindControl("selWorkGroup"), HtmlSelect).DataBind()
                                CType(RptSampleData.Items(cnt).FindControl("selWorkGroup"), HtmlSelect).Visible = True
                                CType(RptSampleData.Items(cnt).FindControl("spnError"), HtmlGenericControl).Visible = False
                                CType(RptSampleData.Items(cnt).FindControl("ChkItems"), HtmlInputCheckBox).Disabled = False
                                With CType(RptSampleData.Items(cnt).FindControl("selWorkGroup"), HtmlSelect)
                                    .Attributes.Add("title", .Items.Item(.SelectedIndex).Text)
                                End With
                            Else
                                ' A row without a work group shows the error span. When
                                ' WorkListRequired is "Y" its checkbox is disabled and btGenerate
                                ' enabled; otherwise the reverse. Since btGenerate is set inside
                                ' the loop, the last such row processed decides its state.
                                CType(RptSampleData.Items(cnt).FindControl("selWorkGroup"), HtmlSelect).Visible = False
                                CType(RptSampleData.Items(cnt).FindControl("spnError"), HtmlGenericControl).Visible = True
                                If WorkListRequired = "Y" Then
                                    CType(RptSampleData.Items(cnt).FindControl("ChkItems"), HtmlInputCheckBox).Disabled = True
                                    btGenerate.Disabled = False
                                Else
                                    CType(RptSampleData.Items(cnt).FindControl("ChkItems"), HtmlInputCheckBox).Disabled = False
                                    btGenerate.Disabled = True
                                End If
                            End If
                        End If


                        ' This final step overrides the settings above. A row already accepted
                        ' ("Y") is always locked; any other row is locked only when work lists are
                        ' required and it has no work group.
                        If CType(RptSampleData.Items(cnt).FindControl("hdnAcceptStatus"), HtmlInputHidden).Value = "Y" Then

                            CType(RptSampleData.Items(cnt).FindControl("ChkItems"), HtmlInputCheckBox).Disabled = True

                        Else

                            CType(RptSampleData.Items(cnt).FindControl("ChkItems"), HtmlInputCheckBox).Disabled = WorkListRequired = "Y" AndAlso CType(RptSampleData.Items(cnt).FindControl("spnError"), HtmlGenericControl).Visible
                        End If
                    Next
                Else
                    RptSampleData.DataSource = New DataTable
                    RptSampleData.DataBind()
                End If
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + Reflection.MethodBase.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Error','Error on load data ');", True)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the work-number boxes of ticked rows without saving anything. For each work group,
    ''' numbering starts after WGN_LASTNO from GetWorkNo and continues through workNoList within
    ''' this click. Consecutive ticked rows with the same sample number share a number. With start
    ''' char "H", last number 40 and rows S1, S1, S2 in one group, the boxes get H41, H41, H42.
    ''' </summary>
    Protected Sub btGenerate_Click(sender As Object, e As EventArgs) Handles btGenerate.ServerClick
        Try
            Dim dtWork As DataTable = (New SampleCollectionBLL).GetWorkNo(Session("HoCode"), Session("LbCode"))

            Dim lastno As Integer = 0
            Dim worknoStr As String = ""
            Dim workNoList As DataTable = New DataTable
            workNoList.Columns.Add("LastNo")
            workNoList.Columns.Add("WGCode")
            Dim listedWorkGroup, previousSampleNo As String
            listedWorkGroup = ""
            previousSampleNo = ""

            For cnt As Integer = 0 To RptSampleData.Items.Count - 1
                Dim ChkItem As HtmlInputCheckBox = New HtmlInputCheckBox
                ChkItem = CType(RptSampleData.Items(cnt).FindControl("ChkItems"), HtmlInputCheckBox)
                If ChkItem.Checked = True Then
                    Dim workGroupCode As String = CType(RptSampleData.Items(cnt).FindControl("selWorkGroup"), HtmlSelect).Value
                    Dim strSampleNo As String = CType(RptSampleData.Items(cnt).FindControl("hidSmcSlno"), HtmlInputHidden).Value.Trim
                    ' Rows whose selected work group is missing from GetWorkNo's result are
                    ' skipped and keep their current work-number text.
                    Dim workCode() As DataRow = dtWork.Select("[WG_CODE]='" + workGroupCode.Replace("'", "''") + "'")

                    If Not IsNothing(workCode) AndAlso workCode.Count > 0 Then
                        Dim workalias, worknolast As Object
                        workalias = workCode(0)("WGC_STARTCHAR")
                        worknolast = workCode(0)("WGN_LASTNO")

                        ' A group already in workNoList continues from its running number there; a
                        ' group not yet listed starts at WGN_LASTNO + 1.
                        If workNoList.Select("[WGCode]='" + workGroupCode.Replace("'", "''") + "'").Count > 0 Then
                            Dim workListCode() As DataRow = workNoList.Select("[WGCode]='" + workGroupCode.Replace("'", "''") + "'")
                            If Not IsNothing(workListCode) AndAlso workListCode.Count > 0 Then
                                lastno = CInt(workListCode(0)("LastNo")) + 1
                                listedWorkGroup = workListCode(0)("WGCode")
                            End If
                        Else
                            lastno = worknolast + 1
                        End If
                        ' When listedWorkGroup differs from this row's group, a new entry is
                        ' added. Otherwise the running number is stored only when the sample
                        ' number differs from the previous ticked row. When it matches, the
                        ' increment is undone so the row reuses the previous number.
                        If listedWorkGroup.Equals(workGroupCode) = False Then
                            Dim dr As DataRow = workNoList.NewRow()
                            dr("LastNo") = lastno
                            dr("WGCode") = workGroupCode
                            workNoList.Rows.Add(dr)
                        ElseIf previousSampleNo.Equals(strSampleNo) = False Then
                            workNoList.Select("[WGCode]='" + workGroupCode.Replace("'", "''") + "'")(0)("LastNo") = lastno
                        Else
                            lastno = lastno - 1
                        End If

                        ' The number is the group's WGC_STARTCHAR followed by the counter, and the
                        ' bare counter is kept on the box as data-lastno.
                        worknoStr = workalias & lastno

                        CType(RptSampleData.Items(cnt).FindControl("txtworkno"), HtmlInputText).Value = worknoStr
                        CType(RptSampleData.Items(cnt).FindControl("txtworkno"), HtmlInputText).Attributes.Add("data-lastno", lastno)
                        previousSampleNo = strSampleNo
                    End If
                End If
            Next
        Catch ex As Exception
            Dim _genFun As New GenFunction

            _genFun.AddToLogFile("Method : " + Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Error','Error on generate work number');", True)
        End Try
    End Sub
    ''' <summary>
    ''' Page method that accepts samples. When GetSampleAcceptAutorization returns "Y", the acting
    ''' user is validated from the posted UserName and Password; otherwise it is taken from the
    ''' session. That user must hold the SAMPLEACCEPTFROM_SAMPCOLL right. Each posted item becomes a
    ''' SampleCollectionDto, and the whole list goes to AcceptSample in one call. The client
    ''' receives "Success", "Error", "You have no Right" or ValidateUser's exception message.
    ''' </summary>
    <Services.WebMethod()> _
    Public Shared Function UpdateAccept(Data As List(Of Dictionary(Of String, String))) As String
        Dim _genFun As New GenFunction
        Dim UserRig As UserRightsDto
        Dim UserPBLL As New UserProfileBLL
        UserRig = New UserRightsDto
        Dim Result As String = ""
        Dim UMessage As String
        Try
            Dim UserCode As String = ""
            Dim Pword As String = ""
            Dim UName As String = ""

            Dim _BLLSampleCollection As New SampleCollectionBLL
            Dim SampleAcceptAuthrizeReqd As String = _BLLSampleCollection.GetSampleAcceptAutorization(HttpContext.Current.Session("HoCode").ToString())
            Dim ilList As New List(Of SampleCollectionDto)
            If SampleAcceptAuthrizeReqd = "Y" Then

                ' Only the first distinct UserName in the payload is used, whichever item carries
                ' it. An empty payload makes the index throw, which the outer catch turns into
                ' "Error".
                Dim userNames = (From cc In Data Where cc.ContainsKey("UserName") Select cc("UserName")).Distinct.ToList
                If userNames(0) <> "" Then

                    UName = userNames(0)

                    ' ElementAtOrDefault yields Nothing when no item carries a Password key.
                    Pword = (From cc In Data Where cc.ContainsKey("Password") Select cc("Password")).Distinct.ElementAtOrDefault(0)
                    Try
                        ' A failed validation surfaces as an exception whose message is returned
                        ' to the client as is.
                        UserCode = UserPBLL.ValidateUser(UName, Pword, True)
                    Catch ex As Exception
                        UMessage = ex.Message
                        Return UMessage
                    End Try
                End If
            Else
                UserCode = HttpContext.Current.Session("UserCode")
                UName = HttpContext.Current.Session("UserName").ToUpper
            End If

            ' The right is checked for whichever user was chosen above.
            UserRig = UserPBLL.GetUserRightsByUniqueid(UserCode, "LR", "SAMPLEACCEPTFROM_SAMPCOLL", HttpContext.Current.Session("HoCode"))
            If UserRig.Process = False Then
                UMessage = "You have no Right"
                Return UMessage
            End If
            Dim objGen As LABParameterSettingDTO = (New LabResultBLL).GetLabParameter(HttpContext.Current.Session("HoCode"), HttpContext.Current.Session("LbCode"))
            Dim workLstReqd As String = ""
            With objGen
                workLstReqd = .WorkListRequired
            End With

            ' Every item must carry BmcSlno, Bmccnt, LastNo, Pdcode, Pdsubcode and SmcSlno, plus
            ' WorkGroupCode and WorkListNo when work lists are required. A missing key throws
            ' KeyNotFoundException, and the call returns "Error".
            For Each obj In Data
                Dim sampleColl As SampleCollectionDto = New SampleCollectionDto
                sampleColl.BillSlno = obj("BmcSlno").ToString()
                sampleColl.BillCnt = obj("Bmccnt").ToString
                sampleColl.LastNo = obj("LastNo").ToString()
                sampleColl.MainPdCode = obj("Pdcode").ToString()
                sampleColl.SubPdCode = obj("Pdsubcode").ToString()
                sampleColl.SampleNo = obj("SmcSlno").ToString()
                If workLstReqd = "Y" Then
                    sampleColl.WorkGroupCode = obj("WorkGroupCode").ToString()
                    sampleColl.WorkListNo = obj("WorkListNo").ToString()
                Else
                    sampleColl.WorkGroupCode = ""
                    sampleColl.WorkListNo = ""

                End If


                sampleColl.UserCode = UserCode
                sampleColl.UserName = UName
                sampleColl.MultiHospitalCode = HttpContext.Current.Session("HoCode").ToString()
                ilList.Add(sampleColl)


            Next
            Dim ObjOutMsg As Object
            ObjOutMsg = New SampleCollectionBLL().AcceptSample(ilList)
            ' Only a Boolean result is mapped to "Success" or "Error". Any other return type
            ' leaves Result empty, so the client then gets an empty string.
            If TypeOf (ObjOutMsg) Is Boolean Then
                If CType(ObjOutMsg, Boolean) = True Then
                    Result = "Success"
                Else
                    Result = "Error"
                End If
            End If
            UMessage = Result
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + Reflection.MethodBase.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

            Result = "Error"
            UMessage = Result
        End Try
        Return UMessage
    End Function
    ''' <summary>
    ''' Page method that rejects samples, with the same user choice, authorization and right check
    ''' as UpdateAccept. Items must also carry Reason, informedto and actionrequired, and the list
    ''' goes to RejectSample. The result strings match UpdateAccept's.
    ''' </summary>
    <Services.WebMethod()> _
    Public Shared Function UpdateRject(Data As List(Of Dictionary(Of String, String))) As String
        Dim _genFun As New GenFunction
        Dim UserRig As UserRightsDto
        Dim UserPBLL As New UserProfileBLL
        UserRig = New UserRightsDto
        Dim Result As String = ""
        Dim UMessage As String

        Try

            Dim UserCode As String = ""
            Dim Pword As String = ""
            Dim UName As String = ""

            Dim _BLLSampleCollection As New SampleCollectionBLL
            Dim SampleAcceptAuthrizeReqd As String = _BLLSampleCollection.GetSampleAcceptAutorization(HttpContext.Current.Session("HoCode").ToString())

            If SampleAcceptAuthrizeReqd = "Y" Then
                Dim userNames = (From cc In Data Where cc.ContainsKey("UserName") Select cc("UserName")).Distinct.ToList
                If userNames(0) <> "" Then

                    UName = userNames(0)
                    Pword = (From cc In Data Where cc.ContainsKey("Password") Select cc("Password")).Distinct.ElementAtOrDefault(0)
                    Try
                        UserCode = UserPBLL.ValidateUser(UName, Pword, True)
                    Catch ex As Exception
                        UMessage = ex.Message
                        Return UMessage
                    End Try
                End If
            Else
                UserCode = HttpContext.Current.Session("UserCode")
                UName = HttpContext.Current.Session("UserName").ToUpper
            End If
            UserRig = UserPBLL.GetUserRightsByUniqueid(UserCode, "LR", "SAMPLEACCEPTFROM_SAMPCOLL", HttpContext.Current.Session("HoCode"))
            If UserRig.Process = False Then
                UMessage = "You have no Right"
                Return UMessage
            End If


            Dim ilList As New List(Of SampleCollectionDto)
            Dim objGen As LABParameterSettingDTO = (New LabResultBLL).GetLabParameter(HttpContext.Current.Session("HoCode"), HttpContext.Current.Session("LbCode"))
            Dim workLstReqd As String = ""
            With objGen
                workLstReqd = .WorkListRequired
            End With

            For Each obj In Data
                Dim sampleColl As SampleCollectionDto = New SampleCollectionDto
                sampleColl.BillSlno = obj("BmcSlno").ToString
                sampleColl.BillCnt = obj("Bmccnt").ToString
                sampleColl.RejctReason = obj("Reason").ToString
                sampleColl.informedto = obj("informedto").ToString
                sampleColl.actionrequired = obj("actionrequired").ToString
                ' WorkListNo is taken from the payload only when work lists are required;
                ' otherwise it is left blank.
                If workLstReqd = "Y" Then
                    sampleColl.LastNo = obj("LastNo").ToString
                    sampleColl.WorkListNo = obj("WorkListNo").ToString
                Else
                    sampleColl.LastNo = ""
                    sampleColl.WorkListNo = ""
                End If

                sampleColl.LastNo = obj("LastNo").ToString
                sampleColl.MainPdCode = obj("Pdcode").ToString()
                sampleColl.SubPdCode = obj("Pdsubcode").ToString()
                sampleColl.SampleNo = obj("SmcSlno").ToString()
                sampleColl.UserCode = UserCode
                sampleColl.UserName = UName
                sampleColl.MultiHospitalCode = HttpContext.Current.Session("HoCode").ToString()
                ilList.Add(sampleColl)
            Next
            Dim ObjOutMsg As Object
            ObjOutMsg = New SampleCollectionBLL().RejectSample(ilList)
            If TypeOf (ObjOutMsg) Is Boolean Then
                If CType(ObjOutMsg, Boolean) = True Then
                    Result = "Success"
                Else
                    Result = "Error"
                End If
            End If
            UMessage = Result
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + Reflection.MethodBase.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Result = "Error"
            UMessage = Result
        End Try
        Return UMessage
    End Function
    ''' <summary>
    ''' Writes nothing itself; it only registers the client Authorization() call.
    ''' </summary>
    Protected Sub btSave_ServerClick(sender As Object, e As EventArgs) Handles btSave.ServerClick
        _genFun.RunScript(Me, "Authorization();", False)
    End Sub
    ''' <summary>
    ''' Normalises the search text per mode before searching. Bill# text is left-padded with zeros
    ''' to six characters ("123" becomes "000123"; longer text is unchanged). Patient ID text goes
    ''' through PatientNumberConvert, and Sample# and Service# text is used as typed. The normalised
    ''' value is written back to the box.
    ''' </summary>
    Protected Sub btnsearch_ServerClick(sender As Object, e As EventArgs) Handles btnsearch.ServerClick
        Dim search As String = txtsearchval.Value
        Dim pttype As String = ""

        If cmbWiseSelection.Value = "SW" Then
            search = search

        ElseIf cmbWiseSelection.Value = "BW" Then
            If Len(search.Trim) > 0 Then
                search = search.PadLeft(6, Convert.ToChar("0"))
            Else
                search = ""
            End If
        ElseIf cmbWiseSelection.Value = "PW" Then
            If Len(search.Trim) > 0 Then
                search = (New PatientBLL).PatientNumberConvert(search.Trim)
            Else
                search = ""
            End If
        ElseIf cmbWiseSelection.Value = "SR" Then
            search = search
        End If

        txtsearchval.Value = search

        ' The radio buttons map to patient type "I", "O", or "A" for all.
        If RdPendingIp.Checked = True Then
            pttype = "I"
        ElseIf RdpendingOp.Checked = True Then
            pttype = "O"
        Else
            pttype = "A"
        End If
        ' FillRepeater's quoting expects the group list without a trailing comma, so it is trimmed
        ' here.
        FillRepeater(search, pttype, hdnNSCode.Value.Trim.TrimEnd(","))
    End Sub
    ''' <summary>
    ''' Shows the detail popup for one sample. It loads collection data for the bill in hdnbmcslno
    ''' and binds RptSample with the rows for the sample in hdnSmcslno that have TSC_ENTERED 'N',
    ''' and SMC_ACCEPTED 'Y' in the accepted view or 'N' otherwise. With no matching rows RptSample
    ''' keeps its previous content, but the popup still opens. The sample number is
    ''' JavaScript-encoded before going into SetBack.
    ''' </summary>
    Protected Sub btnfilter_ServerClick(sender As Object, e As EventArgs) Handles btnfilter.ServerClick
        Dim _BLLSampleCollection As New SampleCollectionBLL
        Dim dtSample As DataTable = _BLLSampleCollection.GetSampleCollectionData(hdnbmcslno.Value, "", "")
        If Not IsNothing(dtSample) AndAlso dtSample.Rows.Count > 0 Then
            If chkAcceptedSamples.Checked = True Then
                Dim dr() As DataRow = dtSample.Select("[SMC_SLNO]='" + hdnSmcslno.Value.Trim.Replace("'", "''") + "' AND SMC_ACCEPTED='Y' AND TSC_ENTERED='N' ")
                If Not IsNothing(dr) AndAlso dr.Count > 0 Then
                    RptSample.DataSource = dr.CopyToDataTable
                    RptSample.DataBind()
                End If
            Else
                Dim dr() As DataRow = dtSample.Select("[SMC_SLNO]='" + hdnSmcslno.Value.Trim.Replace("'", "''") + "' AND SMC_ACCEPTED='N' AND TSC_ENTERED='N' ")

                If Not IsNothing(dr) AndAlso dr.Count > 0 Then
                    RptSample.DataSource = dr.CopyToDataTable
                    RptSample.DataBind()
                End If
            End If
        End If
        _genFun.RunScript(Me, "Popup();", False)
        _genFun.RunScript(Me, "SetBack('" + HttpUtility.JavaScriptStringEncode(hdnSmcslno.Value) + "');", False)
    End Sub
    ''' <summary>
    ''' Page method that deletes sample numbers in one DeleteSampleNumber call and returns "Success"
    ''' or "Failure". Each item must carry BillSlno, MainPdCode, SubPdCode, BillCnt, SampleNo,
    ''' Remarks, PatientName, PatientID, Sampledate and SampleName. There is no try block, so a
    ''' missing key or session value reaches the caller as an exception.
    ''' </summary>
    <Services.WebMethod()> _
    Public Shared Function DeleteEntry(ByVal Data As List(Of Dictionary(Of String, String))) As String
        Dim samples As New List(Of SampleCollectionDto)
        Dim _genFun As New GenFunction

        Dim _BLLSampleCollection As New SampleCollectionBLL
        For Each obj In Data
            Dim sample As New SampleCollectionDto
            sample.BillSlno = obj("BillSlno").Trim
            sample.MainPdCode = obj("MainPdCode").Trim
            sample.SubPdCode = obj("SubPdCode").Trim
            sample.UserCode = HttpContext.Current.Session("UserCode").ToString().Trim
            sample.MultiHospitalCode = HttpContext.Current.Session("HoCode").ToString().Trim
            sample.BillCnt = obj("BillCnt").Trim
            sample.SampleNo = obj("SampleNo").Trim
            ' System.Environment gives the identity and domain of the server process, not of the
            ' browser user; the user code comes from the session.
            sample.UserName = System.Environment.UserName
            sample.UserDomainName = System.Environment.UserDomainName
            sample.MachineName = _genFun.GetClientIPAddress()
            ' The "--Select--" placeholder counts as no remark; any other remark has its single
            ' quotes doubled.
            If obj("Remarks").Trim = "--Select--" Then
                sample.Remarks = ""
            Else
                sample.Remarks = obj("Remarks").Trim.Replace("'", "''")
            End If

            sample.PatientName = obj("PatientName").Trim
            sample.PatientID = obj("PatientID").Trim
            ' Sampledate text is expected in "dd/MM/yyyy hh:mm:ss tt", a 12-hour clock with an
            ' AM/PM marker.
            _genFun.ConvertToDate(obj("Sampledate").Trim, sample.Sampledate, "dd/MM/yyyy hh:mm:ss tt")
            sample.SampleName = obj("SampleName").Trim
            ' AppName joins "Lab Result", the assembly version and " SRR".
            sample.AppName = "Lab Result " + AssemblyInfo.GetVersionNumber + " SRR"
            samples.Add(sample)
        Next
        Dim Mesg As String
        If _BLLSampleCollection.DeleteSampleNumber(samples) Then
            Mesg = "Success"
        Else
            Mesg = "Failure"
        End If

        Return Mesg
    End Function
    ''' <summary>
    ''' Shortens a bound value for display. DBNull gives "", a value longer than 20 characters after
    ''' trimming gives its first 20 characters plus "..", and anything else is returned unchanged.
    ''' The length test uses the trimmed text but the cut uses the raw text, so leading spaces count
    ''' toward the 20: "  ABCDEFGHIJKLMNOPQRSTUV" yields "  ABCDEFGHIJKLMNOPQR..".
    ''' </summary>
    Public Function TrimData(Val As Object) As String
        If IsDBNull(Val) Then
            TrimData = ""
        Else
            If Val.ToString.Trim.Length > 20 Then
                TrimData = Val.ToString.Substring(0, 20) + ".."
            Else
                TrimData = Val
            End If
        End If
    End Function
    ''' <summary>
    ''' Runs for data items only, not headers or footers. When the cancel-reason setting is "Y", it
    ''' fills that item's ddlCancelreason with the same reasons and "--Select--" placeholder as
    ''' FillCancelReason, loading the reason master once per item.
    ''' </summary>
    Protected Sub RptSample_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles RptSample.ItemDataBound
        If (e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem) Then
            If hdnCancelRemarksParam.Value = "Y" Then
                Dim ddl As New DropDownList
                ddl = CType(e.Item.FindControl("ddlCancelreason"), DropDownList)
                Dim dt As New DataTable
                dt = _LabBLL.GetLabCancelReasonMaster()

                If Not IsNothing(dt) And dt.Rows.Count > 0 Then
                    ddl.DataSource = dt
                    ddl.DataValueField = "RS_CODE"
                    ddl.DataTextField = "RSC_DESC"
                    ddl.DataBind()
                    ddl.Items.Insert(0, (New ListItem("--Select--", "0")))

                Else
                    ddl.Items.Insert(0, (New ListItem("--Select--", "0")))

                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Loads the user's menu rights for module "LR" and keeps them in ViewState so FillRepeater can
    ''' read them on later postbacks. It is called only on the first load.
    ''' </summary>
    Private Sub LoadRights()
        Dim bllMenu As New MenuBLL
        Dim dtRights As New DataTable

        dtRights = bllMenu.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "LR", "S", "")
        ViewState("Rights") = dtRights
    End Sub

    ''' <summary>
    ''' When the cancel-reason setting is "Y", the reason list is shown and filled; otherwise the
    ''' free-text reason area is shown. The client AuthorizationReject() call follows either way.
    ''' </summary>
    Protected Sub btnReject_ServerClick(sender As Object, e As EventArgs) Handles btnReject.ServerClick
        If hdnCancelRemarksParam.Value = "Y" Then
            divRejReason.Visible = False
            divRejReasonMaster.Visible = True
            FillCancelReason()
        Else
            divRejReason.Visible = True
            divRejReasonMaster.Visible = False
        End If

        _genFun.RunScript(Me, "AuthorizationReject();", False)
    End Sub

    ''' <summary>
    ''' Collects the ticked rows for barcode printing, keeping one entry per sample number. Only
    ''' consecutive rows are collapsed, since each row is compared with the previous ticked row. For
    ''' ticked rows S1/B1, S1/B1, S2/B2, the result is hdnbslno "'B1','B2'", hdnsmslno "'S1','S2'",
    ''' and index-aligned arrays [B1, B2], [S1, S2] with the matching sample types.
    ''' </summary>
    Protected Sub btnDummyClick_ServerClick(sender As Object, e As EventArgs) Handles btnDummyClick.ServerClick
        Dim billno As String = ""
        Dim billSlno() As String
        Dim billSlnoVal As String = ""
        Dim sampleNoVal As String = ""
        Dim rowSampleNo As String = ""
        Dim sampleNoArr() As String
        Dim sampleNos As String = ""
        Dim sampleTypeArr() As String
        Dim sampleTypes As String = ""
        Dim barcodeRows As String = ""
        Dim previousSampleNo As String = ""
        For Cnt As Integer = 0 To RptSampleData.Items.Count - 1
            If CType(RptSampleData.Items(Cnt).FindControl("chkItems"), HtmlInputCheckBox).Checked = True Then
                rowSampleNo = CType(RptSampleData.Items(Cnt).FindControl("hidSmcSlno"), HtmlInputHidden).Value
                If previousSampleNo <> rowSampleNo Then
                    billSlnoVal = billSlnoVal & "'" & CType(RptSampleData.Items(Cnt).FindControl("hidbmc_slno"), HtmlInputHidden).Value & "',"
                    billno = billno & "" & CType(RptSampleData.Items(Cnt).FindControl("hidbmc_slno"), HtmlInputHidden).Value & ","
                    sampleNoVal = sampleNoVal & "'" & CType(RptSampleData.Items(Cnt).FindControl("hidSmcSlno"), HtmlInputHidden).Value & "',"
                    sampleNos = sampleNos & "" & CType(RptSampleData.Items(Cnt).FindControl("hidSmcSlno"), HtmlInputHidden).Value & ","
                    sampleTypes = sampleTypes & "" & CType(RptSampleData.Items(Cnt).FindControl("hidSampleType"), HtmlInputHidden).Value & ","



                End If
                previousSampleNo = rowSampleNo
            End If
        Next
        billno = billno.TrimEnd(",")
        sampleNoVal = sampleNoVal.TrimEnd(",")
        sampleNos = sampleNos.TrimEnd(",")
        sampleTypes = sampleTypes.TrimEnd(",")
        ' The quoted lists go into hidden fields for the client scripts. The plain lists are split
        ' into arrays that stay aligned by index because all of them were appended together.
        hdnbslno.Value = billSlnoVal.TrimEnd(",")
        hdnsmslno.Value = sampleNoVal
        billSlno = billno.Split(",")
        sampleNoArr = sampleNos.Split(",")
        sampleTypeArr = sampleTypes.Split(",")


        ' With BarCodePopup "N", a table row is built per sample holding its number, a print
        ' quantity defaulting to 1, and hidden bill number and sample type, with ids suffixed by
        ' the array index. No ticked rows gives an empty table body. Otherwise the group print
        ' script runs.
        If BarCodePopup = "N" Then
            Debug.Print(sampleNos)
            If sampleNoVal <> "" Then
                For counter As Integer = 0 To sampleNoArr.Length - 1
                    barcodeRows = barcodeRows & "<tr><td><input type='text' id='txtsampleNo_" + counter.ToString() + "' value='" + sampleNoArr(counter) + "' style='border: none;width: 80%;' /> </td><td><input type='text' id='txtprintqty_" + counter.ToString() + "'style='width: 25%;' value='1' /></td><td><input type='hidden' id='hidbillno_" + counter.ToString() + "'style='width: 25%;' value='" + billSlno(counter) + "' /></td><td><input type='hidden' id='hidSampleType_" + counter.ToString() + "' value='" + sampleTypeArr(counter) + "' /></td></tr>"

                Next
                tbdybarcode.InnerHtml = barcodeRows
            Else
                tbdybarcode.InnerHtml = barcodeRows
            End If

            _genFun.RunScript(Me, "PopupBarCode($('#hdnbslno').val());", True)
        Else
            _genFun.RunScript(Me, "GroupBarcodePrint();", True)
        End If


    End Sub
    ''' <summary>
    ''' Page method that saves barcode label data and returns the path string from SaveBarCodeData,
    ''' or "" when that returns nothing or anything inside the Try fails. The lab code comes from
    ''' the session or GetLabOutLet, and its GroupwiseView parameter goes to the bill lookup.
    ''' LabResultBarcodeBasedonSample = 0 gives one label per posted item; any other value gives,
    ''' for each posted item, one label per distinct SM_CODE of the bill.
    ''' </summary>
    <Services.WebMethod()> _
    Public Shared Function BarCodePrint(SubData As List(Of Dictionary(Of String, String))) As String
        Dim strbcpath As String = ""
        Dim _genFun As New GenFunction
        Dim _laBLL As New LabResultBLL
        Dim Lab As String = ""
        Dim param As Object
        Dim groupwiseview As String
        groupwiseview = ""
        If IsNothing(HttpContext.Current.Session("LbCode")) Then
            Lab = (New LabResultBLL).GetLabOutLet(HttpContext.Current.Session("HoCode").ToString().Trim).Trim
        Else
            Lab = HttpContext.Current.Session("LbCode").ToString
        End If
        param = _laBLL.GetLabParameter(HttpContext.Current.Session("HoCode"), Lab)
        groupwiseview = param.GroupwiseView
        Dim ilList As New List(Of SampleCollectionPrintDto)
        Try

            Dim ConfigCountbarcode As Integer
            ' Converted implicitly to Integer, so a non-numeric setting throws and the method
            ' returns "".
            ConfigCountbarcode = ConfigurationManager.AppSettings("LabResultBarcodeBasedonSample")
            If IsNothing(ConfigCountbarcode) Then
                ConfigCountbarcode = 0
            End If

            If ConfigCountbarcode = 0 Then
                ' Bill details are fetched only for the first distinct BmcSl value, and each
                ' posted item then selects its own BmcSlno from that table. An item whose bill is
                ' not there makes CopyToDataTable throw, so the whole call returns "".
                Dim BillList = (From cc In SubData Where cc.ContainsKey("BmcSl") Select cc("BmcSl")).Distinct.ToList
                Dim dtbill As New DataTable
                dtbill = (New SampleCollectionBLL).GetBillDetailsByBillNos("", BillList(0).ToString(), HttpContext.Current.Session("HoCode").ToString().Trim, "", groupwiseview)
                If dtbill.Rows.Count > 0 Then
                    Dim dvBill As DataView
                    dvBill = New DataView(dtbill)
                    For Each obs As Dictionary(Of String, String) In SubData
                        Dim BillItems As New SampleCollectionPrintDto

                        ' ToTable(True, ...) keeps distinct rows over the listed columns. Only the
                        ' first row for the bill supplies the patient and bill fields, so when
                        ' rows differ in, for example, PGC_ALIAS or SMC_DATE, the first one wins.
                        Dim dtbyBmc As DataTable = dvBill.ToTable(True, "PT_NO", "PTC_NAME", "BMD_DATE", "PTN_YEARAGE", "PTN_MONTHAGE", "PTN_DAYAGE", "PTC_SEX", "BMC_SLNO", "BM_NO", "BMC_CACR", "Prefix", "BMC_IPOP", "PGC_ALIAS", "SMC_DATE", "PDC_BARCODECHAR").Select("[BMC_SLNO]='" + obs("BmcSlno").ToString().Trim + "'").CopyToDataTable


                        Dim Gender As String = ""
                        Dim Age As String = ""
                        Dim Biltype As String = ""
                        Dim BillSubType As String = ""

                        Dim doctorname As String = ""
                        Dim servino As String = ""
                        ' Doctor name and service number come from the first row of
                        ' GetDocNameForBill; a DBNull service number becomes "".
                        Dim dtDoctor As DataTable = (New LabResultBLL).GetDocNameForBill(dtbyBmc.Rows(0)("BMC_SLNO"))
                        If Not IsNothing(dtDoctor) Then
                            If dtDoctor.Rows.Count > 0 Then
                                doctorname = dtDoctor.Rows(0)("DOC_NAME")
                                servino = If(IsDBNull(dtDoctor.Rows(0)("PTC_SERVNO")) = False, dtDoctor.Rows(0)("PTC_SERVNO"), "")
                            End If
                        End If
                        If IsDBNull(dtbyBmc.Rows(0)("PTC_SEX")) = False Then
                            ' Sex codes M, F and T map to their words, and O or any other code
                            ' gives "Other"; DBNull leaves the gender empty.
                            Select Case dtbyBmc.Rows(0)("PTC_SEX")
                                Case "M"
                                    Gender = "Male"
                                Case "F"
                                    Gender = "Female"
                                Case "T"
                                    Gender = "Transgender"
                                Case "O"
                                    Gender = "Other"
                                Case Else
                                    Gender = "Other"
                            End Select
                        End If

                        If IsDBNull(dtbyBmc.Rows(0)("BMC_CACR")) = False Then
                            ' Codes not listed here, like DBNull, leave the bill type empty.
                            Select Case dtbyBmc.Rows(0)("BMC_CACR")
                                Case "C"
                                    Biltype = "Cash"
                                Case "R"
                                    Biltype = "Credit"
                                Case "M"
                                    Biltype = "Complimentary"
                                Case "I"
                                    Biltype = "IP"
                                Case "O"
                                    Biltype = "OP Credit"
                            End Select

                        End If
                        ' Years win when positive ("34Y"). Otherwise months and days are joined
                        ' with a space, so 0 years, 3 months and 12 days give "3M 12D", and all
                        ' zeros give "".
                        If dtbyBmc.Rows(0)("PTN_YEARAGE") > 0 Then
                            If Age <> "" Then Age = Age + " / "
                            Age = Age & dtbyBmc.Rows(0)("PTN_YEARAGE") & "Y"

                        Else
                            If dtbyBmc.Rows(0)("PTN_MONTHAGE") > 0 Then
                                If Age <> "" Then Age = Age & " "
                                Age = Age & dtbyBmc.Rows(0)("PTN_MONTHAGE") & "M"
                            End If

                            If dtbyBmc.Rows(0)("PTN_DAYAGE") > 0 Then
                                If Age <> "" Then Age = Age & " "
                                Age = Age & dtbyBmc.Rows(0)("PTN_DAYAGE") & "D"
                            End If
                        End If
                        If dtbyBmc.Rows(0)("BMC_IPOP") = "I" Then
                            BillSubType = "IP"
                        Else
                            BillSubType = "OP"
                        End If
                        ' The bar character is wrapped in parentheses and appended to PGC_ALIAS,
                        ' so alias "AB" with character "C" gives "AB(C)".
                        Dim barcharval As String = ""
                        If IsDBNull(dtbyBmc.Rows(0)("PDC_BARCODECHAR")) = False Then
                            barcharval = "(" & dtbyBmc.Rows(0)("PDC_BARCODECHAR") & ")"
                        Else
                            barcharval = ""
                        End If
                        Dim SampleDate As String = ""
                        If IsDBNull(dtbyBmc.Rows(0)("SMC_DATE")) = False Then
                            SampleDate = dtbyBmc.Rows(0)("SMC_DATE")
                        End If
                        BillItems.Age = Age
                        BillItems.BillType = Biltype
                        BillItems.Gender = Gender
                        ' PrintQty must be an integer string; anything else throws, and the method
                        ' returns "".
                        BillItems.NoCopy = CType(obs("PrintQty").ToString().Trim, Integer)
                        BillItems.Ptno = If(IsDBNull(dtbyBmc.Rows(0)("PT_NO").ToString()), "", dtbyBmc.Rows(0)("PT_NO").ToString())
                        BillItems.Ptname = dtbyBmc.Rows(0)("Prefix").ToString() + "." + dtbyBmc.Rows(0)("PTC_NAME").ToString()
                        BillItems.SampleNo = obs("SampleNo").ToString().Trim()
                        BillItems.Bilno = dtbyBmc.Rows(0)("BM_NO").ToString()
                        BillItems.UserCode = HttpContext.Current.Session("UserCode").ToString().Trim
                        BillItems.PType = BillSubType
                        BillItems.SampleChar = dtbyBmc.Rows(0)("PGC_ALIAS").ToString() + barcharval
                        ' SMC_DATE is turned into text with its default conversion and parsed with
                        ' the 24-hour pattern "dd/MM/yyyy HH:mm:ss".
                        _genFun.ConvertToDate(SampleDate, BillItems.SampleDate, "dd/MM/yyyy HH:mm:ss")
                        BillItems.ServiceNo = servino
                        BillItems.DocName = doctorname
                        BillItems.SampleType = obs("sampletype")
                        ilList.Add(BillItems)
                    Next
                End If

                Dim ReturnMess As String = ""
                ' A non-empty trimmed reply is returned as the path; an empty one gives "".
                ReturnMess = New SampleCollectionBLL().SaveBarCodeData(ilList)
                If ReturnMess.Trim.Length > 0 Then
                    strbcpath = ReturnMess.Trim
                Else
                    strbcpath = ""
                End If
            Else
                ' This branch requests bill details with the group flag fixed at "Y" rather than
                ' the GroupwiseView parameter.
                Dim BillList = (From cc In SubData Where cc.ContainsKey("BmcSl") Select cc("BmcSl")).Distinct.ToList
                Dim dtbill As New DataTable
                dtbill = (New SampleCollectionBLL).GetBillDetailsByBillNos("", BillList(0).ToString(), HttpContext.Current.Session("HoCode").ToString().Trim, "", "Y")
                If dtbill.Rows.Count > 0 Then
                    Dim dvBill As DataView
                    dvBill = New DataView(dtbill)
                    For Each obs As Dictionary(Of String, String) In SubData
                        Dim BillItems As New SampleCollectionPrintDto

                        Dim dtbyBmc As DataTable = dvBill.ToTable(True, "PT_NO", "PTC_NAME", "BMD_DATE", "PTN_YEARAGE", "PTN_MONTHAGE", "PTN_DAYAGE", "PTC_SEX", "BMC_SLNO", "BM_NO", "BMC_CACR", "Prefix", "BMC_IPOP", "PGC_ALIAS", "SMC_DATE", "PDC_BARCODECHAR").Select("[BMC_SLNO]='" + obs("BmcSlno").ToString().Trim + "'").CopyToDataTable
                        ' Distinct SM_CODE values are taken from the whole bill table, not from
                        ' the item's rows, so every posted item gets one label per SM_CODE of the
                        ' bill.
                        Dim dtbyBmcDist As DataTable = dvBill.ToTable(True, "SM_CODE")


                        Dim Gender As String = ""
                        Dim Age As String = ""
                        Dim Biltype As String = ""
                        Dim BillSubType As String = ""
                        Dim mainalias As String = ""

                        Dim doctorname As String = ""
                        Dim servino As String = ""
                        Dim dtDoctor As DataTable = (New LabResultBLL).GetDocNameForBill(dtbyBmc.Rows(0)("BMC_SLNO"))
                        If Not IsNothing(dtDoctor) Then
                            If dtDoctor.Rows.Count > 0 Then
                                doctorname = dtDoctor.Rows(0)("DOC_NAME")
                                servino = If(IsDBNull(dtDoctor.Rows(0)("PTC_SERVNO")) = False, dtDoctor.Rows(0)("PTC_SERVNO"), "")
                            End If
                        End If
                        If IsDBNull(dtbyBmc.Rows(0)("PTC_SEX")) = False Then
                            ' Only M and F are mapped here; any other code gives "Others", unlike
                            ' the per-item branch above.
                            Select Case dtbyBmc.Rows(0)("PTC_SEX")
                                Case "M"
                                    Gender = "Male"
                                Case "F"
                                    Gender = "Female"
                                Case Else
                                    Gender = "Others"
                            End Select

                        End If

                        If IsDBNull(dtbyBmc.Rows(0)("BMC_CACR")) = False Then
                            Select Case dtbyBmc.Rows(0)("BMC_CACR")
                                Case "C"
                                    Biltype = "Cash"
                                Case "R"
                                    Biltype = "Credit"
                                Case "M"
                                    Biltype = "Complimentary"
                                Case "I"
                                    Biltype = "IP"
                                Case "O"
                                    Biltype = "OP Credit"
                            End Select

                        End If
                        If dtbyBmc.Rows(0)("PTN_YEARAGE") > 0 Then
                            If Age <> "" Then Age = Age + " / "
                            Age = Age & dtbyBmc.Rows(0)("PTN_YEARAGE") & "Y"

                        Else
                            If dtbyBmc.Rows(0)("PTN_MONTHAGE") > 0 Then
                                If Age <> "" Then Age = Age & " "
                                Age = Age & dtbyBmc.Rows(0)("PTN_MONTHAGE") & "M"
                            End If

                            If dtbyBmc.Rows(0)("PTN_DAYAGE") > 0 Then
                                If Age <> "" Then Age = Age & " "
                                Age = Age & dtbyBmc.Rows(0)("PTN_DAYAGE") & "D"
                            End If
                        End If
                        If dtbyBmc.Rows(0)("BMC_IPOP") = "I" Then
                            BillSubType = "IP"
                        Else
                            BillSubType = "OP"
                        End If

                        Dim barcharval As String = ""
                        If IsDBNull(dtbyBmc.Rows(0)("PDC_BARCODECHAR")) = False Then
                            barcharval = "(" & dtbyBmc.Rows(0)("PDC_BARCODECHAR") & ")"
                        Else
                            barcharval = ""
                        End If

                        ' Each SM_CODE gets a fresh DTO whose SampleChar is the comma-joined
                        ' MAINALIAS of every bill row with that code, so rows with "A" and "B"
                        ' give "A,B".
                        For Each drdSample As DataRow In dtbyBmcDist.Rows
                            BillItems = New SampleCollectionPrintDto

                            mainalias = ""
                            Dim dr() As DataRow = dtbill.Select("[SM_CODE]='" & drdSample.Item("SM_CODE") & "'")
                            For Each drd As DataRow In dr
                                mainalias = mainalias & drd.Item("MAINALIAS") & ","
                            Next
                            mainalias = mainalias.TrimEnd(",")


                            BillItems.Age = Age
                            BillItems.BillType = Biltype
                            BillItems.Gender = Gender
                            BillItems.NoCopy = CType(obs("PrintQty").ToString().Trim, Integer)
                            BillItems.Ptno = If(IsDBNull(dtbyBmc.Rows(0)("PT_NO").ToString()), "", dtbyBmc.Rows(0)("PT_NO").ToString())
                            BillItems.Ptname = dtbyBmc.Rows(0)("Prefix").ToString() + "." + dtbyBmc.Rows(0)("PTC_NAME").ToString()
                            BillItems.SampleNo = obs("SampleNo").ToString().Trim()
                            BillItems.Bilno = dtbyBmc.Rows(0)("BM_NO").ToString()
                            BillItems.UserCode = HttpContext.Current.Session("UserCode").ToString().Trim
                            BillItems.PType = BillSubType

                            BillItems.SampleChar = mainalias
                            ' SMC_DATE is formatted by GetDateString and parsed back with the same
                            ' 12-hour pattern "dd/MM/yyyy hh:mm tt".
                            _genFun.ConvertToDate(_genFun.GetDateString(dtbyBmc.Rows(0)("SMC_DATE").ToString, "dd/MM/yyyy hh:mm tt"), BillItems.SampleDate, "dd/MM/yyyy hh:mm tt")
                            BillItems.ServiceNo = servino
                            BillItems.DocName = doctorname
                            BillItems.SampleType = obs("sampletype")
                            ilList.Add(BillItems)
                        Next
                    Next
                End If

                Dim ReturnMess As String = ""
                ReturnMess = New SampleCollectionBLL().SaveBarCodeData(ilList)
                If ReturnMess.Trim.Length > 0 Then
                    strbcpath = ReturnMess.Trim
                Else
                    strbcpath = ""
                End If
            End If
            Return strbcpath
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + Reflection.MethodBase.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Page method that saves label data per sample for group printing, repeating each sample's
    ''' label PGN_DEFABARCODEQTY times. It returns SaveBarCodeData's path, or "" when nothing
    ''' matched or anything failed. Only the first distinct bmcslno and smcslno values are used. The
    ''' smcslno value is placed directly inside IN(...), so it must already be a quoted,
    ''' comma-separated list such as 'S1','S2', the same form btnDummyClick writes to hdnsmslno.
    ''' </summary>
    <Services.WebMethod()> _
    Public Shared Function BarCodePrintGroup(SubData As List(Of Dictionary(Of String, String))) As String
        Dim strbcpath As String = ""
        Dim _genFun As New GenFunction
        Dim _laBLL As New LabResultBLL
        Dim Lab As String = ""
        Dim groupwiseview As String
        Dim param As Object
        groupwiseview = ""

        If IsNothing(HttpContext.Current.Session("LbCode")) Then
            Lab = (New LabResultBLL).GetLabOutLet(HttpContext.Current.Session("HoCode").ToString().Trim).Trim
        Else
            Lab = HttpContext.Current.Session("LbCode").ToString
        End If
        param = _laBLL.GetLabParameter(HttpContext.Current.Session("HoCode"), Lab)
        groupwiseview = param.GroupwiseView

        Try

            Dim dt As DataTable
            dt = New DataTable
            Dim BillList = (From cc In SubData Where cc.ContainsKey("bmcslno") Select cc("bmcslno")).Distinct.ToList
            Dim SampleList = (From cc In SubData Where cc.ContainsKey("smcslno") Select cc("smcslno")).Distinct.ToList

            dt = (New SampleCollectionBLL).GetBillDetailsByBillNos("", BillList(0).ToString(), HttpContext.Current.Session("HoCode").ToString().Trim, "", "N")
            Dim ilList As New List(Of SampleCollectionPrintDto)
            ' When the bill has no rows, or none of its rows has a listed sample number, nothing
            ' is saved and "" is returned.
            If dt.Rows.Count > 0 And dt.Select("[SMC_SLNO] IN(" + SampleList(0) + ")").Count > 0 Then
                Dim dtnew As DataTable = dt.Select("[SMC_SLNO] IN(" + SampleList(0) + ")").CopyToDataTable
                If dtnew.Rows.Count > 0 Then
                    Dim dvBill As DataView
                    dvBill = New DataView(dtnew)
                    ' Distinct rows now include SMC_SLNO and SAMPLE, so each sample yields its own
                    ' row carrying its group's default barcode quantity.
                    Dim dtbyBmc As DataTable = dvBill.ToTable(True, "PT_NO", "PTC_NAME", "BMD_DATE", "PTN_YEARAGE", "PTN_MONTHAGE", "PTN_DAYAGE", "PTC_SEX", "BMC_SLNO", "BM_NO", "BMC_CACR", "Prefix", "BMC_IPOP", "PGC_ALIAS", "PGN_DEFABARCODEQTY", "SMC_SLNO", "PDC_BARCODECHAR", "SMC_DATE", "SAMPLE")

                    For i As Integer = 0 To dtbyBmc.Rows.Count - 1

                        Dim j As Object
                        ' The quantity sets how many identical DTOs are added for the sample, each
                        ' with NoCopy 1: a quantity of 3 gives three entries, and 0 gives none.
                        For j = 0 To dtbyBmc.Rows(i)("PGN_DEFABARCODEQTY") - 1
                            ' Rows with a DBNull sample number add nothing.
                            If IsDBNull(dtbyBmc.Rows(i)("SMC_SLNO")) = False Then

                                Dim BillItems As New SampleCollectionPrintDto

                                Dim Gender As String = ""
                                Dim Age As String = ""
                                Dim Biltype As String = ""
                                Dim BillSubType As String = ""
                                Dim doctorname As String = ""
                                Dim servino As String = ""

                                ' The doctor lookup repeats for every copy of every sample.
                                Dim dtDoctor As DataTable = (New LabResultBLL).GetDocNameForBill(dtbyBmc.Rows(i)("BMC_SLNO"))
                                If Not IsNothing(dtDoctor) Then
                                    If dtDoctor.Rows.Count > 0 Then
                                        doctorname = dtDoctor.Rows(0)("DOC_NAME")
                                        servino = If(IsDBNull(dtDoctor.Rows(0)("PTC_SERVNO")) = False, dtDoctor.Rows(0)("PTC_SERVNO"), "")
                                    End If
                                End If


                                If IsDBNull(dtbyBmc.Rows(i)("PTC_SEX")) = False Then
                                    Select Case dtbyBmc.Rows(i)("PTC_SEX")
                                        Case "M"
                                            Gender = "Male"
                                        Case "F"
                                            Gender = "Female"
                                        Case Else
                                            Gender = "Others"
                                    End Select

                                End If

                                If IsDBNull(dtbyBmc.Rows(i)("BMC_CACR")) = False Then
                                    Select Case dtbyBmc.Rows(i)("BMC_CACR")
                                        Case "C"
                                            Biltype = "Cash"
                                        Case "R"
                                            Biltype = "Credit"
                                        Case "M"
                                            Biltype = "Complimentary"
                                        Case "I"
                                            Biltype = "IP"
                                        Case "O"
                                            Biltype = "OP Credit"
                                    End Select

                                End If
                                If dtbyBmc.Rows(i)("PTN_YEARAGE") > 0 Then
                                    If Age <> "" Then Age = Age + " / "
                                    Age = Age & dtbyBmc.Rows(i)("PTN_YEARAGE") & "Y"

                                Else
                                    If dtbyBmc.Rows(i)("PTN_MONTHAGE") > 0 Then
                                        If Age <> "" Then Age = Age & " "
                                        Age = Age & dtbyBmc.Rows(i)("PTN_MONTHAGE") & "M"
                                    End If

                                    If dtbyBmc.Rows(i)("PTN_DAYAGE") > 0 Then
                                        If Age <> "" Then Age = Age & " "
                                        Age = Age & dtbyBmc.Rows(i)("PTN_DAYAGE") & "D"
                                    End If
                                End If
                                If dtbyBmc.Rows(i)("BMC_IPOP") = "I" Then
                                    BillSubType = "IP"
                                Else
                                    BillSubType = "OP"
                                End If
                                Dim barcharval As String = ""

                                If IsDBNull(dtbyBmc.Rows(i)("PDC_BARCODECHAR")) = False Then
                                    barcharval = "(" & dtbyBmc.Rows(i)("PDC_BARCODECHAR") & ")"
                                Else
                                    barcharval = ""
                                End If
                                BillItems.Age = Age
                                BillItems.BillType = Biltype
                                BillItems.Gender = Gender
                                BillItems.NoCopy = 1
                                BillItems.Ptno = If(IsDBNull(dtbyBmc.Rows(i)("PT_NO").ToString()), "", dtbyBmc.Rows(i)("PT_NO").ToString())
                                BillItems.Ptname = dtbyBmc.Rows(i)("Prefix").ToString() + "." + dtbyBmc.Rows(i)("PTC_NAME").ToString()
                                BillItems.SampleNo = dtbyBmc.Rows(i)("SMC_SLNO").ToString().Trim()
                                BillItems.Bilno = dtbyBmc.Rows(i)("BM_NO").ToString()
                                BillItems.UserCode = HttpContext.Current.Session("UserCode").ToString().Trim
                                BillItems.PType = BillSubType

                                BillItems.SampleChar = dtbyBmc.Rows(i)("PGC_ALIAS").ToString() + barcharval
                                _genFun.ConvertToDate(_genFun.GetDateString(dtbyBmc.Rows(i)("SMC_DATE").ToString, "dd/MM/yyyy hh:mm tt"), BillItems.SampleDate, "dd/MM/yyyy hh:mm tt")
                                BillItems.ServiceNo = servino
                                BillItems.DocName = doctorname
                                BillItems.SampleType = dtbyBmc.Rows(i)("SAMPLE").ToString()
                                ilList.Add(BillItems)
                            End If

                        Next
                    Next

                    Dim RetunMess As String = ""
                    RetunMess = New SampleCollectionBLL().SaveBarCodeData(ilList)
                    If RetunMess.Trim.Length > 0 Then
                        strbcpath = RetunMess.Trim
                    Else
                        strbcpath = ""
                    End If
                End If
            End If
            Return strbcpath
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + Reflection.MethodBase.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Prepares DOS-mode printing of the ticked rows. With hdndosdetail "N", it stores the distinct
    ''' bill numbers and every ticked sub code as quoted lists and opens the preview. Otherwise it
    ''' first saves one detail DTO per ticked row through SavDosPrintDtlData, then opens the preview
    ''' only when that call returns non-empty text, or shows an error if it does not.
    ''' </summary>
    Protected Sub btnDosClick_ServerClick(sender As Object, e As EventArgs) Handles btnDosClick.ServerClick
        Dim billno As String = ""
        Dim subPdCodeVal As String = ""
        Dim Lstdtlarr As New List(Of String)
        Dim ArrList As New List(Of String)
        Dim SampleList As New List(Of DOSPrintDetlDto)
        Dim Absbillno As String
        Dim comma() As Char = {","c}
        Lstdtlarr.Clear()
        If hdndosdetail.Value = "N" Then

            For cnt As Integer = 0 To RptSampleData.Items.Count - 1
                If CType(RptSampleData.Items(cnt).FindControl("chkItems"), HtmlInputCheckBox).Checked = True Then
                    Lstdtlarr.Add(CType(RptSampleData.Items(cnt).FindControl("hidbmc_slno"), HtmlInputHidden).Value)
                    ' Sub codes are not de-duplicated: ticked rows B1/P1, B1/P2, B2/P1 give
                    ' hdnbslno "'B1','B2'" and hdnpdcodesub "'P1','P2','P1'".
                    subPdCodeVal = subPdCodeVal & "'" & CType(RptSampleData.Items(cnt).FindControl("hidsubpdcode"), HtmlInputHidden).Value & "',"
                End If
            Next

            Dim lstDtlarr_Val As List(Of String) = Lstdtlarr.Distinct.ToList()

            For Each val As String In lstDtlarr_Val
                billno = billno & "'" & val & "',"

            Next

            billno = billno.TrimEnd(comma)

            hdnbslno.Value = billno.TrimEnd(comma)
            hdnpdcodesub.Value = subPdCodeVal.TrimEnd(comma)
            ' With nothing ticked the hidden fields are empty, but the preview script is still
            ' registered.
            _genFun.RunScript(Me, "PrintPreviewDosMode();", True)
        Else
            For cnt As Integer = 0 To RptSampleData.Items.Count - 1
                If CType(RptSampleData.Items(cnt).FindControl("chkItems"), HtmlInputCheckBox).Checked = True Then
                    Dim objSample As New DOSPrintDetlDto

                    objSample.DPN_BMCSLNO = CType(RptSampleData.Items(cnt).FindControl("hidbmc_slno"), HtmlInputHidden).Value
                    objSample.DPC_SMCSLNO = CType(RptSampleData.Items(cnt).FindControl("hidSmcSlno"), HtmlInputHidden).Value
                    objSample.PD_CODE = CType(RptSampleData.Items(cnt).FindControl("hidMainpdcode"), HtmlInputHidden).Value
                    objSample.TSC_PDCODESUB = CType(RptSampleData.Items(cnt).FindControl("hidsubpdcode"), HtmlInputHidden).Value
                    SampleList.Add(objSample)
                    ArrList.Add(CType(RptSampleData.Items(cnt).FindControl("hidbmc_slno"), HtmlInputHidden).Value)

                End If
            Next
            Absbillno = ""
            Absbillno = (New SampleCollectionBLL).SavDosPrintDtlData(SampleList)

            ' The returned text is only tested for emptiness; the bill list sent to the preview is
            ' built from the ticked rows.
            If Absbillno.Trim.Length > 0 Then
                Dim notLstdtlarr_Val As List(Of String) = ArrList.Distinct.ToList()
                For Each val As String In notLstdtlarr_Val
                    billno = billno & "'" & val & "',"

                Next
                hdnbslno.Value = billno.TrimEnd(comma)
                _genFun.RunScript(Me, "PrintPreviewDosMode();", True)
            Else
                _genFun.RunScript(Me, "ShowError('Error','Error on DOS print');", True)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Fills the clinic filter. If the first hospital from Retrieve is not central, the list is
    ''' disabled and shows every hospital with no "--All--" entry. Otherwise it lists the active
    ''' multi-hospital rows after an "--All--" entry at index 0. CopyToDataTable throws when no row
    ''' is active, and nothing in this method catches it.
    ''' </summary>
    Private Sub FillClinic()
        Dim _hosp As New HospitalBLL
        Dim singleHos As HospitalDto = New HospitalDto
        Dim cri As New Criteria
        singleHos = _hosp.Retrieve(cri)(0)
        If Not singleHos.CentralHospital Then

            ddlClinic.Enabled = False
            Dim dt As DataTable
            dt = _hosp.RetrieveAsDt()
            ddlClinic.DataSource = dt
            ddlClinic.DataValueField = "HospitalCode"
            ddlClinic.DataTextField = "HospitalName"
            ddlClinic.DataBind()
        Else
            Dim MultiHospice = New MultiHospitalBLL

            Dim selected As DataTable = MultiHospice.RetrieveAsDt.Select("Active='Y'").CopyToDataTable
            If Not IsNothing(selected) Then
                ddlClinic.Enabled = True
                ddlClinic.DataSource = selected
                ddlClinic.DataValueField = "MH_CODE"
                ddlClinic.DataTextField = "MULTIHOSPITALNAME"
                ddlClinic.DataBind()
                ddlClinic.Items.Insert(0, "--All--")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the search-mode list. Bill#, Patient ID and Sample# are always added; Service# only
    ''' when EnableSrvceNosearch is "Y". A SearchSelection query value selects its option when that
    ''' option exists; any other value, including "SR" when Service# is off, falls back to Bill#.
    ''' The caption is set to "Bill#" whichever option is selected, and failures are only logged.
    ''' </summary>
    Sub FillcmbWiseSelection()
        Try
            Dim objBll As New LabResultBLL
            Dim Hcode As String = ""
            Hcode = ""

            If IsNothing(Session("LbCode")) Then
                Hcode = (New LabResultBLL).GetLabOutLet(Session("HoCode").ToString.Trim).Trim
            Else
                Hcode = Session("LbCode").ToString
            End If
            Dim objGen As LABParameterSettingDTO = objBll.GetLabParameter(Session("HoCode"), Hcode)
            Dim item As ListItem
            item = New ListItem("Bill# Wise", "BW")
            item.Attributes.Add("data-accesskey", "1")
            item.Attributes.Add("title", "Bill# [Alt+1]")
            cmbWiseSelection.Items.Add(item)

            item = New ListItem("Patient ID Wise", "PW")
            item.Attributes.Add("data-accesskey", "2")
            item.Attributes.Add("title", "Patient ID [Alt+2]")
            cmbWiseSelection.Items.Add(item)

            item = New ListItem("Sample# Wise", "SW")
            item.Attributes.Add("data-accesskey", "4")
            item.Attributes.Add("title", "Sample# [Alt+3]")
            cmbWiseSelection.Items.Add(item)

            If objGen.EnableSrvceNosearch = "Y" Then
                item = New ListItem("Service# Wise", "SR")
                item.Attributes.Add("data-accesskey", "6")
                item.Attributes.Add("title", "Service# [Alt+4]")
                cmbWiseSelection.Items.Add(item)
            End If

            Dim alwd As String = "BW,PW,SW,SR"
            If Not IsNothing(Request("SearchSelection")) Then
                ' Contains is a substring test on the allowed list, so the FindByValue lookup with
                ' its Bill# fallback is what finally rejects values that have no matching option.
                If alwd.Contains(Request("SearchSelection")) Then
                    item = If(cmbWiseSelection.Items.FindByValue(Request("SearchSelection").Trim), cmbWiseSelection.Items.FindByValue("BW"))
                Else
                    item = cmbWiseSelection.Items.FindByValue("BW")
                End If
            Else
                item = cmbWiseSelection.Items.FindByValue("BW")
            End If

            item.Selected = True
            divsearchname.InnerHtml = "Bill#"
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " + Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
