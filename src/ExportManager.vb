Public Class ExportManager

    ''' <summary>
    ''' The class holds no state, so creating one has no side effects.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Writes the given columns of the grid to FileName as an HTML table with a bold header row,
    ''' which Excel opens as a worksheet.
    ''' </summary>
    Public Sub SaveHtmlTable(ByVal Grid As DataGridView, ByVal Columns As IList(Of Integer), ByVal FileName As String)
        Using Writer As New IO.StreamWriter(FileName, False, System.Text.Encoding.UTF8)
            Writer.WriteLine("<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8""></head><body><table border=""1"">")
            Writer.Write("<tr style=""font-weight:bold"">")
            For Each J As Integer In Columns
                Writer.Write("<td>" & Net.WebUtility.HtmlEncode(Grid.Columns(J).HeaderText) & "</td>")
            Next
            Writer.WriteLine("</tr>")
            For Each Row As DataGridViewRow In Grid.Rows
                If Row.IsNewRow Then Continue For
                Writer.Write("<tr>")
                For Each J As Integer In Columns
                    Writer.Write("<td>" & Net.WebUtility.HtmlEncode(CStr(Row.Cells(J).Value)) & "</td>")
                Next
                Writer.WriteLine("</tr>")
            Next
            Writer.WriteLine("</table></body></html>")
        End Using
    End Sub

End Class
