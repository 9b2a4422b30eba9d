Option Strict On
Option Explicit On

Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Telerik.Web.UI

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope>
    Public Class admin_passwords_importfailurestest_aspx
        Inherits Global.admin_passwords_importfailurestest

        Private Shared isInitialized As Boolean
        Private Shared pageStringResource As Object
        Private Shared pageFileDependencies As Object

        Public Sub New()
            Me.AppRelativeVirtualPath = "~/admin/passwords/importfailurestest.aspx"
            If Not isInitialized Then
                pageStringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/admin/passwords/importfailurestest.aspx"
                dependencies(1) = "~/admin/passwords/importfailurestest.aspx.vb"
                pageFileDependencies = GetWrappedFileDependencies(dependencies)
                isInitialized = True
            End If
            Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

#Region "Head"

        Private Function BuildDocumentStart() As LiteralControl
            Return New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
        End Function

        Private Function BuildStylesheetLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "~/App_Themes/stylesheet-8000.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        Private Function BuildMenuStylesheetLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "~/App_Themes/Menu.Metro.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        Private Function BuildTitle() As HtmlTitle
            Return New HtmlTitle()
        End Function

        Private Function BuildLitHead() As Literal
            Dim literal As New Literal()
            litHead = literal
            literal.ID = "litHead"
            Return literal
        End Function

        Private Function BuildHeadCodeBlock() As RadCodeBlock
            Dim codeBlock As New RadCodeBlock()
            codeBlock.SetRenderMethodDelegate(AddressOf RenderHeadCodeBlock)
            Return codeBlock
        End Function

        Private Sub RenderHeadCodeBlock(writer As HtmlTextWriter, parameterContainer As Control)
            Me.WriteUTF8ResourceString(writer, 0, 349, True)
            writer.Write(Telerik.Web.SkinRegistrar.GetWebResourceUrl(Me.Page, GetType(RadGrid), "Telerik.Web.UI.Skins.Metro.Common.radActionsSprite.png"))
            Me.WriteUTF8ResourceString(writer, 349, 440, True)
        End Sub

        Private Function BuildHead1() As HtmlHead
            Dim head As New HtmlHead("head")
            Head1 = head
            head.ID = "Head1"
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(BuildStylesheetLink())
            parser.AddParsedSubObject(BuildMenuStylesheetLink())
            parser.AddParsedSubObject(BuildTitle())
            parser.AddParsedSubObject(BuildLitHead())
            parser.AddParsedSubObject(BuildHeadCodeBlock())
            Return head
        End Function

#End Region

#Region "Form"

        Private Function BuildBodyStart() As LiteralControl
            Return New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    ")
        End Function

        Private Function BuildFormSpacer() As LiteralControl
            Return New LiteralControl(vbCrLf & "    ")
        End Function

        Private Function BuildRadScriptManager1() As RadScriptManager
            Dim scriptManager As New RadScriptManager()
            RadScriptManager1 = scriptManager
            scriptManager.ID = "RadScriptManager1"
            scriptManager.AsyncPostBackTimeout = 3600
            Return scriptManager
        End Function

        Private Function BuildRadAjaxManager1() As RadAjaxManager
            Dim ajaxManager As New RadAjaxManager()
            RadAjaxManager1 = ajaxManager
            ajaxManager.ApplyStyleSheetSkin(Me)
            ajaxManager.ID = "RadAjaxManager1"
            CType(ajaxManager, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")

            Dim setting As New AjaxSetting()
            setting.AjaxControlID = "RadGrid1"
            Dim updatedControl As New AjaxUpdatedControl()
            updatedControl.ControlID = "RadGrid1"
            setting.UpdatedControls.Add(updatedControl)
            ajaxManager.AjaxSettings.Add(setting)

            Return ajaxManager
        End Function

        Private Function BuildOuterContainerStart() As LiteralControl
            Return New LiteralControl(vbCrLf & "     <div id=""outerPageContainer"" class=""outerPageContainer"">" & vbCrLf & "        ")
        End Function

        Private Function BuildInnerContainerStart() As LiteralControl
            Return New LiteralControl(vbCrLf & "        <div id=""innerPageContainer"" class=""innerPageContainer"" style=""overflow: visible;"">" & vbCrLf & "            <div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf & "         <div class=""title"">")
        End Function

        Private Function BuildImage2() As System.Web.UI.WebControls.Image
            Dim image As New System.Web.UI.WebControls.Image()
            Image2 = image
            image.ApplyStyleSheetSkin(Me)
            image.ID = "Image2"
            image.ImageUrl = "~/images/black-import-16.png"
            image.ImageAlign = System.Web.UI.WebControls.ImageAlign.Baseline
            Return image
        End Function

        Private Function BuildTitleText() As LiteralControl
            Return New LiteralControl("&nbsp;Import Errors Encountered</div> " & vbCrLf & "    <div class=""line"" style=""width: 250px;""></div>  " & vbCrLf & "        ")
        End Function

        Private Function BuildRadCodeBlock1() As RadCodeBlock
            Dim codeBlock As New RadCodeBlock()
            RadCodeBlock1 = codeBlock
            codeBlock.ID = "RadCodeBlock1"
            codeBlock.SetRenderMethodDelegate(AddressOf RenderRadCodeBlock1)
            Return codeBlock
        End Function

        Private Sub RenderRadCodeBlock1(writer As HtmlTextWriter, parameterContainer As Control)
            writer.Write(vbCrLf & "        <table border=""0"" cellpadding=""0"" cellspacing=""0"">" & vbCrLf & "      <tr>" & vbCrLf & "        <td>Please note during the test import '")
            writer.Write(HttpUtility.HtmlEncode(Request.QueryString("Failures")))
            writer.Write("' errors were encountered, and '")
            writer.Write(HttpUtility.HtmlEncode(Request.QueryString("Successes")))
            writer.Write("' passed the test import process. <br /><br />" & vbCrLf & "        To review the errors, please see the table below for detail.<br /><br /><br /></td>" & vbCrLf & "      </tr>" & vbCrLf & "      </table>" & vbCrLf & "      ")
        End Sub

        Private Function BuildGridSpacer() As LiteralControl
            Return New LiteralControl(vbCrLf & "     ")
        End Function

#End Region

#Region "Grid"

        Private Sub BuildImportDateTemplate(container As Control)
            Dim literal As New DataBoundLiteralControl(1, 1)
            literal.TemplateControl = Me
            AddHandler literal.DataBinding, AddressOf BindImportDate
            CType(container, IParserAccessor).AddParsedSubObject(literal)
        End Sub

        Public Sub BindImportDate(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            target.SetDataBoundString(0, Convert.ToString(Me.Eval("ImportDate"), Globalization.CultureInfo.CurrentCulture))
        End Sub

        Private Function BuildImportDateColumn() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(AddressOf BuildImportDateTemplate, Nothing)
            column.DataField = "ImportDate"
            column.UniqueName = "ImportDate"
            column.SortExpression = "ImportDate"
            column.HeaderText = "Date"
            column.DataType = GetType(DateTime)
            Return column
        End Function

        Private Sub BuildImportTableTemplate(container As Control)
            Dim literal As New DataBoundLiteralControl(1, 1)
            literal.TemplateControl = Me
            AddHandler literal.DataBinding, AddressOf BindImportTable
            CType(container, IParserAccessor).AddParsedSubObject(literal)
        End Sub

        Public Sub BindImportTable(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            target.SetDataBoundString(0, HttpUtility.HtmlEncode(Me.Eval("ImportTable")))
        End Sub

        Private Function BuildImportTableColumn() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(AddressOf BuildImportTableTemplate, Nothing)
            column.DataField = "ImportTable"
            column.UniqueName = "ImportTable"
            column.SortExpression = "ImportTable"
            column.HeaderText = "Table"
            column.DataType = GetType(String)
            Return column
        End Function

        Private Sub BuildDescriptionTemplate(container As Control)
            Dim literal As New DataBoundLiteralControl(1, 1)
            literal.TemplateControl = Me
            AddHandler literal.DataBinding, AddressOf BindDescription
            CType(container, IParserAccessor).AddParsedSubObject(literal)
        End Sub

        Public Sub BindDescription(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            target.SetDataBoundString(0, HttpUtility.HtmlEncode(Me.Eval("Description")))
        End Sub

        Private Function BuildDescriptionColumn() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(AddressOf BuildDescriptionTemplate, Nothing)
            column.DataField = "Description"
            column.UniqueName = "Description"
            column.SortExpression = "Description"
            column.HeaderText = "Description"
            column.DataType = GetType(String)
            Return column
        End Function

        Private Sub BuildMasterTableView(tableView As GridTableView)
            tableView.AllowFilteringByColumn = False
            tableView.PagerStyle.Mode = GridPagerMode.NextPrevAndNumeric
            tableView.Columns.Add(BuildImportDateColumn())
            tableView.Columns.Add(BuildImportTableColumn())
            tableView.Columns.Add(BuildDescriptionColumn())
        End Sub

        Private Sub BuildClientSettings(settings As GridClientSettings)
            settings.AllowColumnsReorder = True
            settings.ReorderColumnsOnClient = False
            settings.ColumnsReorderMethod = GridClientSettings.GridColumnsReorderMethod.Reorder
            settings.EnableRowHoverStyle = True
            settings.Selecting.AllowRowSelect = False
            settings.Resizing.AllowResizeToFit = True
            settings.Resizing.AllowColumnResize = True
            settings.Resizing.AllowRowResize = False
            settings.Resizing.ResizeGridOnColumnResize = False
            settings.Resizing.ClipCellContentOnResize = False
            settings.Resizing.EnableRealTimeResize = False
        End Sub

        Private Sub BuildFilterMenu(filterMenu As GridFilterMenu)
            filterMenu.Skin = "Metro"
            filterMenu.EnableTheming = True
            filterMenu.CollapseAnimation.Type = AnimationType.OutQuint
            filterMenu.CollapseAnimation.Duration = 200
        End Sub

        Private Function BuildRadGrid1() As RadGrid
            Dim grid As New RadGrid()
            RadGrid1 = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "RadGrid1"
            grid.AllowPaging = True
            grid.AllowSorting = True
            grid.ShowStatusBar = True
            grid.Skin = "Metro"
            grid.AutoGenerateColumns = False
            CType(grid, IAttributeAccessor).SetAttribute("AllowColumnResize", "True")
            grid.PageSize = 10
            BuildMasterTableView(grid.MasterTableView)
            grid.GroupingSettings.CaseSensitive = False
            BuildClientSettings(grid.ClientSettings)
            BuildFilterMenu(grid.FilterMenu)
            Return grid
        End Function

#End Region

#Region "Footer"

        Private Function BuildButtonContainerStart() As LiteralControl
            Return New LiteralControl(vbCrLf & "    <div style=""margin-top: 8px;"">" & vbCrLf & "    ")
        End Function

        Private Function BuildContinueButton() As LinkButton
            Dim button As New LinkButton()
            ContinueButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "ContinueButton"
            button.CssClass = "stLink"
            button.CausesValidation = False
            CType(button, IParserAccessor).AddParsedSubObject(New LiteralControl("Continue"))
            Return button
        End Function

        Private Function BuildInnerContainerEnd() As LiteralControl
            Return New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    </div>" & vbCrLf & "            </div>" & vbCrLf & "        ")
        End Function

        Private Function BuildMainPanel() As RadAjaxPanel
            Dim panel As New RadAjaxPanel()
            MainPanel = panel
            panel.ApplyStyleSheetSkin(Me)
            panel.ID = "MainPanel"
            panel.Width = New System.Web.UI.WebControls.Unit(100.0R, System.Web.UI.WebControls.UnitType.Percentage)
            panel.Height = New System.Web.UI.WebControls.Unit(100.0R, System.Web.UI.WebControls.UnitType.Percentage)
            panel.CssClass = "mainPanel"
            Dim parser As IParserAccessor = panel
            parser.AddParsedSubObject(BuildInnerContainerStart())
            parser.AddParsedSubObject(BuildImage2())
            parser.AddParsedSubObject(BuildTitleText())
            parser.AddParsedSubObject(BuildRadCodeBlock1())
            parser.AddParsedSubObject(BuildGridSpacer())
            parser.AddParsedSubObject(BuildRadGrid1())
            parser.AddParsedSubObject(BuildButtonContainerStart())
            parser.AddParsedSubObject(BuildContinueButton())
            parser.AddParsedSubObject(BuildInnerContainerEnd())
            Return panel
        End Function

        Private Function BuildOuterContainerEnd() As LiteralControl
            Return New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    ")
        End Function

        Private Function BuildForm1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(BuildFormSpacer())
            parser.AddParsedSubObject(BuildRadScriptManager1())
            parser.AddParsedSubObject(BuildFormSpacer())
            parser.AddParsedSubObject(BuildRadAjaxManager1())
            parser.AddParsedSubObject(BuildOuterContainerStart())
            parser.AddParsedSubObject(BuildMainPanel())
            parser.AddParsedSubObject(BuildOuterContainerEnd())
            Return form
        End Function

        Private Function BuildDocumentEnd() As LiteralControl
            Return New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Function

#End Region

#Region "Page"

        Private Sub BuildControlTree(page As admin_passwords_importfailurestest_aspx)
            page.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
            InitializeCulture()
            Dim parser As IParserAccessor = page
            parser.AddParsedSubObject(BuildDocumentStart())
            parser.AddParsedSubObject(BuildHead1())
            parser.AddParsedSubObject(BuildBodyStart())
            parser.AddParsedSubObject(BuildForm1())
            parser.AddParsedSubObject(BuildDocumentEnd())
        End Sub

        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(pageStringResource, 0)
            BuildControlTree(Me)
            AddWrappedFileDependencies(pageFileDependencies)
            Request.ValidateInput()
        End Sub

        Public Overrides Function GetTypeHashCode() As Integer
            Return -1784862101
        End Function

        Public Overrides Sub ProcessRequest(context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

#End Region

    End Class

End Namespace
