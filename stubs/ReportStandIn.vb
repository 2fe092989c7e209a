''' <summary>
''' Stand-in for the larger program's report page (Radiology/RadiologyResultPrintPreview.aspx),
''' which renders the results that the printing page hands over. It shows the Page and PrintStat
''' values and, as a plain table, the rows left in Session("PrintData"), or in Session("IndexData")
''' for Page=ResultIndex.
''' </summary>
Public Class ReportStandIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return False
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim pageName As String = context.Request.QueryString("Page")
        Dim data As DataTable = TryCast(context.Session(If(pageName = "ResultIndex", "IndexData", "PrintData")), DataTable)
        Dim html As New System.Text.StringBuilder("<!DOCTYPE html><html><head><title>Report</title></head><body>")
        html.Append("<h3>Report (stand-in)</h3><p>Page: <span id='Page'>" & HttpUtility.HtmlEncode(pageName) & "</span> PrintStat: <span id='PrintStat'>" &
            HttpUtility.HtmlEncode(context.Request.QueryString("PrintStat")) & "</span></p>")
        If data IsNot Nothing Then
            html.Append("<table border='1'><tr>")
            For Each column As DataColumn In data.Columns
                html.Append("<th>" & HttpUtility.HtmlEncode(column.ColumnName) & "</th>")
            Next
            html.Append("</tr>")
            For Each row As DataRow In data.Rows
                html.Append("<tr>")
                For Each value As Object In row.ItemArray
                    html.Append("<td>" & HttpUtility.HtmlEncode(Convert.ToString(value)) & "</td>")
                Next
                html.Append("</tr>")
            Next
            html.Append("</table>")
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write(html.Append("</body></html>").ToString())
    End Sub
End Class
