Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Telerik.Web.UI

Public Partial Class admin_passwords_importfailurestest
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As HtmlHead
    Protected WithEvents litHead As Literal
    Protected WithEvents form1 As HtmlForm
    Protected WithEvents RadScriptManager1 As RadScriptManager
    Protected WithEvents RadAjaxManager1 As RadAjaxManager
    Protected WithEvents MainPanel As RadAjaxPanel
    Protected WithEvents Image2 As System.Web.UI.WebControls.Image
    Protected WithEvents RadCodeBlock1 As RadCodeBlock
    Protected WithEvents RadGrid1 As RadGrid
    Protected WithEvents ContinueButton As LinkButton

    ' The failures that the test import recorded.
    Protected Sub RadGrid1_NeedDataSource(sender As Object, e As EventArgs) Handles RadGrid1.NeedDataSource
        ' Rebuilds the table from App_Data/ImportFailures.xml each time the grid asks for data, so
        ' a change to that file shows on the next request without a restart.
        Dim failures As New DataSet()
        failures.ReadXml(Server.MapPath("~/App_Data/ImportFailures.xml"))
        ' The table name must match the repeated element in the file, because Tables gives Nothing
        ' for a name it does not hold.
        RadGrid1.DataSource = failures.Tables("ImportFailure")
    End Sub

    Protected Sub ContinueButton_Click(sender As Object, e As EventArgs) Handles ContinueButton.Click
        ' Response.Redirect answers with 302 Found, with the resolved path /admin/passwords/ in
        ' Location.
        Response.Redirect("~/admin/passwords/")
    End Sub
End Class
