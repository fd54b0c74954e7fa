''' <summary>
''' Main form that runs config.init_ each time an instance loads.
''' </summary>
Public Class Form1
    Inherits Form

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        config.init_()
    End Sub
End Class
