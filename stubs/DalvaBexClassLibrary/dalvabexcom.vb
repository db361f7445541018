' Stand-in for the maker's licensing library (not to be had). It starts nothing and grants no
' licence, so the program's SoftRegTrue and DalvaBexTrue stay False and it runs as the trial.
Public Class dalvabexcom

    Public Shared Sub Startup()
    End Sub

End Class
