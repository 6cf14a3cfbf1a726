Option Strict On
Option Explicit On

Imports System.Web.UI

Namespace ASP
    Public Class passwords_discovery_lookupous_aspx
        Inherits Global.passwords_discovery_lookupous
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/passwords/discovery/lookupous.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/passwords/discovery/lookupous.aspx"
                dependencies(1) = "~/passwords/discovery/lookupous.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlStylesheetLink() As HtmlControls.HtmlLink
            Dim link As New HtmlControls.HtmlLink()
            link.Href = "~/App_Themes/stylesheet-8000.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTitle() As HtmlControls.HtmlTitle
            Dim title As New HtmlControls.HtmlTitle()
            Return title
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllitHead() As WebControls.Literal
            Dim literal As New WebControls.Literal()
            litHead = literal
            literal.ID = "litHead"
            Return literal
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRadCodeBlock1() As Telerik.Web.UI.RadCodeBlock
            Dim codeBlock As New Telerik.Web.UI.RadCodeBlock()
            RadCodeBlock1 = codeBlock
            codeBlock.ID = "RadCodeBlock1"
            codeBlock.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderRadCodeBlock1))
            Return codeBlock
        End Function

        Private Sub __RenderRadCodeBlock1(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(writer, 0, 1848, True)
            writer.Write(OUsListBox.ClientID)
            Me.WriteUTF8ResourceString(writer, 1848, 560, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlHead() As HtmlControls.HtmlHead
            Dim head As New HtmlControls.HtmlHead("head")
            Dim link As HtmlControls.HtmlLink = __BuildControlStylesheetLink()
            Dim title As HtmlControls.HtmlTitle
            Dim literal As WebControls.Literal
            Dim codeBlock As Telerik.Web.UI.RadCodeBlock
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(link)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/jquery-1.9.1.min.js""></script>" & vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/cs_library-8000.min.js""></script>" & vbCrLf & "    "))
            title = __BuildControlTitle()
            parser.AddParsedSubObject(title)
            literal = __BuildControllitHead()
            parser.AddParsedSubObject(literal)
            codeBlock = __BuildControlRadCodeBlock1()
            parser.AddParsedSubObject(codeBlock)
            Return head
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRadScriptManager1() As Telerik.Web.UI.RadScriptManager
            Dim scriptManager As New Telerik.Web.UI.RadScriptManager()
            RadScriptManager1 = scriptManager
            scriptManager.ID = "RadScriptManager1"
            scriptManager.AsyncPostBackTimeout = 3600
            Return scriptManager
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSearchListBoxUpdate() As Telerik.Web.UI.AjaxUpdatedControl
            Dim updated As New Telerik.Web.UI.AjaxUpdatedControl()
            updated.ControlID = "OUsListBox"
            updated.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
            Return updated
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSearchStatusUpdate() As Telerik.Web.UI.AjaxUpdatedControl
            Dim updated As New Telerik.Web.UI.AjaxUpdatedControl()
            updated.ControlID = "StatusLabel"
            updated.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
            Return updated
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlSearchUpdatedControls(ByVal collection As Telerik.Web.UI.AjaxUpdatedControlsCollection)
            Dim listBoxUpdate As Telerik.Web.UI.AjaxUpdatedControl = __BuildControlSearchListBoxUpdate()
            collection.Add(listBoxUpdate)
            Dim statusUpdate As Telerik.Web.UI.AjaxUpdatedControl = __BuildControlSearchStatusUpdate()
            collection.Add(statusUpdate)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSearchAjaxSetting() As Telerik.Web.UI.AjaxSetting
            Dim setting As New Telerik.Web.UI.AjaxSetting()
            setting.AjaxControlID = "SearchButton2"
            __BuildControlSearchUpdatedControls(setting.UpdatedControls)
            Return setting
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSelectListBoxUpdate() As Telerik.Web.UI.AjaxUpdatedControl
            Dim updated As New Telerik.Web.UI.AjaxUpdatedControl()
            updated.ControlID = "OUsListBox"
            updated.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
            Return updated
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSelectStatusUpdate() As Telerik.Web.UI.AjaxUpdatedControl
            Dim updated As New Telerik.Web.UI.AjaxUpdatedControl()
            updated.ControlID = "StatusLabel"
            updated.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
            Return updated
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlSelectUpdatedControls(ByVal collection As Telerik.Web.UI.AjaxUpdatedControlsCollection)
            Dim listBoxUpdate As Telerik.Web.UI.AjaxUpdatedControl = __BuildControlSelectListBoxUpdate()
            collection.Add(listBoxUpdate)
            Dim statusUpdate As Telerik.Web.UI.AjaxUpdatedControl = __BuildControlSelectStatusUpdate()
            collection.Add(statusUpdate)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSelectAjaxSetting() As Telerik.Web.UI.AjaxSetting
            Dim setting As New Telerik.Web.UI.AjaxSetting()
            setting.AjaxControlID = "SelectButton"
            __BuildControlSelectUpdatedControls(setting.UpdatedControls)
            Return setting
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlAjaxSettings(ByVal collection As Telerik.Web.UI.AjaxSettingsCollection)
            Dim searchSetting As Telerik.Web.UI.AjaxSetting = __BuildControlSearchAjaxSetting()
            collection.Add(searchSetting)
            Dim selectSetting As Telerik.Web.UI.AjaxSetting = __BuildControlSelectAjaxSetting()
            collection.Add(selectSetting)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRadAjaxManager1() As Telerik.Web.UI.RadAjaxManager
            Dim ajaxManager As New Telerik.Web.UI.RadAjaxManager()
            RadAjaxManager1 = ajaxManager
            ajaxManager.ApplyStyleSheetSkin(Me)
            ajaxManager.ID = "RadAjaxManager1"
            CType(ajaxManager, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")
            __BuildControlAjaxSettings(ajaxManager.AjaxSettings)
            Return ajaxManager
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlImage1() As WebControls.Image
            Dim image As New WebControls.Image()
            Image1 = image
            image.ApplyStyleSheetSkin(Me)
            image.ID = "Image1"
            image.ImageUrl = "~/images/black-active-directory-16.png"
            image.ImageAlign = WebControls.ImageAlign.Baseline
            Return image
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlADOU() As WebControls.TextBox
            Dim textBox As New WebControls.TextBox()
            ADOU = textBox
            textBox.ApplyStyleSheetSkin(Me)
            textBox.ID = "ADOU"
            textBox.Width = New WebControls.Unit(430.0, WebControls.UnitType.Pixel)
            textBox.MaxLength = 500
            textBox.AutoPostBack = False
            CType(textBox, IAttributeAccessor).SetAttribute("onkeydown", "if (event.keyCode == 13) { clickSearchButton2(); return false; }")
            Return textBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSearchButton() As WebControls.LinkButton
            Dim button As New WebControls.LinkButton()
            SearchButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "SearchButton"
            button.CssClass = "stLink2"
            button.CausesValidation = False
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl("Search"))
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlOUsListBox() As Telerik.Web.UI.RadListBox
            Dim listBox As New Telerik.Web.UI.RadListBox()
            OUsListBox = listBox
            listBox.ApplyStyleSheetSkin(Me)
            listBox.ID = "OUsListBox"
            listBox.Height = New WebControls.Unit(340.0, WebControls.UnitType.Pixel)
            listBox.Width = New WebControls.Unit(700.0, WebControls.UnitType.Pixel)
            listBox.Skin = "Metro"
            listBox.SelectionMode = Telerik.Web.UI.ListBoxSelectionMode.Single
            listBox.AutoPostBack = True
            listBox.Sort = Telerik.Web.UI.RadListBoxSort.Ascending
            listBox.CausesValidation = False
            Return listBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlStatusLabel() As WebControls.Label
            Dim label As New WebControls.Label()
            StatusLabel = label
            label.ApplyStyleSheetSkin(Me)
            label.ID = "StatusLabel"
            label.Text = "Status: "
            Return label
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlMainPanel() As Telerik.Web.UI.RadAjaxPanel
            Dim panel As New Telerik.Web.UI.RadAjaxPanel()
            MainPanel = panel
            panel.ApplyStyleSheetSkin(Me)
            panel.ID = "MainPanel"
            Dim image As WebControls.Image
            Dim textBox As WebControls.TextBox
            Dim searchLink As WebControls.LinkButton
            Dim listBox As Telerik.Web.UI.RadListBox
            Dim label As WebControls.Label
            Dim parser As IParserAccessor
            panel.Width = New WebControls.Unit(100.0, WebControls.UnitType.Percentage)
            panel.CssClass = "mainPanel"
            CType(panel, IAttributeAccessor).SetAttribute("Style", "overflow: auto;")
            parser = panel
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2408, 341, True))
            image = __BuildControlImage1()
            parser.AddParsedSubObject(image)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2749, 397, True))
            textBox = __BuildControlADOU()
            parser.AddParsedSubObject(textBox)
            parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "                         "))
            searchLink = __BuildControlSearchButton()
            parser.AddParsedSubObject(searchLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <br /><br />" & vbCrLf & "                        "))
            listBox = __BuildControlOUsListBox()
            parser.AddParsedSubObject(listBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <br />" & vbCrLf & "                        "))
            label = __BuildControlStatusLabel()
            parser.AddParsedSubObject(label)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <!-- End of Content Area -->" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            "))
            Return panel
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSelectButton() As WebControls.LinkButton
            Dim button As New WebControls.LinkButton()
            SelectButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "SelectButton"
            button.CssClass = "stLink2"
            button.Text = "Select"
            button.OnClientClick = "returnOU()"
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCloseButton() As WebControls.LinkButton
            Dim button As New WebControls.LinkButton()
            CloseButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "CloseButton"
            button.CssClass = "stLink2"
            button.Text = "Close"
            button.OnClientClick = "Close_Window()"
            CType(button, IAttributeAccessor).SetAttribute("style", "margin-right: 25px;")
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSearchButton2() As WebControls.LinkButton
            Dim button As New WebControls.LinkButton()
            SearchButton2 = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "SearchButton2"
            button.Text = "Logon"
            CType(button, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlControls.HtmlForm
            Dim form As New HtmlControls.HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim scriptManager As Telerik.Web.UI.RadScriptManager
            Dim ajaxManager As Telerik.Web.UI.RadAjaxManager
            Dim panel As Telerik.Web.UI.RadAjaxPanel
            Dim selectLink, closeLink, searchLink As WebControls.LinkButton
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            scriptManager = __BuildControlRadScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            ajaxManager = __BuildControlRadAjaxManager1()
            parser.AddParsedSubObject(ajaxManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""outerPageContainer"" class=""outerPageContainer"">" & vbCrLf & "            "))
            panel = __BuildControlMainPanel()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        <div class=""popupFooter"">" & vbCrLf & "            "))
            selectLink = __BuildControlSelectButton()
            parser.AddParsedSubObject(selectLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            closeLink = __BuildControlCloseButton()
            parser.AddParsedSubObject(closeLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "         "))
            searchLink = __BuildControlSearchButton2()
            parser.AddParsedSubObject(searchLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal page As passwords_discovery_lookupous_aspx)
            page.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
            InitializeCulture()
            Dim head As HtmlControls.HtmlHead
            Dim form As HtmlControls.HtmlForm
            Dim parser As IParserAccessor = page
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControlHead()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -896410740
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
