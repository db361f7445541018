''' <summary>
''' Advanced export: the grid's columns in a checked list, all checked, and an export of the
''' checked columns as an HTML table in an .xls file.
''' </summary>
Public Class FrmSaveData

    Public MyDataGridView As DataGridView

    Private Sub FrmSaveData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each Column As DataGridViewColumn In MyDataGridView.Columns
            CheckedListBox1.Items.Add(Column.HeaderText, True)
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not SoftRegTrue Or Not DalvaBexTrue Then
            MessageBox.Show("未注册，不能导出！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim saveFileDialog1 As New SaveFileDialog()
        saveFileDialog1.Title = "导出为Excel工作表..."
        saveFileDialog1.Filter = "Execl files (*.xls)|*.xls"
        If saveFileDialog1.ShowDialog = DialogResult.Cancel Then Exit Sub
        Dim Columns As New List(Of Integer)
        For Each Index As Integer In CheckedListBox1.CheckedIndices
            Columns.Add(Index)
        Next
        Dim Export As New ExportManager
        Export.SaveHtmlTable(MyDataGridView, Columns, saveFileDialog1.FileName)
        MessageBox.Show("成功导出Excel!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
