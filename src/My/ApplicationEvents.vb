Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Under Mono the runtime waits at exit for a collecting worker whose web request never
        ''' returns, so the process would stay; End stops it once the windows have closed.
        ''' </summary>
        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
            End
        End Sub
    End Class
End Namespace
