Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    Public Class ns_dietpendinglist_aspx
        Inherits Global.NS_DietPendingList

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/NS/DietPendingList.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/NS/DietPendingList.aspx"
                dependencies(1) = "~/NS/DietPendingList.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim title As New HtmlTitle()
            Return title
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control4() As HtmlMeta
            Dim meta As New HtmlMeta()
            DirectCast(meta, IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
            meta.Content = "text/html; charset=utf-8"
            Return meta
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/EMRPatientRecord.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/FDStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control9() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/NSStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim title As HtmlTitle = __BuildControl__control3()
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(title)
            parser.AddParsedSubObject(__BuildControl__control4())
            parser.AddParsedSubObject(__BuildControl__control5())
            parser.AddParsedSubObject(__BuildControl__control6())
            parser.AddParsedSubObject(__BuildControl__control7())
            parser.AddParsedSubObject(__BuildControl__control8())
            parser.AddParsedSubObject(__BuildControl__control9())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 6456, True))
            Return head
        End Function

        <DebuggerNonUserCode>
        Private Sub __BuildControl__control10(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""divNormalMessage"">" & vbCrLf & "                        Processing.. Please Wait..." & vbCrLf & "                    </div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim progress As New UpdateProgress()
            divLoadMessage = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            progress.ID = "divLoadMessage"
            Return progress
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ScriptManager1 = manager
            manager.TemplateControl = Me
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControllblmessage() As Label
            Dim messageLabel As New Label()
            lblmessage = messageLabel
            messageLabel.ApplyStyleSheetSkin(Me)
            messageLabel.ID = "lblmessage"
            messageLabel.Visible = False
            DirectCast(messageLabel, IAttributeAccessor).SetAttribute("class", "LabelMessage")
            Return messageLabel
        End Function

        <DebuggerNonUserCode>
        Private Sub __BuildControl__control12(__ctrl As TableItemStyle)
        End Sub

        <DebuggerNonUserCode>
        Private Sub __BuildControl__control13(__ctrl As TableItemStyle)
            __ctrl.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode>
        Private Sub __BuildControl__control14(__ctrl As TableItemStyle)
            __ctrl.BackColor = Color.FromArgb(243, 243, 243)
            __ctrl.Height = New Unit(30.0, UnitType.Pixel)
            __ctrl.CssClass = "grdHeader"
        End Sub

        <DebuggerNonUserCode>
        Private Sub __BuildControl__control15(__ctrl As PagerSettings)
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <DebuggerNonUserCode>
        Private Sub __BuildControl__control16(__ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode>
        Private Function __BuildControl__control20() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control20
            Return literal
        End Function

        Public Sub __DataBind__control20(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = DirectCast(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, Convert.ToString(container.DataItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode>
        Private Sub __BuildControl__control19(__ctrl As Control)
            Dim literal As DataBoundLiteralControl = __BuildControl__control20()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode>
        Private Function __BuildControl__control18() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control19), Nothing)
            field.HeaderText = "Sl#"
            Return field
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control21() As BoundField
            Dim field As New BoundField()
            field.DataField = "PT_NO"
            field.HeaderText = "Patient ID"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control22() As BoundField
            Dim field As New BoundField()
            field.DataField = "PTC_PTNAME"
            field.HeaderText = "Patient Name"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control23() As BoundField
            Dim field As New BoundField()
            field.DataField = "IP_NO"
            field.HeaderText = "IP#"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control24() As BoundField
            Dim field As New BoundField()
            field.DataField = "PTC_SEX"
            field.HeaderText = "Gender"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control27() As Label
            Dim ageLabel As New Label()
            ageLabel.TemplateControl = Me
            ageLabel.ApplyStyleSheetSkin(Me)
            ageLabel.ID = "lblAge"
            ageLabel.Text = ""
            Return ageLabel
        End Function

        <DebuggerNonUserCode>
        Private Sub __BuildControl__control26(__ctrl As Control)
            Dim ageLabel As Label
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            ageLabel = __BuildControl__control27()
            parser.AddParsedSubObject(ageLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode>
        Private Function __BuildControl__control25() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control26), Nothing)
            field.HeaderText = "Age"
            Return field
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control28() As BoundField
            Dim field As New BoundField()
            field.DataField = "DTC_DESC"
            field.HeaderText = "Diet Type"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control29() As BoundField
            Dim field As New BoundField()
            field.DataField = "CSC_DESC"
            field.HeaderText = "Timing"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control32() As CheckBox
            Dim markCheckBox As New CheckBox()
            markCheckBox.TemplateControl = Me
            markCheckBox.ApplyStyleSheetSkin(Me)
            markCheckBox.ID = "chkMark"
            Return markCheckBox
        End Function

        <DebuggerNonUserCode>
        Private Sub __BuildControl__control31(__ctrl As Control)
            Dim markCheckBox As CheckBox
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            markCheckBox = __BuildControl__control32()
            parser.AddParsedSubObject(markCheckBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode>
        Private Function __BuildControl__control30() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control31), Nothing)
            field.HeaderText = "Mark"
            Return field
        End Function

        <DebuggerNonUserCode>
        Private Sub __BuildControl__control17(__ctrl As DataControlFieldCollection)
            __ctrl.Add(__BuildControl__control18())
            __ctrl.Add(__BuildControl__control21())
            __ctrl.Add(__BuildControl__control22())
            __ctrl.Add(__BuildControl__control23())
            __ctrl.Add(__BuildControl__control24())
            __ctrl.Add(__BuildControl__control25())
            __ctrl.Add(__BuildControl__control28())
            __ctrl.Add(__BuildControl__control29())
            __ctrl.Add(__BuildControl__control30())
        End Sub

        <DebuggerNonUserCode>
        Private Function __BuildControlgrdPatientsDiet() As GridView
            Dim grid As New GridView()
            grdPatientsDiet = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdPatientsDiet"
            grid.CssClass = "CommonTable dataTable"
            grid.BorderStyle = BorderStyle.None
            grid.CellSpacing = 0
            grid.CellPadding = 4
            grid.ShowHeader = True
            grid.AllowPaging = True
            grid.AutoGenerateColumns = False
            grid.PageSize = 10
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0, UnitType.Percentage)
            Dim keyNames(1) As String
            keyNames(0) = "DB_SLNO"
            keyNames(1) = "DBN_ORDER"
            grid.DataKeyNames = keyNames
            grid.ShowHeaderWhenEmpty = True
            grid.EmptyDataText = "No pending diets"
            grid.EmptyDataRowStyle.HorizontalAlign = HorizontalAlign.Center
            grid.EmptyDataRowStyle.VerticalAlign = VerticalAlign.Middle
            grid.EmptyDataRowStyle.ForeColor = Color.Black
            grid.EmptyDataRowStyle.Height = New Unit(25.0, UnitType.Pixel)
            __BuildControl__control12(grid.RowStyle)
            __BuildControl__control13(grid.AlternatingRowStyle)
            __BuildControl__control14(grid.HeaderStyle)
            __BuildControl__control15(grid.PagerSettings)
            __BuildControl__control16(grid.PagerStyle)
            __BuildControl__control17(grid.Columns)
            Return grid
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControlDivData() As HtmlGenericControl
            Dim dataDiv As New HtmlGenericControl("div")
            DivData = dataDiv
            dataDiv.TemplateControl = Me
            dataDiv.ID = "DivData"
            DirectCast(dataDiv, IAttributeAccessor).SetAttribute("style", "width: 100%; box-sizing: border-box")
            Dim messageLabel As Label
            Dim grid As GridView
            Dim parser As IParserAccessor = dataDiv
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6456, 270, True))
            messageLabel = __BuildControllblmessage()
            parser.AddParsedSubObject(messageLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        "))
            grid = __BuildControlgrdPatientsDiet()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                    "))
            Return dataDiv
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControlbtSave() As HtmlButton
            Dim saveButton As New HtmlButton()
            btSave = saveButton
            saveButton.ID = "btSave"
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("class", "NewButton")
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("accesskey", "S")
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("style", "width: 100px;margin-right:4px")
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("value", "Update Changes")
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("name", "Update Changes")
            Dim parser As IParserAccessor = saveButton
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Save[Alt + S]"))
            Return saveButton
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControlhdnPatientNo() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnPatientNo = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.Value = ""
            hidden.ID = "hdnPatientNo"
            Return hidden
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControlhdnIpNo() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnIpNo = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.Value = ""
            hidden.ID = "hdnIpNo"
            Return hidden
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControl__control33() As HtmlGenericControl
            Dim toolDiv As New HtmlGenericControl("div")
            toolDiv.TemplateControl = Me
            DirectCast(toolDiv, IAttributeAccessor).SetAttribute("class", "ToolDiv")
            DirectCast(toolDiv, IAttributeAccessor).SetAttribute("style", "position: fixed;box-sizing:border-box; border: 1px rgb(208, 210, 211) solid; bottom: -4px; text-align: right; background-color: rgb(240,240,240); left: 0px; width: 100%; padding: 10px;")
            Dim saveButton As HtmlButton
            Dim patientHidden, ipHidden As HtmlInputHidden
            Dim parser As IParserAccessor = toolDiv
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            saveButton = __BuildControlbtSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                     " & vbCrLf & "                        <input name=""CloseButton"" type=""button"" class=""NewButton"" id=""CloseButton"" accesskey=""O"" value=""Close[Alt + O] """ & vbCrLf & "                            style=""width: 100px;"" />" & vbCrLf & vbCrLf & "                        "))
            patientHidden = __BuildControlhdnPatientNo()
            parser.AddParsedSubObject(patientHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ipHidden = __BuildControlhdnIpNo()
            parser.AddParsedSubObject(ipHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return toolDiv
        End Function

        <DebuggerNonUserCode>
        Private Sub __BuildControl__control11(__ctrl As Control)
            Dim dataDiv, toolDiv As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""divMessage"" class=""divNormalMessage"" style=""display: none"">" & vbCrLf & "                    </div>" & vbCrLf & "                    <div id=""divErrorMessage"">" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
            dataDiv = __BuildControlDivData()
            parser.AddParsedSubObject(dataDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            toolDiv = __BuildControl__control33()
            parser.AddParsedSubObject(toolDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
            panel.ID = "UpdatePanel1"
            Return panel
        End Function

        <DebuggerNonUserCode>
        Private Function __BuildControlDietPending() As HtmlForm
            Dim form As New HtmlForm()
            DietPending = form
            form.ID = "DietPending"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""SummaryDiv"" style=""width: 99.8%;margin-left:1px; height: 500px; box-sizing: border-box; padding: 5px;"">" & vbCrLf & vbCrLf & vbCrLf & "            "))
            manager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            progress = __BuildControldivLoadMessage()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            panel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "        </div>" & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode>
        Private Sub __BuildControlTree(__ctrl As ns_dietpendinglist_aspx)
            __ctrl.EnableEventValidation = False
            InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = __BuildControlDietPending()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1105400449
        End Function

        <DebuggerNonUserCode>
        Public Overrides Sub ProcessRequest(context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
