' Declares public fields for an email search: strings, integer limits and Boolean switches, plus a
' private thread field and a counter.
Imports System.Data.OleDb

Public Class SearchEmail

    Public EStrconn As String
    Public Eid As Integer
    Public EConame As String
    Public EURL As String
    Public ELinkMan As String
    Public compart As String
    Public MaxInt As Integer
    Public SleepInt As Integer
    Public IfSearchBaidu As Boolean
    Public GetEmailMaxTime As Integer
    Public IFSearchCom As Boolean
    Public IFSearchLinkMan As Boolean

    Private oTh As System.Threading.Thread
    Dim c As Integer

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
End Class
