Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class op_doctorleave_aspx
        Inherits Global.OP_DoctorLeave
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/OP/DoctorLeave.aspx"
            If Not __initialized Then
                Dim dependencies(1) As String
                dependencies(0) = "~/OP/DoctorLeave.aspx"
                dependencies(1) = "~/OP/DoctorLeave.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            Me.ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"">" & vbCrLf & "                Processing.. Please Wait...</div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim progress As New UpdateProgress()
            Me.divLoadMessage = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            progress.ID = "divLoadMessage"
            Return progress
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDocname() As HtmlInputText
            Dim input As New HtmlInputText()
            Me.txtDocname = input
            input.TemplateControl = Me
            Dim attributes As IAttributeAccessor = input
            attributes.SetAttribute("type", "text")
            input.ID = "txtDocname"
            attributes.SetAttribute("placeholder", "Doctor")
            attributes.SetAttribute("style", "width: 60%;box-sizing: border-box;")
            attributes.SetAttribute("autocomplete", "off")
            attributes.SetAttribute("class", "Mandatory")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDocCode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hidDocCode = hidden
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hidDocCode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnShowMessage() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hdnShowMessage = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hdnShowMessage"
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDateFrom() As HtmlInputText
            Dim input As New HtmlInputText()
            Me.txtDateFrom = input
            input.TemplateControl = Me
            Dim attributes As IAttributeAccessor = input
            attributes.SetAttribute("type", "text")
            input.MaxLength = 10
            input.ID = "txtDateFrom"
            attributes.SetAttribute("placeholder", "From Date")
            attributes.SetAttribute("style", "width: 70px;")
            attributes.SetAttribute("readonly", "")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDay() As Label
            Dim lbl As New Label()
            Me.txtDay = lbl
            lbl.TemplateControl = Me
            lbl.ApplyStyleSheetSkin(Me)
            lbl.ID = "txtDay"
            Dim attributes As IAttributeAccessor = lbl
            attributes.SetAttribute("Style", "width: 150px; font-weight: bold; background-color: rgb(226, 236, 239);" & vbCrLf & "                                    padding: 5px;")
            Dim parser As IParserAccessor = lbl
            parser.AddParsedSubObject(New LiteralControl("Day From"))
            Return lbl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDateTo() As HtmlInputText
            Dim input As New HtmlInputText()
            Me.txtDateTo = input
            input.TemplateControl = Me
            Dim attributes As IAttributeAccessor = input
            attributes.SetAttribute("type", "text")
            input.MaxLength = 10
            input.ID = "txtDateTo"
            attributes.SetAttribute("placeholder", "To Date")
            attributes.SetAttribute("style", "width: 70px")
            attributes.SetAttribute("readonly", "")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldayFrom() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.dayFrom = hidden
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "dayFrom"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldayTo() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.dayTo = hidden
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "dayTo"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtToDay() As Label
            Dim lbl As New Label()
            Me.txtToDay = lbl
            lbl.TemplateControl = Me
            lbl.ApplyStyleSheetSkin(Me)
            lbl.ID = "txtToDay"
            lbl.Text = "Day To"
            Dim attributes As IAttributeAccessor = lbl
            attributes.SetAttribute("Style", "width: 150px; font-weight: bold;" & vbCrLf & "                                    background-color: rgb(226, 236, 239); padding: 5px;")
            Dim parser As IParserAccessor = lbl
            parser.AddParsedSubObject(New LiteralControl("Day To"))
            Return lbl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCreateSession() As Button
            Dim btn As New Button()
            Me.btnCreateSession = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnCreateSession"
            btn.CssClass = "NewButton BtnStyle"
            btn.Width = New Unit(132.0, UnitType.Pixel)
            btn.Height = New Unit(32.0, UnitType.Pixel)
            btn.Text = "Show Session [Alt+H]"
            btn.AccessKey = "H"
            btn.ToolTip = "Show All Session"
            Return btn
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal itemStyle As TableItemStyle)
            itemStyle.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal itemStyle As TableItemStyle)
            itemStyle.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal itemStyle As TableItemStyle)
            itemStyle.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal settings As PagerSettings)
            settings.Mode = PagerButtons.NumericFirstLast
            settings.FirstPageText = "First"
            settings.NextPageText = "Next"
            settings.PreviousPageText = "Prev."
            settings.LastPageText = "Last"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal itemStyle As TableItemStyle)
            itemStyle.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As Label
            Dim lbl As New Label()
            lbl.TemplateControl = Me
            lbl.ApplyStyleSheetSkin(Me)
            lbl.ID = "lblDate"
            AddHandler lbl.DataBinding, AddressOf __DataBinding__control12
            Return lbl
        End Function

        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim lbl As Label = DirectCast(sender, Label)
            lbl.Text = Convert.ToString(Me.Eval("DO_DATE", "{0:dd/MM/yyyy}"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hidSessionID"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control13
            Return hidden
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            If Me.Page.GetDataItem() IsNot Nothing Then
                hidden.Value = Convert.ToString(Me.Eval("CS_CODE"), CultureInfo.CurrentCulture)
            End If
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            Dim lbl As Label = __BuildControl__control12()
            parser.AddParsedSubObject(lbl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            Dim hidden As HtmlInputHidden = __BuildControl__control13()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        End Sub

        <DebuggerNonUserCode()>
        Public Function __ExtractValues__control11(ByVal __container As Control) As IOrderedDictionary
            Dim hidden As HtmlInputHidden = DirectCast(__container.FindControl("hidSessionID"), HtmlInputHidden)
            Dim values As New OrderedDictionary()
            If hidden IsNot Nothing Then
                values("CS_CODE") = hidden.Value
            End If
            Return values
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11), New ExtractTemplateValuesMethod(AddressOf __ExtractValues__control11))
            field.HeaderText = "Date"
            field.HeaderStyle.Width = New Unit(29.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As Label
            Dim lbl As New Label()
            lbl.TemplateControl = Me
            lbl.ApplyStyleSheetSkin(Me)
            lbl.ID = "lblSession"
            AddHandler lbl.DataBinding, AddressOf __DataBinding__control16
            Return lbl
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim lbl As Label = DirectCast(sender, Label)
            If Me.Page.GetDataItem() IsNot Nothing Then
                lbl.Text = Convert.ToString(Me.Eval("CSC_DESC"), CultureInfo.CurrentCulture)
            End If
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            Dim lbl As Label = __BuildControl__control16()
            parser.AddParsedSubObject(lbl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        End Sub

        <DebuggerNonUserCode()>
        Public Function __ExtractValues__control15(ByVal __container As Control) As IOrderedDictionary
            Dim lbl As Label = DirectCast(__container.FindControl("lblSession"), Label)
            Dim values As New OrderedDictionary()
            If lbl IsNot Nothing Then
                values("CSC_DESC") = lbl.Text
            End If
            Return values
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control15), New ExtractTemplateValuesMethod(AddressOf __ExtractValues__control15))
            field.HeaderText = "Consulting Session"
            field.HeaderStyle.Width = New Unit(28.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputCheckBox
            Dim chk As New HtmlInputCheckBox()
            chk.TemplateControl = Me
            Dim attributes As IAttributeAccessor = chk
            attributes.SetAttribute("type", "checkbox")
            chk.Checked = True
            attributes.SetAttribute("class", "chkMainGrid")
            chk.Value = "Select"
            chk.ID = "chkAll"
            Return chk
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                <label>" & vbCrLf & "                                                                    Select</label>" & vbCrLf & "                                                                "))
            Dim chk As HtmlInputCheckBox = __BuildControl__control19()
            parser.AddParsedSubObject(chk)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputCheckBox
            Dim chk As New HtmlInputCheckBox()
            chk.TemplateControl = Me
            Dim attributes As IAttributeAccessor = chk
            attributes.SetAttribute("type", "checkbox")
            attributes.SetAttribute("class", "chkSubGrid")
            chk.ID = "chkSalect"
            AddHandler chk.DataBinding, AddressOf __DataBinding__control21
            Return chk
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim chk As HtmlInputCheckBox = DirectCast(sender, HtmlInputCheckBox)
            If Me.Page.GetDataItem() IsNot Nothing Then
                chk.Checked = CBool(Me.Eval("Status"))
            End If
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            Dim chk As HtmlInputCheckBox = __BuildControl__control21()
            parser.AddParsedSubObject(chk)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
        End Sub

        <DebuggerNonUserCode()>
        Public Function __ExtractValues__control20(ByVal __container As Control) As IOrderedDictionary
            Dim chk As HtmlInputCheckBox = DirectCast(__container.FindControl("chkSalect"), HtmlInputCheckBox)
            Dim values As New OrderedDictionary()
            If chk IsNot Nothing Then
                values("Status") = chk.Checked
            End If
            Return values
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal itemStyle As TableItemStyle)
            itemStyle.CssClass = "HDRCENTER head BatchNo"
            itemStyle.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal itemStyle As TableItemStyle)
            itemStyle.CssClass = ""
            itemStyle.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As TemplateField
            Dim field As New TemplateField()
            field.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control18))
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control20), New ExtractTemplateValuesMethod(AddressOf __ExtractValues__control20))
            field.HeaderText = "select"
            field.HeaderStyle.Width = New Unit(15.0, UnitType.Percentage)
            __BuildControl__control22(field.HeaderStyle)
            __BuildControl__control23(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal columns As DataControlFieldCollection)
            Dim dateField As TemplateField = __BuildControl__control10()
            columns.Add(dateField)
            Dim sessionField As TemplateField = __BuildControl__control14()
            columns.Add(sessionField)
            Dim selectField As TemplateField = __BuildControl__control17()
            columns.Add(selectField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlgrdSession() As GridView
            Dim grid As New GridView()
            Me.grdSession = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdSession"
            grid.CssClass = "CommonTable dataTable"
            grid.AutoGenerateColumns = False
            grid.CellSpacing = 0
            grid.SortedAscendingCellStyle.BorderColor = System.Drawing.Color.Black
            grid.CellPadding = 4
            grid.AllowPaging = False
            grid.PageSize = 9
            grid.GridLines = GridLines.None
            Dim attributes As IAttributeAccessor = grid
            attributes.SetAttribute("Style", "width: 100%")
            grid.ShowHeader = True
            grid.ShowHeaderWhenEmpty = True
            __BuildControl__control4(grid.RowStyle)
            __BuildControl__control5(grid.AlternatingRowStyle)
            __BuildControl__control6(grid.HeaderStyle)
            __BuildControl__control7(grid.PagerSettings)
            __BuildControl__control8(grid.PagerStyle)
            __BuildControl__control9(grid.Columns)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivsession() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.divsession = div
            div.TemplateControl = Me
            Dim attributes As IAttributeAccessor = div
            attributes.SetAttribute("class", "LGShadow LGBorder")
            div.ID = "divsession"
            attributes.SetAttribute("style", "box-sizing: border-box;" & vbCrLf & "                                            overflow: hidden; float: left; padding: 10px; width: 100%")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim grid As GridView = __BuildControlgrdSession()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </div>" & vbCrLf & "                                        "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "                                                    <table style=""width: 100%; text-align: left"">" & vbCrLf &
                "                                                        <tr style=""height: 25px"">" & vbCrLf &
                "                                                            <th style=""width: 20px;"">" & vbCrLf &
                "                                                                S.No" & vbCrLf &
                "                                                            </th>" & vbCrLf &
                "                                                            <th>" & vbCrLf &
                "                                                                Date" & vbCrLf &
                "                                                            </th>" & vbCrLf &
                "                                                            <th>" & vbCrLf &
                "                                                                Session" & vbCrLf &
                "                                                            </th>" & vbCrLf &
                "                                                            <th>" & vbCrLf &
                "                                                                Remarks" & vbCrLf &
                "                                                            </th>" & vbCrLf &
                "                                                        </tr>" & vbCrLf &
                "                                                    </table>" & vbCrLf &
                "                                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As DataBoundLiteralControl
            Dim lit As New DataBoundLiteralControl(2, 1)
            lit.TemplateControl = Me
            lit.SetStaticString(0, vbCrLf & "                                                        <tr>" & vbCrLf & "                                                            <td>" & vbCrLf & "                                                                <div class=""LGBorder DoctorDiv"" style=""min-height: 10px; background-color: rgb(240, 240, 240);"">" & vbCrLf & "                                                                    <div style=""float: left; position: relative;font-size: 15px;font-weight: bold;margin-top: -4px;"">" & vbCrLf & "                                                                        ")
            lit.SetStaticString(1, vbCrLf & "                                                                        ")
            AddHandler lit.DataBinding, AddressOf __DataBind__control26
            Return lit
        End Function

        Public Sub __DataBind__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim lit As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            lit.SetDataBoundString(0, Convert.ToString(New GenFunction().GetDateString(CDate(Me.Eval("SH_DATE")), "dd/MM/yyyy"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hidLeaveDate"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control27
            Return hidden
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            hidden.Value = Convert.ToString(Me.Eval("SH_DATE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As ImageButton
            Dim btn As New ImageButton()
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.CommandName = "E"
            btn.ID = "btnEdit"
            Dim attributes As IAttributeAccessor = btn
            attributes.SetAttribute("class", "NewButton")
            btn.ImageUrl = "~/img/Edit.png"
            attributes.SetAttribute("Style", "padding: 1px;" & vbCrLf & "                                                                            margin-top: 1px")
            AddHandler btn.DataBinding, AddressOf __DataBinding__control28
            Return btn
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim btn As ImageButton = DirectCast(sender, ImageButton)
            btn.CommandArgument = Convert.ToString(Me.Eval("SH_DATE", "{0:dd/MM/yyyy}").ToString(), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                            <table style=""width: 100%"">" & vbCrLf & "                                                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As DataBoundLiteralControl
            Dim lit As New DataBoundLiteralControl(6, 5)
            lit.TemplateControl = Me
            lit.SetStaticString(0, vbCrLf & "                                                                            <tr>" & vbCrLf & "                                                                                <td style=""width:20px;"">" & vbCrLf & "                                                                                      ")
            lit.SetStaticString(1, vbCrLf & "                                                                                </td>" & vbCrLf & "                                                                                <td>" & vbCrLf & "                                                                                    ")
            lit.SetStaticString(2, vbCrLf & "                                                                                </td>" & vbCrLf & "                                                                                <td>" & vbCrLf & "                                                                                    ")
            lit.SetStaticString(3, vbCrLf & "                                                                                </td>" & vbCrLf & "                                                                                <td style=""max-width: 150px;white-space: nowrap;overflow: hidden;text-overflow: ellipsis;"" title='")
            lit.SetStaticString(4, "'>" & vbCrLf & "                                                                                    ")
            lit.SetStaticString(5, vbCrLf & "                                                                                </td>" & vbCrLf & "                                                                            </tr>" & vbCrLf & "                                                                        ")
            AddHandler lit.DataBinding, AddressOf __DataBind__control32
            Return lit
        End Function

        Public Sub __DataBind__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim lit As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = DirectCast(lit.BindingContainer, RepeaterItem)
            lit.SetDataBoundString(0, Convert.ToString(item.ItemIndex + 1, CultureInfo.CurrentCulture))
            lit.SetDataBoundString(1, Convert.ToString(New GenFunction().GetDateString(CDate(item.DataItem("SH_DATE")), "dd/MM/yyyy"), CultureInfo.CurrentCulture))
            lit.SetDataBoundString(2, Convert.ToString(item.DataItem("CS_DESC"), CultureInfo.CurrentCulture))
            lit.SetDataBoundString(3, System.Web.HttpUtility.HtmlEncode(Convert.ToString(item.DataItem("REMARKS"), CultureInfo.CurrentCulture)))
            lit.SetDataBoundString(4, System.Web.HttpUtility.HtmlEncode(Convert.ToString(item.DataItem("REMARKS"), CultureInfo.CurrentCulture)))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal ctrl As Control)
            Dim lit As DataBoundLiteralControl = __BuildControl__control32()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(lit)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                            </table>" & vbCrLf & "                                                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As Repeater
            Dim rpt As New Repeater()
            rpt.TemplateControl = Me
            rpt.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control30))
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control31))
            rpt.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control33))
            rpt.ID = "RptSession"
            Return rpt
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(ByVal ctrl As Control)
            Dim lit As DataBoundLiteralControl = __BuildControl__control26()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(lit)
            Dim hidden As HtmlInputHidden = __BuildControl__control27()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    </div>" & vbCrLf & "                                                                    "))
            Dim btn As ImageButton = __BuildControl__control28()
            parser.AddParsedSubObject(btn)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            Dim rpt As Repeater = __BuildControl__control29()
            parser.AddParsedSubObject(rpt)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                </div>" & vbCrLf & "                                                            </td>" & vbCrLf & "                                                        </tr>" & vbCrLf & "                                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control34(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </table>" & vbCrLf & "                                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRptPreviousLeaves() As Repeater
            Dim rpt As New Repeater()
            Me.RptPreviousLeaves = rpt
            rpt.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control24))
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control25))
            rpt.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control34))
            rpt.ID = "RptPreviousLeaves"
            Return rpt
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivPrevious() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.divPrevious = div
            div.TemplateControl = Me
            div.ID = "divPrevious"
            Dim attributes As IAttributeAccessor = div
            attributes.SetAttribute("class", "LGShadow LGBorder")
            attributes.SetAttribute("style", "box-sizing: border-box;" & vbCrLf & "                                            overflow: hidden; float: left; padding: 10px; width: 100%")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Dim rpt As Repeater = __BuildControlRptPreviousLeaves()
            parser.AddParsedSubObject(rpt)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </div>" & vbCrLf & "                                        "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRemarks() As HtmlTextArea
            Dim textArea As New HtmlTextArea()
            Me.txtRemarks = textArea
            textArea.TemplateControl = Me
            textArea.ID = "txtRemarks"
            Dim attributes As IAttributeAccessor = textArea
            attributes.SetAttribute("class", "Mandatory")
            attributes.SetAttribute("maxlength", "100")
            textArea.Rows = 2
            attributes.SetAttribute("style", "width: 35%; margin-top: 2px; vertical-align: middle; resize: none")
            Return textArea
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As HtmlInputButton
            Dim btn As New HtmlInputButton()
            Me.btnSave = btn
            btn.TemplateControl = Me
            Dim attributes As IAttributeAccessor = btn
            attributes.SetAttribute("type", "button")
            btn.ID = "btnSave"
            btn.Disabled = True
            btn.Value = "Save [Alt+S]"
            attributes.SetAttribute("title", "Click Here To Save Leave")
            attributes.SetAttribute("class", "NewButton BtnStyle")
            attributes.SetAttribute("accesskey", "S")
            Return btn
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As Button
            Dim btn As New Button()
            Me.btnClear = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnClear"
            btn.AccessKey = "C"
            btn.CssClass = "NewButton BtnStyle"
            btn.Text = "Clear [Alt+C]"
            btn.ToolTip = "Click Here To Clear Values"
            Return btn
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnclose() As HtmlInputButton
            Dim btn As New HtmlInputButton()
            Me.btnclose = btn
            btn.TemplateControl = Me
            Dim attributes As IAttributeAccessor = btn
            attributes.SetAttribute("type", "button")
            btn.ID = "btnclose"
            btn.Value = "Close [Alt+O]"
            attributes.SetAttribute("title", "Click Here To Close Window")
            attributes.SetAttribute("class", "NewButton BtnStyle")
            attributes.SetAttribute("accesskey", "O")
            Return btn
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPtFill() As HtmlInputButton
            Dim btn As New HtmlInputButton()
            Me.btnPtFill = btn
            btn.TemplateControl = Me
            Dim attributes As IAttributeAccessor = btn
            attributes.SetAttribute("type", "button")
            attributes.SetAttribute("style", "display: none")
            btn.ID = "btnPtFill"
            Return btn
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllbldrname() As HtmlGenericControl
            Dim lbl As New HtmlGenericControl("label")
            Me.lbldrname = lbl
            lbl.ID = "lbldrname"
            Dim parser As IParserAccessor = lbl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return lbl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAppDate() As HtmlGenericControl
            Dim lbl As New HtmlGenericControl("label")
            Me.lblAppDate = lbl
            lbl.ID = "lblAppDate"
            Dim parser As IParserAccessor = lbl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return lbl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivAppcnt() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.divAppcnt = div
            div.TemplateControl = Me
            div.ID = "divAppcnt"
            Dim attributes As IAttributeAccessor = div
            attributes.SetAttribute("class", "msgclass")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <b>Dr." & vbCrLf & "                        "))
            Dim doctorName As HtmlGenericControl = __BuildControllbldrname()
            parser.AddParsedSubObject(doctorName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </b>already have appointments on" & vbCrLf & "                    "))
            Dim appointmentDate As HtmlGenericControl = __BuildControllblAppDate()
            parser.AddParsedSubObject(appointmentDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    .Please reschedule appointment to another day."))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidScrollHeight() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hidScrollHeight = hidden
            hidden.TemplateControl = Me
            Dim attributes As IAttributeAccessor = hidden
            attributes.SetAttribute("type", "hidden")
            hidden.ID = "hidScrollHeight"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "            <div style=""width: 100%;"">" & vbCrLf &
                "                <div id=""divMain"" class=""LGShadow LGBorder"" style=""float: left; width: 98%; margin: 10px;" & vbCrLf &
                "                    background-color: white"">" & vbCrLf &
                "                    <table style=""width: 100%; padding: 10px;"">" & vbCrLf &
                "                        <tr>" & vbCrLf &
                "                            <td>" & vbCrLf &
                "                                "))
            Dim docName As HtmlInputText = __BuildControltxtDocname()
            parser.AddParsedSubObject(docName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim docCode As HtmlInputHidden = __BuildControlhidDocCode()
            parser.AddParsedSubObject(docCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                   "))
            Dim showMessage As HtmlInputHidden = __BuildControlhdnShowMessage()
            parser.AddParsedSubObject(showMessage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            Dim dateFrom As HtmlInputText = __BuildControltxtDateFrom()
            parser.AddParsedSubObject(dateFrom)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim dayFromLabel As Label = __BuildControltxtDay()
            parser.AddParsedSubObject(dayFromLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            Dim dateTo As HtmlInputText = __BuildControltxtDateTo()
            parser.AddParsedSubObject(dateTo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim dayFromHidden As HtmlInputHidden = __BuildControldayFrom()
            parser.AddParsedSubObject(dayFromHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim dayToHidden As HtmlInputHidden = __BuildControldayTo()
            parser.AddParsedSubObject(dayToHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim dayToLabel As Label = __BuildControltxtToDay()
            parser.AddParsedSubObject(dayToLabel)
            parser.AddParsedSubObject(New LiteralControl("&nbsp&nbsp" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            Dim createSession As Button = __BuildControlbtnCreateSession()
            parser.AddParsedSubObject(createSession)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim sessionDiv As HtmlGenericControl = __BuildControldivsession()
            parser.AddParsedSubObject(sessionDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 60%"">" & vbCrLf & "                                        "))
            Dim previousDiv As HtmlGenericControl = __BuildControldivPrevious()
            parser.AddParsedSubObject(previousDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim remarks As HtmlTextArea = __BuildControltxtRemarks()
            parser.AddParsedSubObject(remarks)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim save As HtmlInputButton = __BuildControlbtnSave()
            parser.AddParsedSubObject(save)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim clear As Button = __BuildControlbtnClear()
            parser.AddParsedSubObject(clear)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim closeButton As HtmlInputButton = __BuildControlbtnclose()
            parser.AddParsedSubObject(closeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim patientFill As HtmlInputButton = __BuildControlbtnPtFill()
            parser.AddParsedSubObject(patientFill)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            <div id=""AppCountDiv"" style=""display: none"">" & vbCrLf & "                "))
            Dim appointmentCount As HtmlGenericControl = __BuildControldivAppcnt()
            parser.AddParsedSubObject(appointmentCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            "))
            Dim scrollHeight As HtmlInputHidden = __BuildControlhidScrollHeight()
            parser.AddParsedSubObject(scrollHeight)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdMessage() As UpdatePanel
            Dim panel As New UpdatePanel()
            Me.updMessage = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
            panel.ID = "updMessage"
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDischargeRequest() As HtmlForm
            Dim form As New HtmlForm()
            Me.DischargeRequest = form
            form.ID = "DischargeRequest"
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim manager As ScriptManager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim progress As UpdateProgress = __BuildControldivLoadMessage()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divMessage"" class=""divLoadStatus"" style=""display: none"">" & vbCrLf & "    </div>" & vbCrLf & "    "))
            Dim panel As UpdatePanel = __BuildControlupdMessage()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <!--SummaryDiv""-->" & vbCrLf & "     <div id=""divconfirmation"" title=""Confirmation""  class =""confirmation "" style=""display: none;"">" & vbCrLf & "                            </div>" & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal ctrl As op_doctorleave_aspx)
            Me.InitializeCulture()
            Dim form As HtmlForm = __BuildControlDischargeRequest()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(form)
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
            writer.Write(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & "<head id=""Head1"">" & vbCrLf & "    <link href=""../css/style.css"" rel=""stylesheet"" type=""text/css"" />" & vbCrLf & "    <link href=""../Content/Appointment.css"" rel=""stylesheet"" />" & vbCrLf &
                "    <link href=""../Scripts/lib/theme/jquery-ui.min.css"" rel=""stylesheet"" type=""text/css"" />" & vbCrLf &
                "    <script src=""../Scripts/lib/jquery.min.js"" type=""text/javascript""></script>" & vbCrLf &
                "    <script src=""../Scripts/lib/jquery-ui.min.js"" type=""text/javascript""></script>" & vbCrLf &
                "    <script src=""../Scripts/DoctorLeave.js"" type=""text/javascript""></script>" & vbCrLf & "    ")
            writer.Write(Me.Request("Module"))
            writer.Write(vbCrLf & "</head>" & vbCrLf & "<body class=""bodyclass"">" & vbCrLf & "    ")
            parameterContainer.Controls(0).RenderControl(writer)
            writer.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1567933699
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
