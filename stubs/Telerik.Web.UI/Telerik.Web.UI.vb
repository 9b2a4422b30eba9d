' Stand-in for the Telerik UI for ASP.NET AJAX controls (Telerik.Web.UI.dll), which no registry here serves.
' Only the types and members that the import-failures page calls. RadGrid is a GridView that pages and sorts
' for real, RadAjaxPanel a Panel; the AJAX managers are plain controls, so the page posts back whole.
' The skin's sprite is a blank placeholder image.
Imports System.Web.UI
Imports System.Web.UI.WebControls

<Assembly: WebResource("Telerik.Web.UI.Skins.Metro.Common.radActionsSprite.png", "image/png")>

Namespace Telerik.Web
    Public NotInheritable Class SkinRegistrar
        Public Shared Function GetWebResourceUrl(page As Page, type As Type, name As String) As String
            Return page.ClientScript.GetWebResourceUrl(type, name)
        End Function
    End Class
End Namespace

Namespace Telerik.Web.UI
    Public Enum AnimationType
        OutQuint
    End Enum

    Public Enum GridPagerMode
        NextPrevAndNumeric
    End Enum

    Public Class RadScriptManager
        Inherits Control
        ''' <summary>
        ''' Stored but never read, whereas the real RadScriptManager uses it as the time limit for
        ''' asynchronous postbacks.
        ''' </summary>
        Public Property AsyncPostBackTimeout As Integer
    End Class

    Public Class AjaxUpdatedControl
        Public Property ControlID As String
    End Class

    Public Class AjaxSetting
        Public Property AjaxControlID As String
        Public ReadOnly Property UpdatedControls As New List(Of AjaxUpdatedControl)
    End Class

    Public Class RadAjaxManager
        Inherits WebControl
        Public ReadOnly Property AjaxSettings As New List(Of AjaxSetting)

        ''' <summary>
        ''' Renders nothing and sends no client script, whereas the real RadAjaxManager writes the
        ''' script that turns its AjaxSettings into partial updates.
        ''' </summary>
        Protected Overrides Sub Render(writer As HtmlTextWriter)
        End Sub
    End Class

    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    Public Class RadCodeBlock
        Inherits Control
    End Class

    Public Class GridTemplateColumn
        Inherits TemplateField
        Public Property DataField As String
        Public Property UniqueName As String
        Public Property DataType As Type
    End Class

    Public Class GridPagerStyle
        Public Property Mode As GridPagerMode
    End Class

    Public Class GridTableView
        Private ReadOnly grid As RadGrid

        Friend Sub New(grid As RadGrid)
            Me.grid = grid
        End Sub

        ''' <summary>
        ''' Stored but never read, so no filter row appears, unlike the real grid, which adds one
        ''' when this is true.
        ''' </summary>
        Public Property AllowFilteringByColumn As Boolean
        Public ReadOnly Property PagerStyle As New GridPagerStyle

        Public ReadOnly Property Columns As DataControlFieldCollection
            Get
                Return grid.Columns
            End Get
        End Property
    End Class

    Public Class GridGroupingSettings
        Public Property CaseSensitive As Boolean
    End Class

    Public Class GridSelecting
        Public Property AllowRowSelect As Boolean
    End Class

    Public Class GridResizing
        Public Property AllowResizeToFit As Boolean
        Public Property AllowColumnResize As Boolean
        Public Property AllowRowResize As Boolean
        Public Property ResizeGridOnColumnResize As Boolean
        Public Property ClipCellContentOnResize As Boolean
        Public Property EnableRealTimeResize As Boolean
    End Class

    Public Class GridClientSettings
        Public Enum GridColumnsReorderMethod
            Reorder
        End Enum

        Public Property AllowColumnsReorder As Boolean
        Public Property ReorderColumnsOnClient As Boolean
        Public Property ColumnsReorderMethod As GridColumnsReorderMethod
        Public Property EnableRowHoverStyle As Boolean
        Public ReadOnly Property Selecting As New GridSelecting
        Public ReadOnly Property Resizing As New GridResizing
    End Class

    Public Class AnimationSettings
        Public Property Type As AnimationType
        Public Property Duration As Integer
    End Class

    Public Class GridFilterMenu
        Public Property Skin As String
        Public Property EnableTheming As Boolean
        Public ReadOnly Property CollapseAnimation As New AnimationSettings
    End Class

    Public Class RadGrid
        Inherits GridView

        ''' <summary>
        ''' A plain EventHandler, where the real RadGrid passes GridNeedDataSourceEventArgs carrying
        ''' the reason for the rebind.
        ''' </summary>
        Public Event NeedDataSource As EventHandler

        Public Sub New()
            MasterTableView = New GridTableView(Me)
        End Sub

        Public ReadOnly Property MasterTableView As GridTableView
        Public ReadOnly Property GroupingSettings As New GridGroupingSettings
        Public ReadOnly Property ClientSettings As New GridClientSettings
        Public ReadOnly Property FilterMenu As New GridFilterMenu
        Public Property ShowStatusBar As Boolean
        ''' <summary>
        ''' Kept but never applied, so no skin styling reaches the page, unlike the real grid.
        ''' </summary>
        Public Property Skin As String

        ' Asks the page for its data, sorts it by the order of the last header click, and binds the rows.
        Private Sub Rebind()
            RaiseEvent NeedDataSource(Me, EventArgs.Empty)
            Dim order As String = CStr(ViewState("SortOrder"))
            If order IsNot Nothing Then DataSource = New DataView(CType(DataSource, DataTable), "", order, DataViewRowState.CurrentRows)
            DataBind()
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If Not Page.IsPostBack Then Rebind()
        End Sub

        Protected Overrides Sub OnPageIndexChanging(e As GridViewPageEventArgs)
            PageIndex = e.NewPageIndex
            Rebind()
        End Sub

        ' A second click on the same header reverses the order.
        Protected Overrides Sub OnSorting(e As GridViewSortEventArgs)
            Dim order As String = e.SortExpression & " ASC"
            If CStr(ViewState("SortOrder")) = order Then order = e.SortExpression & " DESC"
            ViewState("SortOrder") = order
            Rebind()
        End Sub
    End Class
End Namespace
