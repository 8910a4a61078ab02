Option Explicit On 
Public Class Help
    Private Sub Help_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WebBrowser1.Url = New Uri("file://" & Form1.helpFileName)
    End Sub

End Class
