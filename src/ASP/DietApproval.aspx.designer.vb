Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Public Class dietary_dietapproval_aspx
        Inherits Global.Dietary_DietApproval

        Private Shared initialized As Boolean
        Private Shared wrappedFileDependencies As Object

        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Dietary/DietApproval.aspx"
            If Not initialized Then
                Dim dependencies(1) As String
                dependencies(0) = "~/Dietary/DietApproval.aspx"
                dependencies(1) = "~/Dietary/DietApproval.aspx.vb"
                wrappedFileDependencies = GetWrappedFileDependencies(dependencies)
                initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        Private Function BuildTitle() As HtmlTitle
            Dim title As New HtmlTitle()
            Dim parser As IParserAccessor = title
            parser.AddParsedSubObject(New LiteralControl("Diet Approval"))
            Return title
        End Function

        Private Function BuildEmrStyleLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            Dim attributes As IAttributeAccessor = link
            attributes.SetAttribute("rel", "stylesheet")
            attributes.SetAttribute("type", "text/css")
            Return link
        End Function

        Private Function BuildJQueryUiStyleLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            Dim attributes As IAttributeAccessor = link
            attributes.SetAttribute("rel", "stylesheet")
            Return link
        End Function

        Private Function BuildPatientRecordStyleLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            Dim attributes As IAttributeAccessor = link
            attributes.SetAttribute("rel", "stylesheet")
            attributes.SetAttribute("type", "text/css")
            Return link
        End Function

        Private Function BuildHead() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim title As HtmlTitle = BuildTitle()
            Dim emrStyle, jqueryUiStyle, patientRecordStyle As HtmlLink
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(title)
            emrStyle = BuildEmrStyleLink()
            parser.AddParsedSubObject(emrStyle)
            jqueryUiStyle = BuildJQueryUiStyleLink()
            parser.AddParsedSubObject(jqueryUiStyle)
            patientRecordStyle = BuildPatientRecordStyleLink()
            parser.AddParsedSubObject(patientRecordStyle)
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf RenderHead))
            Return head
        End Function

        Private Sub RenderHead(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(writer)
            parameterContainer.Controls(1).RenderControl(writer)
            parameterContainer.Controls(2).RenderControl(writer)
            writer.Write(vbCrLf &
                "    <script type=""text/javascript"" src=""../jqueryui/js/jquery-1.9.0.js""></script>" & vbCrLf &
                "    <script type=""text/javascript"" src=""../jqueryui/js/jquery-ui-1.10.0.custom.js""></script>" & vbCrLf &
                "    <script type=""text/javascript"" src=""../Dietary/DietApproval.js""></script>" & vbCrLf &
                "    ")
            parameterContainer.Controls(3).RenderControl(writer)
            writer.Write(vbCrLf &
                "    <script type=""text/javascript"">" & vbCrLf &
                "        var DboString ='")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("DietGroup")))
            writer.Write("';" & vbCrLf &
                vbCrLf &
                "        function ShowCancelDietConfirmMsg(action, Dbslno) {" & vbCrLf &
                "            var dboAction = """";" & vbCrLf &
                "            var ConfirmMsg = """";" & vbCrLf &
                "            var ShowMsg = """"" & vbCrLf &
                "            if (action == ""CancelDiet"") {" & vbCrLf &
                "                dboAction = ""to Cancel""" & vbCrLf &
                "                ShowMsg = ""Diet""" & vbCrLf &
                "                ConfirmMsg = ""Diet has been Cancelled For this Patient""" & vbCrLf &
                "            }" & vbCrLf &
                vbCrLf &
                "            $(""#divCancelDietMsgBox"").dialog({" & vbCrLf &
                "                title: dboAction + ' ' + ShowMsg + ' ' + ""Confirmation""," & vbCrLf &
                "                position: ['middle', 40]," & vbCrLf &
                "                resizable: false," & vbCrLf &
                "                modal: true," & vbCrLf &
                "                width: 362," & vbCrLf &
                "                ""maxHeight"": 470," & vbCrLf &
                "                buttons: {" & vbCrLf &
                "                    ""Yes"": function () {" & vbCrLf &
                vbCrLf &
                "                        $(this).dialog(""close"");" & vbCrLf &
                "                        $.ajax({" & vbCrLf &
                "                            url: ""../Dietary/Diet_Approval_Sql.aspx/CancelDietBydbo""," & vbCrLf &
                "                            data: ""{'DboSlNo':'"" + Dbslno + ""','DboAction':'"" + action + ""'}""," & vbCrLf &
                "                            dataType: ""json""," & vbCrLf &
                "                            type: ""POST""," & vbCrLf &
                "                            contentType: ""application/json; charset=utf-8""," & vbCrLf &
                "                            success: function (response) {" & vbCrLf &
                "                                var data = response.d;" & vbCrLf &
                "                                if (data.length > 0) {" & vbCrLf &
                "                                    ShowMessageBox('', data, 'Message');" & vbCrLf &
                "                                    return;" & vbCrLf &
                vbCrLf &
                "                                }" & vbCrLf &
                "                                else {" & vbCrLf &
                "                                    ShowMessageBox('Information', ConfirmMsg, ""Information"");" & vbCrLf &
                "                                    funcGetDietApp('")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("DietGroup")))
            writer.Write("');" & vbCrLf &
                "                                    return;" & vbCrLf &
                "                                }" & vbCrLf &
                vbCrLf &
                "                            }," & vbCrLf &
                "                            error: function (result) {" & vbCrLf &
                "                                ShowMessageBox(""Error"", 'Error occurred', 'Error');" & vbCrLf &
                "                                return;" & vbCrLf &
                "                            }" & vbCrLf &
                "                        });" & vbCrLf &
                vbCrLf &
                "                    }," & vbCrLf &
                vbCrLf &
                "                    ""No"": function () {" & vbCrLf &
                vbCrLf &
                "                        $(this).dialog(""close"");" & vbCrLf &
                vbCrLf &
                "                    }" & vbCrLf &
                vbCrLf &
                "                }" & vbCrLf &
                vbCrLf &
                "            });" & vbCrLf &
                vbCrLf &
                "        }" & vbCrLf &
                vbCrLf &
                "        function Cancel_Diet(Dbslno) {" & vbCrLf &
                "            var dboAction = ""CancelDiet"";" & vbCrLf &
                "            ShowCancelDietConfirmMsg(dboAction, Dbslno)" & vbCrLf &
                vbCrLf &
                "        }" & vbCrLf &
                vbCrLf &
                "        function showAdvancePayedForDialoge() {" & vbCrLf &
                vbCrLf &
                "            var advance = 0;" & vbCrLf &
                "            var settled = 0;" & vbCrLf &
                "            var refund = 0;" & vbCrLf &
                "            var balance = 0;" & vbCrLf &
                "            advance = parseFloat(advance).toFixed('")
            writer.Write(ADecimal)
            writer.Write("');" & vbCrLf & "            settled = parseFloat(settled).toFixed('")
            writer.Write(ADecimal)
            writer.Write("');" & vbCrLf & "            refund = parseFloat(refund).toFixed('")
            writer.Write(ADecimal)
            writer.Write("');" & vbCrLf & "            balance = parseFloat(balance).toFixed('")
            writer.Write(ADecimal)
            writer.Write("');" & vbCrLf &
                "            var mHeight = $(window).height() > 540 ? ""540px"" : $(window).height() - 10;" & vbCrLf &
                "            $(""#ipdvadv"").dialog({" & vbCrLf &
                "                open: function (type, data) {" & vbCrLf &
                "                }" & vbCrLf &
                "                , modal: true" & vbCrLf &
                "                , minWidth: 720" & vbCrLf &
                "                , maxHeight: parseInt(mHeight)" & vbCrLf &
                "                , resizable: false" & vbCrLf &
                "                , title: 'Advance Pay'" & vbCrLf &
                "                , buttons: {" & vbCrLf &
                "                    'Cancel': function () {" & vbCrLf &
                "                        $('#ipdvadv').dialog('close');" & vbCrLf &
                vbCrLf &
                "                    }" & vbCrLf &
                "                }" & vbCrLf &
                "            });" & vbCrLf &
                vbCrLf &
                vbCrLf &
                "            $(document).on(""click"", '.ui-widget-overlay', function () {" & vbCrLf &
                "                $('#ipdvadv').dialog('close');" & vbCrLf &
                "            });" & vbCrLf &
                vbCrLf &
                "        }" & vbCrLf &
                vbCrLf &
                "        function fncloseadvdialogueDtls() {" & vbCrLf &
                "            $(""#ipdvadv"").dialog('close');" & vbCrLf &
                vbCrLf &
                "        }" & vbCrLf &
                vbCrLf &
                "        function showvistpopup() {" & vbCrLf &
                vbCrLf &
                "            $('div[id$=dvbaypopup]').filter('.ui-dialog-content').dialog('destroy');" & vbCrLf &
                "            var mheight = document.documentElement.clientHeight - 100;" & vbCrLf &
                vbCrLf &
                vbCrLf &
                "            $('#dvbaypopup').dialog({" & vbCrLf &
                "                autoOpen: false," & vbCrLf &
                "                modal: true," & vbCrLf &
                "                minWidth: 750," & vbCrLf &
                "                maxHeight: mheight," & vbCrLf &
                "                resizable: false," & vbCrLf &
                "                opacity: .5," & vbCrLf &
                vbCrLf &
                "                close: function (ev, ui) {" & vbCrLf &
                vbCrLf &
                "                    var dlgDivId = $('div[id$=dvbaypopup]').attr('id');" & vbCrLf &
                "                    $('#' + dlgDivId).empty();" & vbCrLf &
                vbCrLf &
                "                }" & vbCrLf &
                "            });" & vbCrLf &
                vbCrLf &
                "            $('#dvbaypopup').dialog('open');" & vbCrLf &
                vbCrLf &
                vbCrLf &
                "            $(document).on(""click"", '.ui-widget-overlay', function () {" & vbCrLf &
                "                $('#dvbaypopup').dialog('close');" & vbCrLf &
                vbCrLf &
                "            });" & vbCrLf &
                vbCrLf &
                "        }" & vbCrLf &
                vbCrLf &
                "        function Imgcancel_Diet(img) {" & vbCrLf &
                "            var dboslno = $(img).attr('deboslno');" & vbCrLf &
                vbCrLf &
                "            var Action = ""CancelDiet"";" & vbCrLf &
                "            ShowCancelDietConfirmMsg(Action, dboslno);" & vbCrLf &
                vbCrLf &
                "        }" & vbCrLf &
                vbCrLf &
                "        function cell1() {" & vbCrLf &
                "            $(document).on(""click"", '.editbtn', function () {" & vbCrLf &
                vbCrLf &
                "                var dboslno = $(this).closest('tr').find(""input[id$=hdndbslno]"").val();" & vbCrLf &
                "                var rostatus = $(this).closest('tr').find(""input[id$=HidTotalCalorie]"").val();" & vbCrLf &
                "                var btnTarget = $(this).closest(""tr"").find(""input[id$=Btnedit]"");" & vbCrLf &
                vbCrLf &
                "                if ($(this).val() == ""Edit"") {" & vbCrLf &
                vbCrLf &
                "                    $(this).val(""Save"");" & vbCrLf &
                "                    funclinktopreviousScreen(dboslno);" & vbCrLf &
                vbCrLf &
                "                }" & vbCrLf &
                "                else {" & vbCrLf &
                vbCrLf &
                "                    $(this).val(""Edit"");" & vbCrLf &
                "                    return false;" & vbCrLf &
                vbCrLf &
                "                }" & vbCrLf &
                vbCrLf &
                "            });" & vbCrLf &
                "        }" & vbCrLf &
                vbCrLf &
                "    </script>" & vbCrLf)
        End Sub

        Private Function BuildScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        Private Sub BuildProgressTemplate(ByVal container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "            <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf &
                "                Working...Please Wait..." & vbCrLf &
                "            </div>" & vbCrLf &
                "        "))
        End Sub

        Private Function BuildUpdateProgress1() As UpdateProgress
            Dim progress As New UpdateProgress()
            updateProgress1 = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildProgressTemplate))
            progress.ID = "updateProgress1"
            Return progress
        End Function

        Private Function BuildHdnFrstDbsno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnFrstDbsno = hidden
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnFrstDbsno"
            Return hidden
        End Function

        Private Function BuildHdnRindex() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnRindex = hidden
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnRindex"
            Return hidden
        End Function

        Private Function BuildRdnPending() As HtmlInputRadioButton
            Dim radio As New HtmlInputRadioButton()
            rdnPending = radio
            radio.TemplateControl = Me
            Dim attributes As IAttributeAccessor = radio
            attributes.SetAttribute("type", "radio")
            radio.ID = "rdnPending"
            radio.Name = "radios"
            radio.Value = "Pending"
            Return radio
        End Function

        Private Function BuildRdnApproved() As HtmlInputRadioButton
            Dim radio As New HtmlInputRadioButton()
            rdnApproved = radio
            radio.TemplateControl = Me
            Dim attributes As IAttributeAccessor = radio
            attributes.SetAttribute("type", "radio")
            radio.ID = "rdnApproved"
            radio.Name = "radios"
            radio.Value = "Approved"
            Return radio
        End Function

        Private Function BuildCmbNS() As DropDownList
            Dim dropDown As New DropDownList()
            cmbNS = dropDown
            dropDown.TemplateControl = Me
            dropDown.ApplyStyleSheetSkin(Me)
            dropDown.ID = "cmbNS"
            Dim attributes As IAttributeAccessor = dropDown
            attributes.SetAttribute("name", "cmbNS")
            attributes.SetAttribute("size", "1")
            attributes.SetAttribute("Style", "width: 50%;" & vbCrLf & "                                            box-sizing: border-box; margin-top: 4px;")
            Return dropDown
        End Function

        Private Function BuildTxtFromdate() As HtmlInputText
            Dim text As New HtmlInputText()
            txtFromdate = text
            text.TemplateControl = Me
            Dim attributes As IAttributeAccessor = text
            attributes.SetAttribute("type", "text")
            text.ID = "txtFromdate"
            attributes.SetAttribute("style", "width: 100px")
            attributes.SetAttribute("class", "Mandatory")
            Return text
        End Function

        Private Function BuildTxtTodate() As HtmlInputText
            Dim text As New HtmlInputText()
            txtTodate = text
            text.TemplateControl = Me
            Dim attributes As IAttributeAccessor = text
            attributes.SetAttribute("type", "text")
            text.ID = "txtTodate"
            attributes.SetAttribute("style", "width: 100px")
            attributes.SetAttribute("class", "Mandatory")
            Return text
        End Function

        Private Function BuildBtnShow() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnShow = button
            button.TemplateControl = Me
            Dim attributes As IAttributeAccessor = button
            attributes.SetAttribute("type", "button")
            button.ID = "btnShow"
            attributes.SetAttribute("class", "NewButton")
            button.Value = "Show"
            attributes.SetAttribute("style", "width: 80px")
            Return button
        End Function

        Private Function BuildChkMarkall() As HtmlInputCheckBox
            Dim checkBox As New HtmlInputCheckBox()
            checkBox.TemplateControl = Me
            Dim attributes As IAttributeAccessor = checkBox
            attributes.SetAttribute("type", "checkbox")
            checkBox.ID = "ChkMarkall"
            Return checkBox
        End Function

        Private Function BuildThItem() As HtmlTableCell
            Dim cell As New HtmlTableCell("th")
            cell.TemplateControl = Me
            cell.ID = "thItem"
            Dim attributes As IAttributeAccessor = cell
            attributes.SetAttribute("style", "width: 3%; text-align: left")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Return cell
        End Function

        Private Sub BuildHeaderTemplate(ByVal container As Control)
            Dim markAll As HtmlInputCheckBox
            Dim itemHeader As HtmlTableCell
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                                    <table rules=""all"" border=""1"" id=""tblApproval"" class="""" style=""width: 100%; text-align: left;"">" & vbCrLf &
                "                                        <tbody>" & vbCrLf &
                "                                            <tr class=""header"">" & vbCrLf &
                "                                                <th style=""width: 3%"">" & vbCrLf &
                "                                                    S.No" & vbCrLf &
                "                                                </th>" & vbCrLf &
                "                                                <th style=""width: 7%; text-align: left"">" & vbCrLf &
                "                                                    IP No" & vbCrLf &
                "                                                </th>" & vbCrLf &
                "                                                <th style=""width: 7%; text-align: left"">" & vbCrLf &
                "                                                    Date" & vbCrLf &
                "                                                </th>" & vbCrLf &
                "                                                <th style=""width: 7%; text-align: left"">" & vbCrLf &
                "                                                    Bed No" & vbCrLf &
                "                                                </th>" & vbCrLf &
                "                                                <th style=""width: 7%; text-align: left"">" & vbCrLf &
                "                                                    Patient Name" & vbCrLf &
                "                                                </th>" & vbCrLf &
                "                                                <th style=""width: 3%; text-align: left"">" & vbCrLf &
                "                                                    Diet Type" & vbCrLf &
                "                                                </th>" & vbCrLf &
                "                                                <th style=""width: 7%; text-align: left"">" & vbCrLf &
                "                                                    Total Calorie" & vbCrLf &
                "                                                </th>" & vbCrLf &
                "                                                <th style=""width: 7%; text-align: left"">" & vbCrLf &
                "                                                    Remarks" & vbCrLf &
                "                                                </th>" & vbCrLf &
                "                                                <th style=""width: 3%; text-align: left"">" & vbCrLf &
                "                                                    "))
            markAll = BuildChkMarkall()
            parser.AddParsedSubObject(markAll)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                                                </th>" & vbCrLf &
                "                                                "))
            itemHeader = BuildThItem()
            parser.AddParsedSubObject(itemHeader)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                                            </tr>" & vbCrLf &
                "                                "))
        End Sub

        Private Function BuildRowLiteral() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(6, 5)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                    <tr class=""RwData"">" & vbCrLf & "                                        <td class=""tblRwIndx"">" & vbCrLf & "                                            ")
            literal.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            ")
            literal.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            <div style=""text-align: left;"">" & vbCrLf & "                                                ")
            literal.SetStaticString(3, vbCrLf & "                                            </div>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            <div style=""text-align: left;"">" & vbCrLf & "                                                ")
            literal.SetStaticString(4, vbCrLf & "                                            </div>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            <div style=""text-align: left;"">" & vbCrLf & "                                                ")
            literal.SetStaticString(5, vbCrLf & "                                                ")
            AddHandler literal.DataBinding, AddressOf BindRowLiteral
            Return literal
        End Function

        Public Sub BindRowLiteral(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            item = DirectCast(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(item.ItemIndex + 1, CultureInfo.CurrentCulture))
            literal.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(item.DataItem("pt_no"), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(2, HttpUtility.HtmlEncode(Format(item.DataItem("dbd_date"), "dd/MM/yyyy")))
            literal.SetDataBoundString(3, HttpUtility.HtmlEncode(Convert.ToString(item.DataItem("BDC_NO"), CultureInfo.CurrentCulture)))
            literal.SetDataBoundString(4, HttpUtility.HtmlEncode(Convert.ToString(item.DataItem("ptc_ptname"), CultureInfo.CurrentCulture)))
        End Sub

        Private Function BuildHdnPtName() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnptname"
            AddHandler hidden.DataBinding, AddressOf BindHdnPtName
            Return hidden
        End Function

        Public Sub BindHdnPtName(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("ptc_ptname"), CultureInfo.CurrentCulture)
        End Sub

        Private Function BuildDietTypeLiteral() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(4, 3)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                            </div>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            <div id=""square"" class='")
            literal.SetStaticString(1, "'>" & vbCrLf & "                                                <div id=""circle"" class='")
            literal.SetStaticString(2, "'>" & vbCrLf & "                                                </div>" & vbCrLf & "                                            </div>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;"">" & vbCrLf & "                                            <div>" & vbCrLf & "                                                ")
            literal.SetStaticString(3, vbCrLf & "                                            </div>" & vbCrLf & "                                            ")
            AddHandler literal.DataBinding, AddressOf BindDietTypeLiteral
            Return literal
        End Function

        Public Sub BindDietTypeLiteral(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            item = DirectCast(literal.BindingContainer, RepeaterItem)
            Dim dietType As String = Convert.ToString(item.DataItem("DBC_DIETTYPE"))
            literal.SetDataBoundString(0, Convert.ToString(IIf(dietType = "V", "classVSquare", IIf(dietType = "N", "classNVSquare", "dispnone")), CultureInfo.CurrentCulture))
            literal.SetDataBoundString(1, Convert.ToString(IIf(dietType = "V", "classVCircle", IIf(dietType = "N", "classNVCircle", "dispnone")), CultureInfo.CurrentCulture))
            literal.SetDataBoundString(2, HttpUtility.HtmlEncode(Convert.ToString(item.DataItem("DBN_TOTALCALORY"), CultureInfo.CurrentCulture)))
        End Sub

        Private Function BuildHidTotalCalorie() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "HidTotalCalorie"
            AddHandler hidden.DataBinding, AddressOf BindHidTotalCalorie
            Return hidden
        End Function

        Public Sub BindHidTotalCalorie(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("DBN_TOTALCALORY"), CultureInfo.CurrentCulture)
        End Sub

        Private Function BuildRemarksLiteral() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;"">" & vbCrLf & "                                            <div>" & vbCrLf & "                                                ")
            literal.SetStaticString(1, vbCrLf & "                                            </div>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        " & vbCrLf & "                                        <td style=""text-align: left; align-content: flex-start;"">" & vbCrLf & "                                            <div>" & vbCrLf & "                                                ")
            AddHandler literal.DataBinding, AddressOf BindRemarksLiteral
            Return literal
        End Function

        Public Sub BindRemarksLiteral(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            item = DirectCast(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(item.DataItem("DBC_REMARKS"), CultureInfo.CurrentCulture)))
        End Sub

        Private Function BuildChkApprove() As HtmlInputCheckBox
            Dim checkBox As New HtmlInputCheckBox()
            checkBox.TemplateControl = Me
            Dim attributes As IAttributeAccessor = checkBox
            attributes.SetAttribute("type", "checkbox")
            checkBox.ID = "chkApprove"
            attributes.SetAttribute("class", "Approve")
            Return checkBox
        End Function

        Private Function BuildBtnCancel() As ImageButton
            Dim button As New ImageButton()
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btnCancel"
            Dim attributes As IAttributeAccessor = button
            attributes.SetAttribute("title", "Clear")
            attributes.SetAttribute("Style", "padding: 1px;" & vbCrLf & "                                                cursor: pointer; top: 4px;")
            button.CssClass = "NewButton"
            button.ImageUrl = "../img/clear.png"
            button.ToolTip = "Cancel  Diet"
            button.CommandName = "CancelDiet"
            AddHandler button.DataBinding, AddressOf BindBtnCancel
            Return button
        End Function

        Public Sub BindBtnCancel(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim button As ImageButton = DirectCast(sender, ImageButton)
            item = DirectCast(button.BindingContainer, RepeaterItem)
            button.CommandArgument = Convert.ToString(item.DataItem("db_slno"), CultureInfo.CurrentCulture)
        End Sub

        Private Function BuildTdItems() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            cell.TemplateControl = Me
            Dim attributes As IAttributeAccessor = cell
            attributes.SetAttribute("style", "text-align: left;")
            cell.ID = "tdItems"
            Dim cancelButton As ImageButton
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                                            <input type=""button"" class=""editbtn NewButton"" style=""padding: 1px; top: 2px;"" id=""Btnedit""" & vbCrLf &
                "                                                title=""Edit"" />" & vbCrLf &
                "                                            "))
            cancelButton = BuildBtnCancel()
            parser.AddParsedSubObject(cancelButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return cell
        End Function

        Private Function BuildHdnDbSlNo() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdndbslno"
            AddHandler hidden.DataBinding, AddressOf BindHdnDbSlNo
            Return hidden
        End Function

        Public Sub BindHdnDbSlNo(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("db_slno"), CultureInfo.CurrentCulture)
        End Sub

        Private Function BuildHdnAdvance() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnAdvance"
            AddHandler hidden.DataBinding, AddressOf BindHdnAdvance
            Return hidden
        End Function

        Public Sub BindHdnAdvance(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("ADVANCE"), CultureInfo.CurrentCulture)
        End Sub

        Private Function BuildHdnSettled() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnSettled"
            AddHandler hidden.DataBinding, AddressOf BindHdnSettled
            Return hidden
        End Function

        Public Sub BindHdnSettled(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("SETTLED"), CultureInfo.CurrentCulture)
        End Sub

        Private Function BuildHdnRefund() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnRefund"
            AddHandler hidden.DataBinding, AddressOf BindHdnRefund
            Return hidden
        End Function

        Public Sub BindHdnRefund(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("REFUND"), CultureInfo.CurrentCulture)
        End Sub

        Private Function BuildHdnBalance() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnBalance"
            AddHandler hidden.DataBinding, AddressOf BindHdnBalance
            Return hidden
        End Function

        Public Sub BindHdnBalance(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("BALANCE"), CultureInfo.CurrentCulture)
        End Sub

        Private Function BuildHdnPtNo() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnPtNo"
            AddHandler hidden.DataBinding, AddressOf BindHdnPtNo
            Return hidden
        End Function

        Public Sub BindHdnPtNo(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("pt_no"), CultureInfo.CurrentCulture)
        End Sub

        Private Function BuildHdnPatName() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnPatName"
            AddHandler hidden.DataBinding, AddressOf BindHdnPatName
            Return hidden
        End Function

        Public Sub BindHdnPatName(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("ptc_ptname"), CultureInfo.CurrentCulture)
        End Sub

        Private Function BuildHdnIpNo() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnipno"
            AddHandler hidden.DataBinding, AddressOf BindHdnIpNo
            Return hidden
        End Function

        Public Sub BindHdnIpNo(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("ip_no"), CultureInfo.CurrentCulture)
        End Sub

        Private Function BuildHdnApproval() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnApproval"
            AddHandler hidden.DataBinding, AddressOf BindHdnApproval
            Return hidden
        End Function

        Public Sub BindHdnApproval(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("dbc_approval"), CultureInfo.CurrentCulture)
        End Sub

        Private Sub BuildItemTemplate(ByVal container As Control)
            Dim rowLiteral As DataBoundLiteralControl = BuildRowLiteral()
            Dim settled, refund, balance, ptNo, patName, ipNo, approval, ptName As HtmlInputHidden
            Dim dietTypeLiteral As DataBoundLiteralControl
            Dim totalCalorie As HtmlInputHidden
            Dim remarksLiteral As DataBoundLiteralControl
            Dim approve As HtmlInputCheckBox
            Dim items As HtmlTableCell
            Dim dbSlNo, advance As HtmlInputHidden
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(rowLiteral)
            ptName = BuildHdnPtName()
            parser.AddParsedSubObject(ptName)
            dietTypeLiteral = BuildDietTypeLiteral()
            parser.AddParsedSubObject(dietTypeLiteral)
            totalCalorie = BuildHidTotalCalorie()
            parser.AddParsedSubObject(totalCalorie)
            remarksLiteral = BuildRemarksLiteral()
            parser.AddParsedSubObject(remarksLiteral)
            approve = BuildChkApprove()
            parser.AddParsedSubObject(approve)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </div>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        "))
            items = BuildTdItems()
            parser.AddParsedSubObject(items)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <td style=""display: none;"">" & vbCrLf & "                                            "))
            dbSlNo = BuildHdnDbSlNo()
            parser.AddParsedSubObject(dbSlNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            advance = BuildHdnAdvance()
            parser.AddParsedSubObject(advance)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            settled = BuildHdnSettled()
            parser.AddParsedSubObject(settled)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            refund = BuildHdnRefund()
            parser.AddParsedSubObject(refund)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            balance = BuildHdnBalance()
            parser.AddParsedSubObject(balance)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            ptNo = BuildHdnPtNo()
            parser.AddParsedSubObject(ptNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            patName = BuildHdnPatName()
            parser.AddParsedSubObject(patName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            ipNo = BuildHdnIpNo()
            parser.AddParsedSubObject(ipNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            approval = BuildHdnApproval()
            parser.AddParsedSubObject(approval)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                "))
        End Sub

        Private Sub BuildFooterTemplate(ByVal container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </tbody> </table>" & vbCrLf & "                                "))
        End Sub

        Private Function BuildRptrDietApp() As Repeater
            Dim list As New Repeater()
            RptrDietApp = list
            list.TemplateControl = Me
            list.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildHeaderTemplate))
            list.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildItemTemplate))
            list.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildFooterTemplate))
            list.ID = "RptrDietApp"
            Return list
        End Function

        Private Function BuildDivDietDtl() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            divDietDtl = div
            div.TemplateControl = Me
            div.ID = "divDietDtl"
            Dim attributes As IAttributeAccessor = div
            attributes.SetAttribute("style", "width: 100%; padding: 4px; box-sizing: border-box")
            attributes.SetAttribute("class", "")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return div
        End Function

        Private Function BuildBtSave() As Button
            Dim button As New Button()
            btSave = button
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btSave"
            button.CssClass = "NewButton"
            button.AccessKey = "S"
            button.Text = "Save[Alt + S]"
            Dim attributes As IAttributeAccessor = button
            attributes.SetAttribute("Style", "margin-right: 4px; width: 100px;")
            button.UseSubmitBehavior = False
            Return button
        End Function

        Private Function BuildBtClose() As Button
            Dim button As New Button()
            btClose = button
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btClose"
            button.CssClass = "NewButton"
            button.AccessKey = "O"
            button.Text = "Close[Alt + O]"
            Dim attributes As IAttributeAccessor = button
            attributes.SetAttribute("Style", "margin-right: 40px; width: 100px;")
            button.UseSubmitBehavior = False
            Return button
        End Function

        Private Function BuildBtnLoadDdtl() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnLoadDdtl = button
            button.TemplateControl = Me
            Dim attributes As IAttributeAccessor = button
            attributes.SetAttribute("type", "button")
            button.ID = "btnLoadDdtl"
            attributes.SetAttribute("style", "display: none;")
            Return button
        End Function

        Private Function BuildBtnForDietCancel() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnForDietCancel = button
            button.TemplateControl = Me
            Dim attributes As IAttributeAccessor = button
            attributes.SetAttribute("type", "button")
            button.ID = "btnForDietCancel"
            attributes.SetAttribute("style", "display: none")
            Return button
        End Function

        Private Function BuildHdnCancelActionFor() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnCancelActionFor = hidden
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnCancelActionFor"
            Return hidden
        End Function

        Private Function BuildHdnCancelDiet() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdncanceldiet = hidden
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdncanceldiet"
            Return hidden
        End Function

        Private Function BuildHdnDietRights() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnDietRights = hidden
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hdnDietRights"
            Return hidden
        End Function

        Private Sub BuildContentTemplate(ByVal container As Control)
            Dim firstDbSlNo As HtmlInputHidden
            Dim dietDetail As HtmlGenericControl
            Dim save, close As Button
            Dim loadDetail, dietCancel As HtmlInputButton
            Dim cancelActionFor, cancelDiet, dietRights, rowIndex As HtmlInputHidden
            Dim pending, approved As HtmlInputRadioButton
            Dim nursingStation As DropDownList
            Dim fromDate, toDate As HtmlInputText
            Dim show As HtmlInputButton
            Dim list As Repeater
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                <div id=""divDietApp"" style=""width: 100%; box-sizing: border-box"">" & vbCrLf &
                "                    " & vbCrLf &
                "                    <div style=""display: none;"">" & vbCrLf &
                "                        "))
            firstDbSlNo = BuildHdnFrstDbsno()
            parser.AddParsedSubObject(firstDbSlNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            rowIndex = BuildHdnRindex()
            parser.AddParsedSubObject(rowIndex)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                    </div>" & vbCrLf &
                "                    <table style=""width: 100%; text-align: left"">" & vbCrLf &
                "                        <tr>" & vbCrLf &
                "                            <td>" & vbCrLf &
                "                                <fieldset style=""padding-bottom: 0px; padding-top: 25px;"">" & vbCrLf &
                "                                    <legend>" & vbCrLf &
                "                                        "))
            pending = BuildRdnPending()
            parser.AddParsedSubObject(pending)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                                            <label for=""rdnPending"" style=""cursor: pointer;"">" & vbCrLf &
                "                                                Pending</label>" & vbCrLf &
                "                                            "))
            approved = BuildRdnApproved()
            parser.AddParsedSubObject(approved)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                                            <label for=""rdnApproved"" style=""cursor: pointer;"">" & vbCrLf &
                "                                                Approved</label>" & vbCrLf &
                "                                    </legend>" & vbCrLf &
                "                                </fieldset>" & vbCrLf &
                "                                            <label style=""color: black;"">" & vbCrLf &
                "                                                Nursing Station</label>" & vbCrLf &
                "                                            "))
            nursingStation = BuildCmbNS()
            parser.AddParsedSubObject(nursingStation)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                                            <label style=""color: black;"">" & vbCrLf &
                "                                                From</label>" & vbCrLf &
                "                                            "))
            fromDate = BuildTxtFromdate()
            parser.AddParsedSubObject(fromDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                                            <label style=""color: black;"">" & vbCrLf &
                "                                                To</label>" & vbCrLf &
                "                                            "))
            toDate = BuildTxtTodate()
            parser.AddParsedSubObject(toDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            show = BuildBtnShow()
            parser.AddParsedSubObject(show)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                            </td>" & vbCrLf &
                "                        </tr>" & vbCrLf &
                "                        <tr>" & vbCrLf &
                "                          " & vbCrLf &
                "                            <td colspan=""2"">" & vbCrLf &
                "                                <div style=""width: 100%; padding: 4px; margin-bottom: 30px; box-sizing: border-box; display: block; overflow: auto;"">" & vbCrLf &
                "                                    "))
            list = BuildRptrDietApp()
            parser.AddParsedSubObject(list)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                                </div>" & vbCrLf &
                "                            </td>" & vbCrLf &
                "                        </tr>" & vbCrLf &
                "                        <tr>" & vbCrLf &
                "                            <td colspan=""2"" style=""text-align: left"">" & vbCrLf &
                "                                "))
            dietDetail = BuildDivDietDtl()
            parser.AddParsedSubObject(dietDetail)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                            </td>" & vbCrLf &
                "                        </tr>" & vbCrLf &
                "                        <tr>" & vbCrLf &
                "                            <td colspan=""2"">" & vbCrLf &
                "                                "))
            save = BuildBtSave()
            parser.AddParsedSubObject(save)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            close = BuildBtClose()
            parser.AddParsedSubObject(close)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            loadDetail = BuildBtnLoadDdtl()
            parser.AddParsedSubObject(loadDetail)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                </div>" & vbCrLf & "                "))
            dietCancel = BuildBtnForDietCancel()
            parser.AddParsedSubObject(dietCancel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div style=""display: none;"" class=""divCancelDietMsgBox"" id=""divCancelDietMsgBox"">" & vbCrLf & "                    "))
            cancelActionFor = BuildHdnCancelActionFor()
            parser.AddParsedSubObject(cancelActionFor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                    <div style=""padding-top: 25px; text-align: center; font-weight: bold; font-size: 12px;" & vbCrLf &
                "                        font-family: Arial;"">" & vbCrLf &
                "                        Are You Sure You Want To Cancel The Diet" & vbCrLf &
                "                        Please Select YES or NO" & vbCrLf &
                "                    </div>" & vbCrLf &
                "                </div>" & vbCrLf &
                "                "))
            cancelDiet = BuildHdnCancelDiet()
            parser.AddParsedSubObject(cancelDiet)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            dietRights = BuildHdnDietRights()
            parser.AddParsedSubObject(dietRights)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        End Sub

        Private Function BuildLoadDetailTrigger() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnLoadDdtl"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        Private Function BuildSaveTrigger() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btSave"
            trigger.EventName = "Click"
            Return trigger
        End Function

        Private Sub BuildTriggers(ByVal triggers As UpdatePanelTriggerCollection)
            Dim loadDetailTrigger As AsyncPostBackTrigger = BuildLoadDetailTrigger()
            triggers.Add(loadDetailTrigger)
            Dim saveTrigger As AsyncPostBackTrigger = BuildSaveTrigger()
            triggers.Add(saveTrigger)
        End Sub

        Private Function BuildUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildContentTemplate))
            panel.ID = "UpdatePanel1"
            BuildTriggers(panel.Triggers)
            Return panel
        End Function

        Private Function BuildForm1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            manager = BuildScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            progress = BuildUpdateProgress1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div>" & vbCrLf & "    "))
            panel = BuildUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
            Return form
        End Function

        Private Sub BuildControlTree(ByVal page As dietary_dietapproval_aspx)
            InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = page
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf &
                "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf &
                "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = BuildHead()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = BuildForm1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            BuildControlTree(Me)
            AddWrappedFileDependencies(wrappedFileDependencies)
            Request.ValidateInput()
        End Sub

        Public Overrides Function GetTypeHashCode() As Integer
            Return -2032389066
        End Function

        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
