Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Public Class op_pendingvisitrequisition_aspx
        Inherits Global.OP_PendingVisitRequisition
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/OP/PendingVisitRequisition.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/OP/PendingVisitRequisition.aspx"
                dependencies(1) = "~/OP/PendingVisitRequisition.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As ScriptManager = New ScriptManager()
            Me.ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"">" & vbCrLf & "                Processing.. Please Wait...</div>" & vbCrLf & "        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As UpdateProgress = New UpdateProgress()
            Me.divLoadMessage = ctrl
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidOpnKey() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidOpnKey = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidOpnKey"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidMode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidMode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidOPCntr() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidOPCntr = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidOPCntr"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientID() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtPatientID = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_single ")
            ctrl.Name = "txtPatientID"
            ctrl.ID = "txtPatientID"
            CType(ctrl, IAttributeAccessor).SetAttribute("autofocusvalue", "")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient ID")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:60%;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientName() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtPatientName = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_single")
            ctrl.Name = "txtPatientName"
            ctrl.ID = "txtPatientName"
            ctrl.Value = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "3 characters are needed")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:60%;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbRefferedTo() As HtmlSelect
            Dim ctrl As HtmlSelect = New HtmlSelect()
            Me.cmbRefferedTo = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_single2 W93")
            ctrl.ID = "cmbRefferedTo"
            ctrl.Name = "cmbRefferedTo"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Referred To")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 60%;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbOrganisation() As HtmlSelect
            Dim ctrl As HtmlSelect = New HtmlSelect()
            Me.cmbOrganisation = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_single2 W93")
            ctrl.ID = "cmbOrganisation"
            ctrl.Name = "cmbOrganisation"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Organisation")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 55%;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnShow() As Button
            Dim ctrl As Button = New Button()
            Me.BtnShow = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnShow"
            ctrl.CssClass = "NewButton"
            ctrl.AccessKey = "R"
            ctrl.Text = "Search [Alt+R]"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top:0px;")
            ctrl.ToolTip = "Show Pending Visit Requisition Details"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnClear() As Button
            Dim ctrl As Button = New Button()
            Me.BtnClear = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnClear"
            ctrl.CssClass = "NewButton"
            ctrl.AccessKey = "C"
            ctrl.Text = "Clear [Alt+C]"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top:0px;")
            ctrl.ToolTip = "Clear All"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhfcurrentdate() As HiddenField
            Dim ctrl As HiddenField = New HiddenField()
            Me.hfcurrentdate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hfcurrentdate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrdoAll() As HtmlInputRadioButton
            Dim ctrl As HtmlInputRadioButton = New HtmlInputRadioButton()
            Me.rdoAll = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "radio"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.ID = "rdoAll"
            ctrl.Value = "All"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "search();")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrdoAppointment() As HtmlInputRadioButton
            Dim ctrl As HtmlInputRadioButton = New HtmlInputRadioButton()
            Me.rdoAppointment = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "radio"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.ID = "rdoAppointment"
            ctrl.Value = "Appointment"
            ctrl.Checked = False
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "search();")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrdoVisit() As HtmlInputRadioButton
            Dim ctrl As HtmlInputRadioButton = New HtmlInputRadioButton()
            Me.rdoVisit = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "radio"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.ID = "rdoVisit"
            ctrl.Value = "Visit"
            ctrl.Checked = True
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "search();")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrdoPreMedical() As HtmlInputRadioButton
            Dim ctrl As HtmlInputRadioButton = New HtmlInputRadioButton()
            Me.rdoPreMedical = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "radio"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.ID = "rdoPreMedical"
            ctrl.Value = "Pre Medical"
            ctrl.Checked = False
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "search();")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrdoOpBooking() As HtmlInputRadioButton
            Dim ctrl As HtmlInputRadioButton = New HtmlInputRadioButton()
            Me.rdoOpBooking = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "radio"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.ID = "rdoOpBooking"
            ctrl.Value = "OB Booking"
            ctrl.Checked = False
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "search();")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As PagerSettings)
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                                    ")
            ctrl.SetStaticString(1, vbCrLf & "                                                                ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control9
            Return ctrl
        End Function

        Public Sub __DataBind__control9(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, System.Convert.ToString(dataContainer.DataItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control9()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control8), Nothing)
            field.HeaderText = "Sl#"
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "VRD_DATE"
            field.HeaderText = "Requested Date"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "PT_NO"
            field.HeaderText = "Patient ID"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(4, 3)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                                    <asp:Label ID=""lblstatus"" Style=""float: none; box-sizing: border-box; padding: 2px; display: ")
            ctrl.SetStaticString(1, """" & vbCrLf & "                                                                        class='")
            ctrl.SetStaticString(2, "'" & vbCrLf & "                                                                        runat=""server"">" & vbCrLf & "                                                                        ")
            ctrl.SetStaticString(3, vbCrLf & "                                                                    </asp:Label>" & vbCrLf & "                                                                  " & vbCrLf & "                                                               ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control14
            Return ctrl
        End Function

        Public Sub __DataBind__control14(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, System.Convert.ToString(IIf(Me.Eval("PatientStatusType") = "NIL", "none", "inline-block"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, System.Convert.ToString(IIf(dataContainer.DataItem("PatientStatusType") <> "NIL", "Reserved Legend LGShadow", "spanclass"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, System.Convert.ToString(IIf(dataContainer.DataItem("PatientStatusType") = "NIL", "", dataContainer.DataItem("PatientStatusType")), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HiddenField
            Dim ctrl As HiddenField = New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidrefreqtype"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return ctrl
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HiddenField = CType(sender, HiddenField)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(Me.Eval("VRC_REQTYPE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As Control)
            Dim statusLiteral As DataBoundLiteralControl = Me.__BuildControl__control14()
            Dim hidRefReqType As HiddenField
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(statusLiteral)
            hidRefReqType = Me.__BuildControl__control15()
            parser.AddParsedSubObject(hidRefReqType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                       "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control13), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            field.HeaderText = "Info"
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "PTC_PTNAME"
            field.HeaderText = "Patient Name"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "DOCTORNAME"
            field.HeaderText = "Referred To"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "VRC_REQBYDOCTOR"
            field.HeaderText = "Referred By"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "VRD_VISITDATE"
            field.HeaderText = "Booking / Visit Date"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                                    <label>" & vbCrLf & "                                                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                                                    </label>" & vbCrLf & "                                                                ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control22
            Return ctrl
        End Function

        Public Sub __DataBind__control22(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, System.Convert.ToString(IIf(Me.Eval("VRC_REQTYPE") = "E", "Emergency", IIf(Me.Eval("VRC_REQTYPE") = "U", "Urgent", "Routine")), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control22()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control21), Nothing)
            field.HeaderText = "Type"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "VRC_REMARKS"
            field.HeaderText = "VRC_REMARKS"
            field.Visible = False
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtFRemarks"
            ctrl.ReadOnly = True
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "box-sizing: border-box;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
            Return ctrl
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As TextBox = CType(sender, TextBox)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            CType(target, IAttributeAccessor).SetAttribute("Value", System.Convert.ToString(Me.Eval("VRC_REMARKS"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(ByVal __ctrl As Control)
            Dim remarksTextBox As TextBox
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            remarksTextBox = Me.__BuildControl__control26()
            parser.AddParsedSubObject(remarksTextBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                   "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control25), Nothing)
            field.HeaderStyle.CssClass = "NoClick"
            field.ItemStyle.CssClass = "NoClick"
            field.HeaderText = "Remarks"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As CheckBox
            Dim ctrl As CheckBox = New CheckBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkclose"
            ctrl.TextAlign = TextAlign.Right
            ctrl.Width = New Unit(40.0R, UnitType.Percentage)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As HiddenField
            Dim ctrl As HiddenField = New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidremark"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control30
            Return ctrl
        End Function

        Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HiddenField = CType(sender, HiddenField)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(Me.Eval("VRC_REMARKS"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As HiddenField
            Dim ctrl As HiddenField = New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidvrqslno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control31
            Return ctrl
        End Function

        Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HiddenField = CType(sender, HiddenField)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(Me.Eval("VRQ_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HiddenField
            Dim ctrl As HiddenField = New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidvisittype"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
            Return ctrl
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HiddenField = CType(sender, HiddenField)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(Me.Eval("visittype"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As HiddenField
            Dim ctrl As HiddenField = New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hiddocode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control33
            Return ctrl
        End Function

        Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HiddenField = CType(sender, HiddenField)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(Me.Eval("do_code"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HiddenField
            Dim ctrl As HiddenField = New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidptno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control34
            Return ctrl
        End Function

        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HiddenField = CType(sender, HiddenField)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(Me.Eval("PT_NO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HiddenField
            Dim ctrl As HiddenField = New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidrefdocode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control35
            Return ctrl
        End Function

        Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HiddenField = CType(sender, HiddenField)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = System.Convert.ToString(Me.Eval("VRC_REQBY"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control28(ByVal __ctrl As Control)
            Dim closeCheckBox As CheckBox
            Dim remarkField, slNoField, visitTypeField, doctorCodeField, patientNoField, refDoctorCodeField As HiddenField
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            closeCheckBox = Me.__BuildControl__control29()
            parser.AddParsedSubObject(closeCheckBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            remarkField = Me.__BuildControl__control30()
            parser.AddParsedSubObject(remarkField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            slNoField = Me.__BuildControl__control31()
            parser.AddParsedSubObject(slNoField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            visitTypeField = Me.__BuildControl__control32()
            parser.AddParsedSubObject(visitTypeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            doctorCodeField = Me.__BuildControl__control33()
            parser.AddParsedSubObject(doctorCodeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            patientNoField = Me.__BuildControl__control34()
            parser.AddParsedSubObject(patientNoField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                      "))
            refDoctorCodeField = Me.__BuildControl__control35()
            parser.AddParsedSubObject(refDoctorCodeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control28), Nothing)
            field.HeaderStyle.CssClass = "NoClick"
            field.ItemStyle.CssClass = "NoClick"
            field.HeaderText = "Close"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As Label
            Dim ctrl As Label = New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblSlno"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control38
            Return ctrl
        End Function

        Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim dataContainer As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = System.Convert.ToString(IIf(dataContainer.DataItem("PK") = "PK", "PK", ""), System.Globalization.CultureInfo.CurrentCulture)
            CType(target, IAttributeAccessor).SetAttribute("class", System.Convert.ToString(IIf(dataContainer.DataItem("PK") = "PK", "Reserved Legend LGShadow", "spanclass"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control37(ByVal __ctrl As Control)
            Dim slNoLabel As Label
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            slNoLabel = Me.__BuildControl__control38()
            parser.AddParsedSubObject(slNoLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control37), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As DataControlFieldCollection)
            Dim slNoColumn As TemplateField = Me.__BuildControl__control7()
            __ctrl.Add(slNoColumn)
            Dim remarksBoundColumn As BoundField
            Dim remarksColumn, closeColumn, pkColumn As TemplateField
            Dim requestedDateColumn As BoundField = Me.__BuildControl__control10()
            __ctrl.Add(requestedDateColumn)
            Dim patientIdColumn As BoundField = Me.__BuildControl__control11()
            __ctrl.Add(patientIdColumn)
            Dim infoColumn As TemplateField = Me.__BuildControl__control12()
            __ctrl.Add(infoColumn)
            Dim patientNameColumn As BoundField = Me.__BuildControl__control16()
            __ctrl.Add(patientNameColumn)
            Dim referredToColumn As BoundField = Me.__BuildControl__control17()
            __ctrl.Add(referredToColumn)
            Dim referredByColumn As BoundField = Me.__BuildControl__control18()
            __ctrl.Add(referredByColumn)
            Dim visitDateColumn As BoundField = Me.__BuildControl__control19()
            __ctrl.Add(visitDateColumn)
            Dim typeColumn As TemplateField = Me.__BuildControl__control20()
            __ctrl.Add(typeColumn)
            remarksBoundColumn = Me.__BuildControl__control23()
            __ctrl.Add(remarksBoundColumn)
            remarksColumn = Me.__BuildControl__control24()
            __ctrl.Add(remarksColumn)
            closeColumn = Me.__BuildControl__control27()
            __ctrl.Add(closeColumn)
            pkColumn = Me.__BuildControl__control36()
            __ctrl.Add(pkColumn)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlgrdVisitRequisition() As GridView
            Dim ctrl As GridView = New GridView()
            Me.grdVisitRequisition = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "grdVisitRequisition"
            ctrl.CssClass = "CommonTable dataTable"
            ctrl.ShowHeader = True
            ctrl.AllowSorting = True
            ctrl.AutoGenerateColumns = False
            ctrl.BorderStyle = BorderStyle.None
            ctrl.CellPadding = 4
            ctrl.ShowHeaderWhenEmpty = True
            ctrl.EmptyDataText = "No Details Found"
            ctrl.AllowPaging = True
            ctrl.GridLines = GridLines.None
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            Dim keyNames(3) As String
            keyNames(0) = "VRC_REMARKS"
            keyNames(1) = "VRQ_SLNO"
            keyNames(2) = "visittype"
            keyNames(3) = "do_code"
            ctrl.DataKeyNames = keyNames
            Me.__BuildControl__control4(ctrl.PagerSettings)
            Me.__BuildControl__control5(ctrl.PagerStyle)
            Me.__BuildControl__control6(ctrl.Columns)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdgrowscount() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdgrowscount = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdgrowscount"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnRefresh() As Button
            Dim ctrl As Button = New Button()
            Me.btnRefresh = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnRefresh"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton nd")
            ctrl.Text = "Refresh"
            ctrl.ToolTip = "Refresh"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "height: 30px; width: 100px;" & vbCrLf & "                    display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnClose() As Button
            Dim ctrl As Button = New Button()
            Me.btnClose = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnClose"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton nd")
            ctrl.Text = "Close [Alt+O]"
            ctrl.AccessKey = "O"
            ctrl.ToolTip = "Close  [Alt+O]"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "height: 30px; width: 100px;float:right;margin-left:10px; ")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As Button
            Dim ctrl As Button = New Button()
            Me.btSave = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btSave"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton nd")
            ctrl.Text = "Save [Alt+S]"
            ctrl.AccessKey = "s"
            ctrl.ToolTip = "Save  [Alt+S]"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "height: 30px; width: 100px;float:right;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnadvsav() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnadvsav = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnadvsav"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "button"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidHeight() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidHeight = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidHeight"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim opnKeyField As HtmlInputHidden
            Dim currentDateField As HiddenField
            Dim allRadio, appointmentRadio, visitRadio, preMedicalRadio, opBookingRadio As HtmlInputRadioButton
            Dim requisitionGrid As GridView
            Dim rowsCountField As HtmlInputHidden
            Dim refreshButton, closeButton As Button
            Dim modeField As HtmlInputHidden
            Dim saveButton As Button
            Dim advSaveButton As HtmlInputButton
            Dim heightField, opCounterField As HtmlInputHidden
            Dim patientIdText, patientNameText As HtmlInputText
            Dim referredToSelect, organisationSelect As HtmlSelect
            Dim showButton, clearButton As Button
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            opnKeyField = Me.__BuildControlhidOpnKey()
            parser.AddParsedSubObject(opnKeyField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            modeField = Me.__BuildControlhidMode()
            parser.AddParsedSubObject(modeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            opCounterField = Me.__BuildControlhidOPCntr()
            parser.AddParsedSubObject(opCounterField)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 1378, True))
            patientIdText = Me.__BuildControltxtPatientID()
            parser.AddParsedSubObject(patientIdText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1378, 319, True))
            patientNameText = Me.__BuildControltxtPatientName()
            parser.AddParsedSubObject(patientNameText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1697, 336, True))
            referredToSelect = Me.__BuildControlcmbRefferedTo()
            parser.AddParsedSubObject(referredToSelect)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2033, 335, True))
            organisationSelect = Me.__BuildControlcmbOrganisation()
            parser.AddParsedSubObject(organisationSelect)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                <td style=""width:10%;box-sizing:border-box;"">" & vbCrLf & "                                            " & vbCrLf & "                                                     "))
            showButton = Me.__BuildControlBtnShow()
            parser.AddParsedSubObject(showButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                     "))
            clearButton = Me.__BuildControlBtnClear()
            parser.AddParsedSubObject(clearButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            currentDateField = Me.__BuildControlhfcurrentdate()
            parser.AddParsedSubObject(currentDateField)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2368, 462, True))
            allRadio = Me.__BuildControlrdoAll()
            parser.AddParsedSubObject(allRadio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    <label for=""rdoAll"">" & vbCrLf & "                                                        All</label>&nbsp&nbsp&nbsp&nbsp" & vbCrLf & "                                                    "))
            appointmentRadio = Me.__BuildControlrdoAppointment()
            parser.AddParsedSubObject(appointmentRadio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    <label for=""rdoAppointment"">" & vbCrLf & "                                                        Appointment</label>&nbsp&nbsp&nbsp&nbsp" & vbCrLf & "                                                    "))
            visitRadio = Me.__BuildControlrdoVisit()
            parser.AddParsedSubObject(visitRadio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    <label for=""rdoVisit"">" & vbCrLf & "                                                        Visit</label>&nbsp&nbsp&nbsp&nbsp" & vbCrLf & "                                                    "))
            preMedicalRadio = Me.__BuildControlrdoPreMedical()
            parser.AddParsedSubObject(preMedicalRadio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    <label for=""rdoPreMedical"">" & vbCrLf & "                                                        Pre Medical</label>&nbsp&nbsp&nbsp&nbsp" & vbCrLf & "                                                    "))
            opBookingRadio = Me.__BuildControlrdoOpBooking()
            parser.AddParsedSubObject(opBookingRadio)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2830, 888, True))
            requisitionGrid = Me.__BuildControlgrdVisitRequisition()
            parser.AddParsedSubObject(requisitionGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            rowsCountField = Me.__BuildControlhdgrowscount()
            parser.AddParsedSubObject(rowsCountField)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3718, 990, True))
            refreshButton = Me.__BuildControlbtnRefresh()
            parser.AddParsedSubObject(refreshButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "               " & vbCrLf & "                "))
            closeButton = Me.__BuildControlbtnClose()
            parser.AddParsedSubObject(closeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                 "))
            saveButton = Me.__BuildControlbtSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            advSaveButton = Me.__BuildControlbtnadvsav()
            parser.AddParsedSubObject(advSaveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "                                    "))
            heightField = Me.__BuildControlhidHeight()
            parser.AddParsedSubObject(heightField)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4708, 572, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As AsyncPostBackTrigger
            Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            trigger.ControlID = "btSave"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control39(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim saveTrigger As AsyncPostBackTrigger = Me.__BuildControl__control40()
            __ctrl.Add(saveTrigger)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As UpdatePanel = New UpdatePanel()
            Me.UpdatePanel1 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            ctrl.ID = "UpdatePanel1"
            Me.__BuildControl__control39(ctrl.Triggers)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim ctrl As HtmlForm = New HtmlForm()
            Me.form1 = ctrl
            ctrl.ID = "form1"
            Dim scriptManager As ScriptManager
            Dim loadMessage As UpdateProgress
            Dim updatePanel As UpdatePanel
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            scriptManager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            loadMessage = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(loadMessage)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5280, 333, True))
            updatePanel = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(updatePanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As op_pendingvisitrequisition_aspx)
            Me.InitializeCulture()
            Dim form As HtmlForm = Me.__BuildControlform1()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(form)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 5613, 2482, True)
            __w.Write(Me.btSave.ClientID)
            Me.WriteUTF8ResourceString(__w, 8095, 6527, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("CallFrom")))
            Me.WriteUTF8ResourceString(__w, 14622, 373, True)
            __w.Write(Me.Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 14995, 1398, True)
            __w.Write(Me.Session("UserCode"))
            Me.WriteUTF8ResourceString(__w, 16393, 3741, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("CallFrom")))
            Me.WriteUTF8ResourceString(__w, 20134, 416, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("CallFrom")))
            Me.WriteUTF8ResourceString(__w, 20550, 410, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("CallFrom")))
            Me.WriteUTF8ResourceString(__w, 20960, 1799, True)
            __w.Write(Me.Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 22759, 3565, True)
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1082387729
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
