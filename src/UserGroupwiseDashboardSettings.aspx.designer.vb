Option Explicit On

Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class pharmacystore_usergroupwisedashboardsettings_aspx
        Inherits Global.PharmacyStore_UserGroupwiseDashboardSettings

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/PharmacyStore/UserGroupwiseDashboardSettings.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/PharmacyStore/UserGroupwiseDashboardSettings.aspx"
                dependencies(1) = "~/PharmacyStore/UserGroupwiseDashboardSettings.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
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
        Private Function __BuildControl__control3() As HtmlTitle
            Return New HtmlTitle()
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            CType(link, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            link.Href = "../Img/favicon.ico"
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/NSStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim htmlHead As New HtmlHead("head")
            Dim parser As IParserAccessor = htmlHead
            parser.AddParsedSubObject(__BuildControl__control3())
            parser.AddParsedSubObject(__BuildControl__control4())
            parser.AddParsedSubObject(__BuildControl__control5())
            parser.AddParsedSubObject(__BuildControl__control6())
            parser.AddParsedSubObject(__BuildControl__control7())
            parser.AddParsedSubObject(__BuildControl__control8())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 6615, True))
            Return htmlHead
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlscripmanager1() As ScriptManager
            Dim manager As New ScriptManager()
            Me.scripmanager1 = manager
            manager.ID = "scripmanager1"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbUsers() As DropDownList
            Dim list As New DropDownList()
            Me.cmbUsers = list
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.AutoPostBack = True
            list.ID = "cmbUsers"
            list.TabIndex = 1
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkAll() As HtmlInputCheckBox
            Dim checkBox As New HtmlInputCheckBox()
            Me.chkAll = checkBox
            CType(checkBox, IAttributeAccessor).SetAttribute("type", "checkbox")
            checkBox.ID = "chkAll"
            CType(checkBox, IAttributeAccessor).SetAttribute("onclick", "CheckAll(this);")
            Return checkBox
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHeaderdiv() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.Headerdiv = div
            div.ID = "Headerdiv"
            CType(div, IAttributeAccessor).SetAttribute("style", "width: 100%;box-sizing:border-box; color: Black;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6615, 1217, True))
            parser.AddParsedSubObject(__BuildControlchkAll())
            parser.AddParsedSubObject(New LiteralControl("&nbsp;<b>Active</b>" & vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </table>" & vbCrLf & "                          "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                               " & vbCrLf & "                            " & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(4, 3)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                <div style=""width: 98%;height:auto;color:#000; margin-top:5PX;"" class=""LGShadow LGBorder"">" & vbCrLf & "                                    <table width=""100%"" border=""0"" cellpadding=""0"" cellspacing=""0"" style=""text-align:center;margin-top:0PX;  font-size:15px;"">" & vbCrLf & "                                        <tr>" & vbCrLf & "                                            <td style=""width: 5%;"">" & vbCrLf & "                                                ")
            literal.SetStaticString(1, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 44.5%;white-space: pre-line;"" align=""left"">" & vbCrLf & "                                            <span class=""spnDisplayName"">")
            literal.SetStaticString(2, "</span>" & vbCrLf & "                                            <span class=""spnDashNotes"">")
            literal.SetStaticString(3, "</span>" & vbCrLf & "                                                ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control12
            Return literal
        End Function

        Public Sub __DataBind__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, System.Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
            literal.SetDataBoundString(1, System.Convert.ToString(container.DataItem("DBC_DISPLAYNAME"), CultureInfo.CurrentCulture))
            literal.SetDataBoundString(2, System.Convert.ToString(container.DataItem("DBC_DASHBOARDNOTE"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hiddbslno"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control13
            Return hidden
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = System.Convert.ToString(container.DataItem("DB_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As ListItem
            Dim item As New ListItem()
            item.Value = "CO"
            item.Text = "Column Chart"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As ListItem
            Dim item As New ListItem()
            item.Value = "PI"
            item.Text = "Pie Chart"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As ListItem
            Dim item As New ListItem()
            item.Value = "DO"
            item.Text = "Doughnut Chart"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlSelect
            Dim selectType As New HtmlSelect()
            selectType.TemplateControl = Me
            selectType.ID = "cmbType"
            CType(selectType, IAttributeAccessor).SetAttribute("style", "width:72%;")
            Dim parser As IParserAccessor = selectType
            parser.AddParsedSubObject(__BuildControl__control15())
            parser.AddParsedSubObject(__BuildControl__control16())
            parser.AddParsedSubObject(__BuildControl__control17())
            Return selectType
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As ListItem
            Dim item As New ListItem()
            item.Value = "2D"
            item.Text = "2D"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As ListItem
            Dim item As New ListItem()
            item.Value = "3D"
            item.Text = "3D"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlSelect
            Dim selectDimension As New HtmlSelect()
            selectDimension.TemplateControl = Me
            selectDimension.ID = "cmbDimension"
            Dim parser As IParserAccessor = selectDimension
            parser.AddParsedSubObject(__BuildControl__control19())
            parser.AddParsedSubObject(__BuildControl__control20())
            Return selectDimension
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputText
            Dim textBox As New HtmlInputText()
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.ID = "txtOrder"
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 10%;text-align:right;")
            AddHandler textBox.DataBinding, AddressOf __DataBinding__control21
            Return textBox
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim textBox As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As RepeaterItem = CType(textBox.BindingContainer, RepeaterItem)
            textBox.Value = System.Convert.ToString(container.DataItem("DISPLAYORDER"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlInputCheckBox
            Dim checkBox As New HtmlInputCheckBox()
            checkBox.TemplateControl = Me
            CType(checkBox, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(checkBox, IAttributeAccessor).SetAttribute("class", "chkclass")
            checkBox.ID = "chkActive"
            Return checkBox
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(__BuildControl__control12())
            parser.AddParsedSubObject(__BuildControl__control13())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 20.5%; text-align:left"">" & vbCrLf & "                                                "))
            parser.AddParsedSubObject(__BuildControl__control14())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width:10.5%; text-align:left"">" & vbCrLf & "                                                "))
            parser.AddParsedSubObject(__BuildControl__control18())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width:10.5%; text-align:left"">" & vbCrLf & "                                                "))
            parser.AddParsedSubObject(__BuildControl__control21())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width :13%;  padding-left: 5px; text-align:left"">" & vbCrLf & "                                                "))
            parser.AddParsedSubObject(__BuildControl__control22())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    </table>" & vbCrLf & "                                </div>" & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRptDasboard() As Repeater
            Dim rpt As New Repeater()
            Me.RptDasboard = rpt
            rpt.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
            rpt.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control23))
            rpt.ID = "RptDasboard"
            Return rpt
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivDash() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            Me.divDash = div
            div.TemplateControl = Me
            CType(div, IAttributeAccessor).SetAttribute("style", "width: 100%; box-sizing:border-box;margin-top:2px;padding:0px;  display:none;  color: Black; ")
            div.ID = "divDash"
            CType(div, IAttributeAccessor).SetAttribute("class", "LGBorder")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "               " & vbCrLf & "                       "))
            parser.AddParsedSubObject(__BuildControlHeaderdiv())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                       <div  id=""divBody"" style=""width: 100%;box-sizing:border-box; overflow-y: auto; color: Black;"">" & vbCrLf & "                          "))
            parser.AddParsedSubObject(__BuildControlRptDasboard())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnReset() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.btnReset = button
            button.TemplateControl = Me
            button.ID = "btnReset"
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "o")
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            button.Value = " Reset"
            CType(button, IAttributeAccessor).SetAttribute("style", vbCrLf & "                       display :none;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.btnSave = button
            button.TemplateControl = Me
            button.ID = "btnSave"
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "s")
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            button.Value = " Save [Alt+S]  "
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClose() As HtmlInputButton
            Dim button As New HtmlInputButton()
            Me.btnClose = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnClose"
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "o")
            button.Value = "Close [Alt+O]"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7832, 1221, True))
            parser.AddParsedSubObject(__BuildControlcmbUsers())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9053, 339, True))
            parser.AddParsedSubObject(__BuildControldivDash())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "              </div>" & vbCrLf & "                     " & vbCrLf & "                <div id=""divFooterTools"" class=""LGBorder footerStyle"""">         " & vbCrLf & "                                                " & vbCrLf & "                             "))
            parser.AddParsedSubObject(__BuildControlbtnReset())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    " & vbCrLf & "                     " & vbCrLf & "                  "))
            parser.AddParsedSubObject(__BuildControlbtnSave())
            parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "                    " & vbCrLf & "                                                     "))
            parser.AddParsedSubObject(__BuildControlbtnClose())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                   </div>" & vbCrLf & "                  "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            Me.UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
            panel.ID = "UpdatePanel1"
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            Me.form1 = form
            form.ID = "form1"
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "     "))
            parser.AddParsedSubObject(__BuildControlscripmanager1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & " " & vbCrLf & "  "))
            parser.AddParsedSubObject(__BuildControlUpdatePanel1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "      " & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As pharmacystore_usergroupwisedashboardsettings_aspx)
            InitializeCulture()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            parser.AddParsedSubObject(__BuildControl__control2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            parser.AddParsedSubObject(__BuildControlform1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -590626692
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
