Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Public Class FrmSetup

    Private strtaskno As String
    Public TaskHash As Collections.Hashtable
    Dim Startli As Boolean

    ''' <summary>
    ''' The shared constructor runs once, before the first FrmSetup is created or any shared member
    ''' is used, so dalvabexcom.Startup has been called before the form is built.
    ''' </summary>
    Shared Sub New()
        dalvabexcom.Startup()
    End Sub

    '--------------------------------------------
    Private Sub NewTaskSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Call NewTask()
    End Sub

    Private Sub ExitSub(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Application.Exit closes all forms and ends the message loop without going through
        ' ExitApp, unlike CloseAppSub.
        Application.Exit()
    End Sub

    Private Sub CloseSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

    Private Sub OpenTaskSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Call OpenTask()
    End Sub

    Private Sub OpenHelpSub(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Process.Start with a URL hands it to the default browser.
        Process.Start("http://www.helpdesk.example/GetEnAlibaba/help.htm")
    End Sub

    Private Sub OpenHelpSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        Process.Start("http://www.helpdesk.example/GetEnAlibaba/help.htm")
    End Sub

    Private Sub OpenHomePageSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Process.Start("http://www.helpdesk.example")
    End Sub

    Private Sub StopTaskSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Call StopTask()
    End Sub

    Private Sub NewTaskSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        Call NewTask()
    End Sub

    Private Sub OpenTaskSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        Call OpenTask()
    End Sub

    Private Sub StopTaskSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        Call StopTask()
    End Sub

    Private Sub ExitSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

    Private Sub DeleteTaskSub(ByVal sender As Object, ByVal e As System.EventArgs)
        DeleteTask()
    End Sub

    Private Sub DeleteTaskSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        DeleteTask()
    End Sub

    Private Sub Notifyicon_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The state is set before Show so the window comes back maximized, even if it was
        ' minimized when hidden to the tray.
        Me.WindowState = FormWindowState.Maximized
        Me.Show()
    End Sub

    Private Sub DeleteTaskSub3(ByVal sender As Object, ByVal e As System.EventArgs)
        DeleteTask()
    End Sub

    Private Sub CloseAppSub(ByVal sender As Object, ByVal e As System.EventArgs)
        ExitApp()
    End Sub

    Private Sub CloseAppSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        ExitApp()
    End Sub
End Class
