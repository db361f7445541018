''' <summary>
''' Takes a search URL template from ItemContext, fetches its first page when LinkLabel1 is clicked,
''' and fills AllNum and AllPage with the parsed record and page counts; AddButton_Click only closes
''' the form.
''' </summary>
Public Class FrmTaskAdd

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        GetSearchResult()
    End Sub

    ''' <summary>
    ''' Reads the search result's record and page counts from its first page.
    ''' </summary>
    Friend Sub GetSearchResult()
        SoUrl.Text = ItemContext.Text.Trim
        ' Forces https and fills the {page} placeholder with 1, so ".../list?p={page}" becomes
        ' ".../list?p=1".
        Dim Url As String = Replace(Replace(SoUrl.Text, "http://", "https://"), "{page}", "1")
        Dim S As New SumGetCls
        Dim Html As String = S.GetHtmlCode(Url, "utf8", aspcookie, Url)
        ' Strips commas first because Val stops at the first comma: "1,234" gives 1234 rather than
        ' 1.
        AllNum.Text = Val(Replace(S.GetContent(Html, "<span class=""search-count"">", "</span>", 0), ",", ""))
        AllPage.Text = Val(S.GetContent(Html, "<span class=""total-page"">", "</span>", 0))
    End Sub

End Class
