Public Class ExportManager

    ''' <summary>
    ''' The class holds no state, so creating one has no side effects.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
