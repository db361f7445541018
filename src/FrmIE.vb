Imports DalvaBexClassLibrary.ClassRegistry

Public Class FrmIE

    Public IFTaskTrue As Integer

    ''' <summary>
    ''' WebBrowser1 stays Nothing until InitializeComponent runs, so setup code goes after it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
