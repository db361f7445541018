Public Class View

    ''' <summary>
    ''' TextBox1 exists only after InitializeComponent, so any setup must follow that call.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
