Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Public Class labresult_samplereceiptreject_aspx
        Inherits Global.LabResult_SampleReceiptReject
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/LabResult/SampleReceiptReject.aspx"
            If Not labresult_samplereceiptreject_aspx.__initialized Then
                labresult_samplereceiptreject_aspx.__stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/LabResult/SampleReceiptReject.aspx"
                dependencies(1) = "~/LabResult/SampleReceiptReject.aspx.vb"
                labresult_samplereceiptreject_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                labresult_samplereceiptreject_aspx.__initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim titleControl As New HtmlTitle()
            Return titleControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/NSStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery-DT-pagination.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim headControl As New HtmlHead("head")
            Dim titleControl As HtmlTitle = Me.__BuildControl__control3()
            Dim link1, link2, link3, link4, link5 As HtmlLink
            Dim parser As IParserAccessor = headControl
            parser.AddParsedSubObject(titleControl)
            link1 = Me.__BuildControl__control4()
            parser.AddParsedSubObject(link1)
            link2 = Me.__BuildControl__control5()
            parser.AddParsedSubObject(link2)
            link3 = Me.__BuildControl__control6()
            parser.AddParsedSubObject(link3)
            link4 = Me.__BuildControl__control7()
            parser.AddParsedSubObject(link4)
            link5 = Me.__BuildControl__control8()
            parser.AddParsedSubObject(link5)
            headControl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return headControl
        End Function

        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 349, True)
            parameterContainer.Controls(4).RenderControl(__w)
            __w.Write(vbCrLf & "    <script src=""../jqueryui/js/jquery.dataTables.js"" type=""text/javascript""></script>" & vbCrLf &
                      "    <script src=""../jqueryui/js/jquery-DT-pagination.js"" type=""text/javascript""></script>" & vbCrLf & "    ")
            parameterContainer.Controls(5).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 349, 29719, True)
            __w.Write(AuthReq)
            Me.WriteUTF8ResourceString(__w, 30068, 3116, True)
            __w.Write(AuthReq)
            Me.WriteUTF8ResourceString(__w, 33184, 258, True)
            __w.Write(AuthReq)
            Me.WriteUTF8ResourceString(__w, 33442, 987, True)
            __w.Write(AuthReq)
            Me.WriteUTF8ResourceString(__w, 34429, 4439, True)
            __w.Write(AuthReq)
            Me.WriteUTF8ResourceString(__w, 38868, 9361, True)
            __w.Write(Session("LbCode"))
            __w.Write("'" & vbCrLf & "            var HOCode = '")
            __w.Write(Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 48229, 4567, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            Me.ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            manager.ScriptMode = ScriptMode.Release
            Return manager
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"">" & vbCrLf &
                                                         "                Processing.. Please Wait...</div>" & vbCrLf & "        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim progress As New UpdateProgress()
            Me.divLoadMessage = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
            progress.ID = "divLoadMessage"
            Return progress
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnbmcslno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hdnbmcslno = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnbmcslno"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnSmcslno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hdnSmcslno = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnSmcslno"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPatName() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hidPatName = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidPatName"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPatno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hidPatno = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidPatno"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnCancelRemarksParam() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hdnCancelRemarksParam = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnCancelRemarksParam"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdndosdetail() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hdndosdetail = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdndosdetail"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnfilter() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.btnfilter = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnfilter"
            button.Value = "XX"
            CType(button, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivNurseStationSel() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.divNurseStationSel = div
            div.TemplateControl = Me
            div.ID = "divNurseStationSel"
            CType(div, IAttributeAccessor).SetAttribute("class", "LGShadow  ")
            CType(div, IAttributeAccessor).SetAttribute("style", "left: 0px; display: none;overflow-x:hidden;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnNSCode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hdnNSCode = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnNSCode"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbWiseSelection() As HtmlSelect
            Dim selectControl As New HtmlSelect()
            Me.cmbWiseSelection = selectControl
            selectControl.TemplateControl = Me
            selectControl.ID = "cmbWiseSelection"
            CType(selectControl, IAttributeAccessor).SetAttribute("class", "Search")
            CType(selectControl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            Return selectControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivsearchname() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.divsearchname = div
            div.TemplateControl = Me
            CType(div, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
            CType(div, IAttributeAccessor).SetAttribute("style", "  font-size: 12px; width: 100%;" & vbCrLf &
                                                        "                                    font-weight: bold; text-align: right; color: #464646;")
            div.ID = "divsearchname"
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                  Sample #" & vbCrLf & "                          "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtsearchval() As HtmlInputText
            Dim textBox As New HtmlInputText()
            Me.txtsearchval = textBox
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.ID = "txtsearchval"
            textBox.MaxLength = 15
            CType(textBox, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(textBox, IAttributeAccessor).SetAttribute("autofocus", "")
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 100%;min-width:50px; box-sizing:border-box; vertical-align: top;margin-top: -5px;")
            Return textBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnsearch() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.btnsearch = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnsearch"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            button.Value = "Search"
            CType(button, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRdpendingAll() As HtmlInputRadioButton
            Dim radio As New HtmlInputRadioButton()
            Me.RdpendingAll = radio
            radio.TemplateControl = Me
            CType(radio, IAttributeAccessor).SetAttribute("type", "radio")
            radio.Name = "radsearchA"
            radio.ID = "RdpendingAll"
            CType(radio, IAttributeAccessor).SetAttribute("class", "radclass")
            CType(radio, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;" & vbCrLf &
                                                          "                                            display: none;padding:2px;")
            radio.Checked = True
            Return radio
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRdpendingOp() As HtmlInputRadioButton
            Dim radio As New HtmlInputRadioButton()
            Me.RdpendingOp = radio
            radio.TemplateControl = Me
            CType(radio, IAttributeAccessor).SetAttribute("type", "radio")
            radio.Name = "radsearchA"
            radio.ID = "RdpendingOp"
            CType(radio, IAttributeAccessor).SetAttribute("class", "radclass")
            CType(radio, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;" & vbCrLf &
                                                          "                                            display: none;")
            Return radio
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRdPendingIp() As HtmlInputRadioButton
            Dim radio As New HtmlInputRadioButton()
            Me.RdPendingIp = radio
            radio.TemplateControl = Me
            CType(radio, IAttributeAccessor).SetAttribute("type", "radio")
            radio.Name = "radsearchA"
            CType(radio, IAttributeAccessor).SetAttribute("class", "radclass")
            radio.ID = "RdPendingIp"
            CType(radio, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;" & vbCrLf &
                                                          "                                            display: none;")
            Return radio
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDateFrom() As HtmlInputText
            Dim textBox As New HtmlInputText()
            Me.txtDateFrom = textBox
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            CType(textBox, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtDateFrom', 'ddmmyyyy')")
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 100%;min-width:70px !important ; box-sizing:border-box;" & vbCrLf &
                                                            "                                       ")
            textBox.ID = "txtDateFrom"
            Return textBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtToDate() As HtmlInputText
            Dim textBox As New HtmlInputText()
            Me.txtToDate = textBox
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            CType(textBox, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtToDate', 'ddmmyyyy')")
            textBox.ID = "txtToDate"
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 100%;min-width:70px !important ;box-sizing:border-box;")
            Return textBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnSearchS() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.BtnSearchS = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "BtnSearchS"
            CType(button, IAttributeAccessor).SetAttribute("style", "height:30px")
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "R")
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton nd")
            button.Value = "Search [Alt+R]"
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlddlClinic() As DropDownList
            Dim dropDown As New DropDownList()
            Me.ddlClinic = dropDown
            dropDown.TemplateControl = Me
            dropDown.ApplyStyleSheetSkin(Me)
            dropDown.ID = "ddlClinic"
            dropDown.AutoPostBack = True
            dropDown.CssClass = "Mandatory"
            CType(dropDown, IAttributeAccessor).SetAttribute("Style", "width: 100%;box-sizing:border-box; margin-top:0px; ")
            Return dropDown
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkAcceptedSamples() As HtmlInputCheckBox
            Dim checkBox As New HtmlInputCheckBox()
            Me.chkAcceptedSamples = checkBox
            CType(checkBox, IAttributeAccessor).SetAttribute("type", "checkbox")
            checkBox.ID = "chkAcceptedSamples"
            CType(checkBox, IAttributeAccessor).SetAttribute("class", "AcceptedSamples")
            Return checkBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivAcceptedSamples() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.divAcceptedSamples = div
            div.TemplateControl = Me
            CType(div, IAttributeAccessor).SetAttribute("style", "margin-left: 13%;")
            div.ID = "divAcceptedSamples"
            Dim checkBox As HtmlInputCheckBox
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            checkBox = Me.__BuildControlchkAcceptedSamples()
            parser.AddParsedSubObject(checkBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <label for=""chkAcceptedSamples"">" & vbCrLf &
                                                         "                                        Accepted Samples" & vbCrLf &
                                                         "                                    </label>" & vbCrLf & "                                "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(52796, 2448, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(15, 14)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                            <tr>" & vbCrLf & vbCrLf & "                               " & vbCrLf &
                                    "                                <td>" & vbCrLf & "                                    ")
            literal.SetStaticString(1, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 3%;"" title='")
            literal.SetStaticString(2, "'>" & vbCrLf & "                                        ")
            literal.SetStaticString(3, "                                        " & vbCrLf & "                                    </td>" & vbCrLf &
                                    "                                <td>" & vbCrLf & "                                    ")
            literal.SetStaticString(4, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap"">" & vbCrLf &
                                    "                                    ")
            literal.SetStaticString(5, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            literal.SetStaticString(6, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width:8%"">" & vbCrLf &
                                    "                                    ")
            literal.SetStaticString(7, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            literal.SetStaticString(8, vbCrLf & "                                </td>" & vbCrLf &
                                    "                                <td style="" white-space: nowrap; overflow: hidden; text-overflow: ellipsis;""" & vbCrLf &
                                    "                                    title=' ")
            literal.SetStaticString(9, "'>" & vbCrLf & "                                    ")
            literal.SetStaticString(10, vbCrLf & "                                </td>" & vbCrLf & "                                <td title=""   ")
            literal.SetStaticString(11, """>" & vbCrLf & "                                    ")
            literal.SetStaticString(12, vbCrLf & "                                </td>" & vbCrLf & "                                <td title=""")
            literal.SetStaticString(13, """>" & vbCrLf & "                                    ")
            literal.SetStaticString(14, vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""select"" style=""width: 13%;"">" & vbCrLf &
                                    "                                    ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control13
            Return literal
        End Function

        Public Sub __DataBind__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture))
            literal.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("MHC_DESC"), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(2, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("mhc_alias"), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(3, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("SMC_SLNO"), CultureInfo.CurrentCulture)))
            Dim dateFunctions As New GenFunction()
            literal.SetDataBoundString(4, HttpUtility.HtmlEncode(Convert.ToString(dateFunctions.GetDateString(CDate(Container.DataItem("SMC_DATE")), "dd/MM/yyyy hh:mm:ss tt"), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(5, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("BM_NO"), CultureInfo.CurrentCulture)))
            Dim paymentType As String
            If IsDBNull(Container.DataItem("BMC_CACR")) Then
                paymentType = ""
            ElseIf Container.DataItem("BMC_CACR") = "C" Then
                paymentType = "Cash"
            ElseIf Container.DataItem("BMC_CACR") = "R" Then
                paymentType = "Credit"
            ElseIf Container.DataItem("BMC_CACR") = "I" Then
                paymentType = "In Patient"
            ElseIf Container.DataItem("BMC_CACR") = "O" Then
                paymentType = "OP Patient"
            ElseIf Container.DataItem("BMC_CACR") = "M" Then
                paymentType = "Complementory"
            Else
                paymentType = ""
            End If
            literal.SetDataBoundString(6, Convert.ToString(paymentType, CultureInfo.CurrentCulture))
            literal.SetDataBoundString(7, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimData(Container.DataItem("PT_NO")), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(8, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("PTC_NAME"), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(9, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimData(Container.DataItem("PTC_NAME")), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(10, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("MainTest"), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(11, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimData(Container.DataItem("MainTest")), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(12, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("PDC_DESC"), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(13, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimData(Container.DataItem("PDC_DESC")), CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlSelect
            Dim selectControl As New HtmlSelect()
            selectControl.TemplateControl = Me
            selectControl.ID = "selWorkGroup"
            CType(selectControl, IAttributeAccessor).SetAttribute("style", "width: 125px; font-size: 12px;")
            Return selectControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            span.TemplateControl = Me
            span.ID = "spnError"
            CType(span, IAttributeAccessor).SetAttribute("style", "color: Red;")
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("Test not mapped"))
            Return span
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlInputCheckBox
            Dim checkBox As New HtmlInputCheckBox()
            checkBox.TemplateControl = Me
            CType(checkBox, IAttributeAccessor).SetAttribute("type", "checkbox")
            checkBox.ID = "ChkItems"
            CType(checkBox, IAttributeAccessor).SetAttribute("onclick", "CheckSameData(this);")
            AddHandler checkBox.DataBinding, AddressOf Me.__DataBinding__control16
            Return checkBox
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim checkBox As HtmlInputCheckBox = CType(sender, HtmlInputCheckBox)
            Dim Container As RepeaterItem = CType(checkBox.BindingContainer, RepeaterItem)
            checkBox.Disabled = Not IsDBNull(Container.DataItem("TSC_WORKLISTNO"))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidbmc_slno"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control17
            Return hidden
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("BMC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidSmcSlno"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control18
            Return hidden
        End Function

        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("SMC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidbmccount"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control19
            Return hidden
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("BMC_CNT"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidMainpdcode"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control20
            Return hidden
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("PD_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidsubpdcode"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control21
            Return hidden
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("SMC_TSCPDCODE"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnAcceptStatus"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control22
            Return hidden
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("ACCEPTSTATUS"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidSampleType"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control23
            Return hidden
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("SAMPLE"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputText
            Dim textBox As New HtmlInputText()
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.ID = "txtworkno"
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 70%; border: none;")
            CType(textBox, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(textBox, IAttributeAccessor).SetAttribute("data-lastno", "")
            AddHandler textBox.DataBinding, AddressOf Me.__DataBinding__control24
            Return textBox
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim textBox As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(textBox.BindingContainer, RepeaterItem)
            textBox.Value = Convert.ToString(Container.DataItem("TSC_WORKLISTNO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidwgcode"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control25
            Return hidden
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("WG_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As Control)
            Dim rowLiteral As DataBoundLiteralControl = Me.__BuildControl__control13()
            Dim acceptStatus, sampleType As HtmlInputHidden
            Dim workNo As HtmlInputText
            Dim workGroupCode As HtmlInputHidden
            Dim workGroup As HtmlSelect
            Dim errorSpan As HtmlGenericControl
            Dim itemCheck As HtmlInputCheckBox
            Dim billSlno, sampleSlno, billCount, mainCode, subCode As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(rowLiteral)
            workGroup = Me.__BuildControl__control14()
            parser.AddParsedSubObject(workGroup)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            errorSpan = Me.__BuildControl__control15()
            parser.AddParsedSubObject(errorSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf &
                                                         "                                <td style=""width:7%;"" class=""select"">" & vbCrLf &
                                                         "                                    " & vbCrLf & "                                    "))
            itemCheck = Me.__BuildControl__control16()
            parser.AddParsedSubObject(itemCheck)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            billSlno = Me.__BuildControl__control17()
            parser.AddParsedSubObject(billSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            sampleSlno = Me.__BuildControl__control18()
            parser.AddParsedSubObject(sampleSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            billCount = Me.__BuildControl__control19()
            parser.AddParsedSubObject(billCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            mainCode = Me.__BuildControl__control20()
            parser.AddParsedSubObject(mainCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            subCode = Me.__BuildControl__control21()
            parser.AddParsedSubObject(subCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            acceptStatus = Me.__BuildControl__control22()
            parser.AddParsedSubObject(acceptStatus)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            sampleType = Me.__BuildControl__control23()
            parser.AddParsedSubObject(sampleType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf &
                                                         "                                <td style=""width: 8%;"">" & vbCrLf & "                                    "))
            workNo = Me.__BuildControl__control24()
            parser.AddParsedSubObject(workNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            workGroupCode = Me.__BuildControl__control25()
            parser.AddParsedSubObject(workGroupCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                  " & vbCrLf &
                                                         "                            </tr>" & vbCrLf & "                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </tbody>" & vbCrLf &
                                                         "                            </table>" & vbCrLf & "                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRptSampleData() As Repeater
            Dim rpt As New Repeater()
            Me.RptSampleData = rpt
            rpt.TemplateControl = Me
            rpt.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            rpt.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control26))
            rpt.ID = "RptSampleData"
            Return rpt
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtRjectReason() As HtmlInputText
            Dim textBox As New HtmlInputText()
            Me.txtRjectReason = textBox
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.ID = "txtRjectReason"
            textBox.MaxLength = 250
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 97%;")
            CType(textBox, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(textBox, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return textBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivRejReason() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.divRejReason = div
            div.TemplateControl = Me
            div.ID = "divRejReason"
            Dim reasonText As HtmlInputText
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            reasonText = Me.__BuildControltxtRjectReason()
            parser.AddParsedSubObject(reasonText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlddlRejectReason() As DropDownList
            Dim dropDown As New DropDownList()
            Me.ddlRejectReason = dropDown
            dropDown.ApplyStyleSheetSkin(Me)
            CType(dropDown, IAttributeAccessor).SetAttribute("class", "Mandatory")
            dropDown.ID = "ddlRejectReason"
            CType(dropDown, IAttributeAccessor).SetAttribute("Style", "width: 97%;" & vbCrLf & "                                        padding: 1px;")
            Return dropDown
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivRejReasonMaster() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.divRejReasonMaster = div
            div.TemplateControl = Me
            div.ID = "divRejReasonMaster"
            Dim reasonList As DropDownList
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            reasonList = Me.__BuildControlddlRejectReason()
            parser.AddParsedSubObject(reasonList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtinformedto() As HtmlInputText
            Dim textBox As New HtmlInputText()
            Me.txtinformedto = textBox
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.MaxLength = 100
            textBox.ID = "txtinformedto"
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 97%;")
            Return textBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtactionrequired() As HtmlInputText
            Dim textBox As New HtmlInputText()
            Me.txtactionrequired = textBox
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.MaxLength = 250
            textBox.ID = "txtactionrequired"
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 97%;")
            Return textBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf &
                "                                <table cellpadding=""2"" id=""tblSampleData"" class=""CommonTable"" cellspacing=""0"" border=""0"" width=""100%""" & vbCrLf &
                "                                    style=""padding:0px;margin-top:0px"">" & vbCrLf &
                "                                    <thead>" & vbCrLf &
                "                                        <tr >" & vbCrLf &
                "                                            <th style=""width: 1%;"">" & vbCrLf &
                "                                                <b>S#</b>" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 33%;"">" & vbCrLf &
                "                                                <b>Procedure</b>" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 33%;"">" & vbCrLf &
                "                                                <b style=""width:40%;display:inline-block;"">Sample#</b>" & vbCrLf &
                "                                                <input type=""checkbox"" id=""chkCheckAll"" style="""" /><label for=""chkCheckAll"">All</label>" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 33%;"">" & vbCrLf &
                "                                                <b>Reason</b>" & vbCrLf &
                "                                                <div ")
            literal.SetStaticString(1, ">" & vbCrLf & "                                                    ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control28
            Return literal
        End Function

        Public Sub __DataBind__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(IIf(hdnCancelRemarksParam.Value = "Y", "style='display:none;text-align: right;padding-right: 23px;width: 50%;float: right;'", ""), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlInputCheckBox
            Dim checkBox As New HtmlInputCheckBox()
            checkBox.TemplateControl = Me
            CType(checkBox, IAttributeAccessor).SetAttribute("type", "checkbox")
            checkBox.ID = "chkCopyToAll"
            CType(checkBox, IAttributeAccessor).SetAttribute("class", "CopyToAll")
            Return checkBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(ByVal __ctrl As Control)
            Dim headerLiteral As DataBoundLiteralControl = Me.__BuildControl__control28()
            Dim copyToAll As HtmlInputCheckBox
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(headerLiteral)
            copyToAll = Me.__BuildControl__control29()
            parser.AddParsedSubObject(copyToAll)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(55244, 496, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                <tr>" & vbCrLf & "                                    <td style=""width: 1%;"">" & vbCrLf &
                                    "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control31
            Return literal
        End Function

        Public Sub __DataBind__control31(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "hidSlno"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control32
            Return hidden
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(3, 2)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 33%;"" title='")
            literal.SetStaticString(1, "'>" & vbCrLf & "                                        ")
            literal.SetStaticString(2, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control33
            Return literal
        End Function

        Public Sub __DataBind__control33(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("SUB"), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(Me.TrimData(Container.DataItem("SUB")), CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidSubName"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control34
            Return hidden
        End Function

        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("SUB"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HtmlInputText
            Dim textBox As New HtmlInputText()
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            CType(textBox, IAttributeAccessor).SetAttribute("style", "border: none; width: 40%;")
            textBox.ID = "txtSampleNo"
            CType(textBox, IAttributeAccessor).SetAttribute("readonly", "readonly")
            AddHandler textBox.DataBinding, AddressOf Me.__DataBinding__control35
            Return textBox
        End Function

        Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As EventArgs)
            Dim textBox As HtmlInputText = CType(sender, HtmlInputText)
            Dim Container As RepeaterItem = CType(textBox.BindingContainer, RepeaterItem)
            textBox.Value = Convert.ToString(Container.DataItem("SMC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HtmlInputCheckBox
            Dim checkBox As New HtmlInputCheckBox()
            checkBox.TemplateControl = Me
            CType(checkBox, IAttributeAccessor).SetAttribute("type", "checkbox")
            checkBox.ID = "ChkGenSlno"
            CType(checkBox, IAttributeAccessor).SetAttribute("class", "ChkGenSlno")
            AddHandler checkBox.DataBinding, AddressOf Me.__DataBinding__control36
            Return checkBox
        End Function

        Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
            Dim checkBox As HtmlInputCheckBox = CType(sender, HtmlInputCheckBox)
            Dim Container As RepeaterItem = CType(checkBox.BindingContainer, RepeaterItem)
            checkBox.Checked = CBool(IIf(Container.DataItem("SMC_MARKED") = "Y", True, False))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidsmcmarked"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control37
            Return hidden
        End Function

        Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("SMC_MARKED"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 33%;"">" & vbCrLf &
                                    "                                        " & vbCrLf & "                                        <div ")
            literal.SetStaticString(1, ">" & vbCrLf & "                                            ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control38
            Return literal
        End Function

        Public Sub __DataBind__control38(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(IIf(hdnCancelRemarksParam.Value = "Y", "style='display:none'", ""), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As TextBox
            Dim reasonBox As New TextBox()
            reasonBox.TemplateControl = Me
            reasonBox.ApplyStyleSheetSkin(Me)
            reasonBox.ID = "txtreason"
            reasonBox.CssClass = "Reason"
            CType(reasonBox, IAttributeAccessor).SetAttribute("onblur", "checkLength(this, '50')")
            CType(reasonBox, IAttributeAccessor).SetAttribute("onkeyDown", "checkTextAreaMaxLength(this,event,'50');")
            reasonBox.TextMode = TextBoxMode.MultiLine
            CType(reasonBox, IAttributeAccessor).SetAttribute("Style", "resize: none; width: 93%; height: 16px;")
            Return reasonBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                        </div>" & vbCrLf & "                                        <div ")
            literal.SetStaticString(1, ">" & vbCrLf & "                                            ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control40
            Return literal
        End Function

        Public Sub __DataBind__control40(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(IIf(hdnCancelRemarksParam.Value = "N", "style='display:none'", ""), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As DropDownList
            Dim dropDown As New DropDownList()
            dropDown.TemplateControl = Me
            dropDown.ApplyStyleSheetSkin(Me)
            dropDown.ID = "ddlCancelreason"
            CType(dropDown, IAttributeAccessor).SetAttribute("Style", "width: 100%; padding: 1px;")
            Return dropDown
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidSampleDate"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control42
            Return hidden
        End Function

        Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(DataBinder.Eval(Container.DataItem, "SMC_DATE", "{0:d/M/yyyy hh:mm:ss tt}"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidbmc_slno"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control43
            Return hidden
        End Function

        Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("BMC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidMainpdcode"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control44
            Return hidden
        End Function

        Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("PD_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidsubpdcode"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control45
            Return hidden
        End Function

        Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("SMC_TSCPDCODE"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidbmccount"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control46
            Return hidden
        End Function

        Public Sub __DataBinding__control46(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("BMC_CNT"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidSmcSlno"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control47
            Return hidden
        End Function

        Public Sub __DataBinding__control47(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(Container.DataItem("SMC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As Control)
            Dim rowLiteral As DataBoundLiteralControl = Me.__BuildControl__control31()
            Dim dropDownLiteral As DataBoundLiteralControl
            Dim cancelReason As DropDownList
            Dim sampleDate, billSlno, mainCode, subCode, billCount, sampleSlno, rowSlno As HtmlInputHidden
            Dim nameLiteral As DataBoundLiteralControl
            Dim subName As HtmlInputHidden
            Dim sampleNo As HtmlInputText
            Dim generateCheck As HtmlInputCheckBox
            Dim markedHidden As HtmlInputHidden
            Dim reasonLiteral As DataBoundLiteralControl
            Dim reasonBox As TextBox
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(rowLiteral)
            rowSlno = Me.__BuildControl__control32()
            parser.AddParsedSubObject(rowSlno)
            nameLiteral = Me.__BuildControl__control33()
            parser.AddParsedSubObject(nameLiteral)
            subName = Me.__BuildControl__control34()
            parser.AddParsedSubObject(subName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf &
                                                         "                                    <td style=""width: 33%;"">" & vbCrLf & "                                        "))
            sampleNo = Me.__BuildControl__control35()
            parser.AddParsedSubObject(sampleNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            generateCheck = Me.__BuildControl__control36()
            parser.AddParsedSubObject(generateCheck)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            markedHidden = Me.__BuildControl__control37()
            parser.AddParsedSubObject(markedHidden)
            reasonLiteral = Me.__BuildControl__control38()
            parser.AddParsedSubObject(reasonLiteral)
            reasonBox = Me.__BuildControl__control39()
            parser.AddParsedSubObject(reasonBox)
            dropDownLiteral = Me.__BuildControl__control40()
            parser.AddParsedSubObject(dropDownLiteral)
            cancelReason = Me.__BuildControl__control41()
            parser.AddParsedSubObject(cancelReason)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & "                                        "))
            sampleDate = Me.__BuildControl__control42()
            parser.AddParsedSubObject(sampleDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            billSlno = Me.__BuildControl__control43()
            parser.AddParsedSubObject(billSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            mainCode = Me.__BuildControl__control44()
            parser.AddParsedSubObject(mainCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            subCode = Me.__BuildControl__control45()
            parser.AddParsedSubObject(subCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            billCount = Me.__BuildControl__control46()
            parser.AddParsedSubObject(billCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            sampleSlno = Me.__BuildControl__control47()
            parser.AddParsedSubObject(sampleSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf &
                                                         "                                </tr>" & vbCrLf & "                            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control48(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </tbody>" & vbCrLf &
                                                         "                                </table>" & vbCrLf & "                            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRptSample() As Repeater
            Dim rpt As New Repeater()
            Me.RptSample = rpt
            rpt.TemplateControl = Me
            rpt.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control27))
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control30))
            rpt.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control48))
            rpt.ID = "RptSample"
            Return rpt
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivNotes() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.divNotes = div
            div.TemplateControl = Me
            CType(div, IAttributeAccessor).SetAttribute("style", "float: left;width:25%;box-sizing:border-box; margin-top: 10px; color: rgb(66, 66, 68);")
            div.ID = "divNotes"
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        NB: Click on the row to cancel the sample" & vbCrLf & "                    "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtGenerate() As HtmlButton
            Dim button As New HtmlButton()
            Me.btGenerate = button
            button.TemplateControl = Me
            button.ID = "btGenerate"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton nd")
            CType(button, IAttributeAccessor).SetAttribute("name", "btGenerate")
            CType(button, IAttributeAccessor).SetAttribute("style", " width: 150px;height:30px;")
            CType(button, IAttributeAccessor).SetAttribute("tabindex", "4")
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl("Generate Work# [Alt+G]"))
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As HtmlButton
            Dim button As New HtmlButton()
            Me.btSave = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btSave"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton nd")
            CType(button, IAttributeAccessor).SetAttribute("style", "width:100px;" & vbCrLf & "                        display: inline;height:30px;")
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl("Accept [Alt+A]"))
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnbarCode() As HtmlButton
            Dim button As New HtmlButton()
            Me.btnbarCode = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnbarCode"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton nd eventbarcode")
            CType(button, IAttributeAccessor).SetAttribute("style", "display: inline;height:30px;")
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl("Barcode [Alt+B] "))
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnDosprint() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.btnDosprint = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnDosprint"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(button, IAttributeAccessor).SetAttribute("style", "width:100px;" & vbCrLf & "                      display: inline;")
            button.Value = " Dos Print "
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnReject() As HtmlButton
            Dim button As New HtmlButton()
            Me.btnReject = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnReject"
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "J")
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton nd")
            CType(button, IAttributeAccessor).SetAttribute("style", "width:100px;" & vbCrLf & "                      display: inline;height:30px;")
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl("Reject [Alt+J]"))
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnDummyClick() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.btnDummyClick = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnDummyClick"
            CType(button, IAttributeAccessor).SetAttribute("style", "display:none;")
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnDosClick() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.btnDosClick = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnDosClick"
            CType(button, IAttributeAccessor).SetAttribute("style", "display:none;")
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnbslno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hdnbslno = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnbslno"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnpdcodesub() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hdnpdcodesub = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnpdcodesub"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnsmslno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hdnsmslno = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnsmslno"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltbdybarcode() As HtmlGenericControl
            Dim tbody As New HtmlGenericControl("tbody")
            Me.tbdybarcode = tbody
            tbody.TemplateControl = Me
            tbody.ID = "tbdybarcode"
            Dim parser As IParserAccessor = tbody
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return tbody
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim filterButton As HtmlInputButton = Me.__BuildControlbtnfilter()
            Dim pendingIp As HtmlInputRadioButton
            Dim dateFrom, dateTo As HtmlInputText
            Dim searchS As HtmlInputButton
            Dim clinic As DropDownList
            Dim acceptedDiv As HtmlGenericControl
            Dim sampleDataRpt As Repeater
            Dim rejReasonDiv, rejReasonMasterDiv As HtmlGenericControl
            Dim informedTo As HtmlInputText
            Dim nurseStationDiv As HtmlGenericControl
            Dim actionRequired As HtmlInputText
            Dim sampleRpt As Repeater
            Dim notesDiv As HtmlGenericControl
            Dim generateButton, saveButton, barcodeButton As HtmlButton
            Dim dosPrintButton As HtmlInputButton
            Dim rejectButton As HtmlButton
            Dim dummyButton, dosButton As HtmlInputButton
            Dim nsCode, bslno, pdcodeSub, smslno As HtmlInputHidden
            Dim barcodeBody As HtmlGenericControl
            Dim wiseSelection As HtmlSelect
            Dim searchNameDiv As HtmlGenericControl
            Dim searchValue As HtmlInputText
            Dim searchButton As HtmlInputButton
            Dim pendingAll, pendingOp As HtmlInputRadioButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(filterButton)
            nurseStationDiv = Me.__BuildControldivNurseStationSel()
            parser.AddParsedSubObject(nurseStationDiv)
            nsCode = Me.__BuildControlhdnNSCode()
            parser.AddParsedSubObject(nsCode)
            wiseSelection = Me.__BuildControlcmbWiseSelection()
            parser.AddParsedSubObject(wiseSelection)
            searchNameDiv = Me.__BuildControldivsearchname()
            parser.AddParsedSubObject(searchNameDiv)
            searchValue = Me.__BuildControltxtsearchval()
            parser.AddParsedSubObject(searchValue)
            searchButton = Me.__BuildControlbtnsearch()
            parser.AddParsedSubObject(searchButton)
            pendingAll = Me.__BuildControlRdpendingAll()
            parser.AddParsedSubObject(pendingAll)
            pendingOp = Me.__BuildControlRdpendingOp()
            parser.AddParsedSubObject(pendingOp)
            pendingIp = Me.__BuildControlRdPendingIp()
            parser.AddParsedSubObject(pendingIp)
            dateFrom = Me.__BuildControltxtDateFrom()
            parser.AddParsedSubObject(dateFrom)
            dateTo = Me.__BuildControltxtToDate()
            parser.AddParsedSubObject(dateTo)
            searchS = Me.__BuildControlBtnSearchS()
            parser.AddParsedSubObject(searchS)
            clinic = Me.__BuildControlddlClinic()
            parser.AddParsedSubObject(clinic)
            acceptedDiv = Me.__BuildControldivAcceptedSamples()
            parser.AddParsedSubObject(acceptedDiv)
            sampleDataRpt = Me.__BuildControlRptSampleData()
            parser.AddParsedSubObject(sampleDataRpt)
            rejReasonDiv = Me.__BuildControldivRejReason()
            parser.AddParsedSubObject(rejReasonDiv)
            rejReasonMasterDiv = Me.__BuildControldivRejReasonMaster()
            parser.AddParsedSubObject(rejReasonMasterDiv)
            informedTo = Me.__BuildControltxtinformedto()
            parser.AddParsedSubObject(informedTo)
            actionRequired = Me.__BuildControltxtactionrequired()
            parser.AddParsedSubObject(actionRequired)
            sampleRpt = Me.__BuildControlRptSample()
            parser.AddParsedSubObject(sampleRpt)
            notesDiv = Me.__BuildControldivNotes()
            parser.AddParsedSubObject(notesDiv)
            generateButton = Me.__BuildControlbtGenerate()
            parser.AddParsedSubObject(generateButton)
            saveButton = Me.__BuildControlbtSave()
            parser.AddParsedSubObject(saveButton)
            barcodeButton = Me.__BuildControlbtnbarCode()
            parser.AddParsedSubObject(barcodeButton)
            dosPrintButton = Me.__BuildControlbtnDosprint()
            parser.AddParsedSubObject(dosPrintButton)
            rejectButton = Me.__BuildControlbtnReject()
            parser.AddParsedSubObject(rejectButton)
            dummyButton = Me.__BuildControlbtnDummyClick()
            parser.AddParsedSubObject(dummyButton)
            dosButton = Me.__BuildControlbtnDosClick()
            parser.AddParsedSubObject(dosButton)
            bslno = Me.__BuildControlhdnbslno()
            parser.AddParsedSubObject(bslno)
            pdcodeSub = Me.__BuildControlhdnpdcodesub()
            parser.AddParsedSubObject(pdcodeSub)
            smslno = Me.__BuildControlhdnsmslno()
            parser.AddParsedSubObject(smslno)
            barcodeBody = Me.__BuildControltbdybarcode()
            parser.AddParsedSubObject(barcodeBody)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control10))
        End Sub

        Private Sub __Render__control10(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf & "                <input type=""submit"" id=""subbtn"" value=""XX"" style=""display: none;"" />" & vbCrLf & "                ")
            parameterContainer.Controls(0).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 55740, 1788, True)
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "                                            ")
            parameterContainer.Controls(2).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 57528, 533, True)
            parameterContainer.Controls(3).RenderControl(__w)
            __w.Write(vbCrLf & "                                            </td>" & vbCrLf &
                      "                                            <td style=""width:25%;text-align:right;"">" & vbCrLf &
                      "                                                ")
            parameterContainer.Controls(4).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 58061, 317, True)
            parameterContainer.Controls(5).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 58378, 544, True)
            parameterContainer.Controls(6).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 58922, 673, True)
            parameterContainer.Controls(7).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 59595, 455, True)
            parameterContainer.Controls(8).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 60050, 453, True)
            parameterContainer.Controls(9).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 60503, 783, True)
            parameterContainer.Controls(10).RenderControl(__w)
            __w.Write(vbCrLf & "                                            </td>" & vbCrLf &
                      "                                            <td>" & vbCrLf &
                      "                                                   <b>To</b>" & vbCrLf &
                      "                                    ")
            parameterContainer.Controls(11).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 61286, 385, True)
            parameterContainer.Controls(12).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 61671, 596, True)
            parameterContainer.Controls(13).RenderControl(__w)
            __w.Write(vbCrLf & "                            </td>" & vbCrLf & "                                 <td style=""width:40%;"">")
            parameterContainer.Controls(14).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 62267, 382, True)
            parameterContainer.Controls(15).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 62649, 473, True)
            __w.Write(Session("UserName"))
            Me.WriteUTF8ResourceString(__w, 63122, 838, True)
            parameterContainer.Controls(16).RenderControl(__w)
            __w.Write(vbCrLf & "                                ")
            parameterContainer.Controls(17).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 63960, 283, True)
            parameterContainer.Controls(18).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 64243, 286, True)
            parameterContainer.Controls(19).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 64529, 414, True)
            parameterContainer.Controls(20).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 64943, 521, True)
            parameterContainer.Controls(21).RenderControl(__w)
            __w.Write(vbCrLf & "                    <div style=""width:70%;box-sizing:border-box;float:right;text-align:right"">" & vbCrLf & "                    ")
            parameterContainer.Controls(22).RenderControl(__w)
            __w.Write(vbCrLf & vbCrLf & "                    ")
            parameterContainer.Controls(23).RenderControl(__w)
            __w.Write(vbCrLf & "                     ")
            parameterContainer.Controls(24).RenderControl(__w)
            __w.Write(vbCrLf & "                     ")
            parameterContainer.Controls(25).RenderControl(__w)
            __w.Write(vbCrLf & "                    ")
            parameterContainer.Controls(26).RenderControl(__w)
            __w.Write(vbCrLf & "                    ")
            parameterContainer.Controls(27).RenderControl(__w)
            __w.Write(vbCrLf & "                     ")
            parameterContainer.Controls(28).RenderControl(__w)
            __w.Write(vbCrLf & "                    <button name=""CloseButton"" type=""button"" class=""NewButton nd"" id=""CloseButton""" & vbCrLf &
                      "                        style=""width:100px;height:30px;"" tabindex=""5"" > Close [Alt+O] </button>" & vbCrLf &
                      "                    ")
            parameterContainer.Controls(29).RenderControl(__w)
            __w.Write(vbCrLf & "                     ")
            parameterContainer.Controls(30).RenderControl(__w)
            __w.Write(vbCrLf & "                     ")
            parameterContainer.Controls(31).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 65464, 713, True)
            parameterContainer.Controls(32).RenderControl(__w)
            __w.Write(vbCrLf & "                                </table>" & vbCrLf &
                      "                            </div>" & vbCrLf &
                      "                  <div id=""divPrint"" style=""display: none; font-size: 14px;"">" & vbCrLf &
                      "                    Are you sure want to Print?</div>" & vbCrLf &
                      "            ")
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            Me.UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
            panel.ID = "UpdatePanel1"
            Return panel
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim formControl As New HtmlForm()
            Me.form1 = formControl
            formControl.ID = "form1"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim bmcSlno, smcSlno, patName, patNo, cancelRemarks, dosDetail As HtmlInputHidden
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = formControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            manager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "     "))
            progress = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "       " & vbCrLf & vbCrLf & "    "))
            bmcSlno = Me.__BuildControlhdnbmcslno()
            parser.AddParsedSubObject(bmcSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            smcSlno = Me.__BuildControlhdnSmcslno()
            parser.AddParsedSubObject(smcSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            patName = Me.__BuildControlhidPatName()
            parser.AddParsedSubObject(patName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            patNo = Me.__BuildControlhidPatno()
            parser.AddParsedSubObject(patNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            cancelRemarks = Me.__BuildControlhdnCancelRemarksParam()
            parser.AddParsedSubObject(cancelRemarks)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            dosDetail = Me.__BuildControlhdndosdetail()
            parser.AddParsedSubObject(dosDetail)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "     <div id=""SummaryDiv"" style=""height: 500px; width: 100%;box-sizing:border-box; padding: 1px;margin-top: 36px;padding:4px;"">" & vbCrLf & "        "))
            panel = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & vbCrLf & "    </div>" & vbCrLf & "    "))
            Return formControl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As labresult_samplereceiptreject_aspx)
            Me.InitializeCulture()
            Dim headControl As HtmlHead
            Dim formControl As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf &
                "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf &
                "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            headControl = Me.__BuildControl__control2()
            parser.AddParsedSubObject(headControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<body>" & vbCrLf & "    "))
            formControl = Me.__BuildControlform1()
            parser.AddParsedSubObject(formControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>"))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(labresult_samplereceiptreject_aspx.__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(labresult_samplereceiptreject_aspx.__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 590079321
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
