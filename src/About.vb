Option Explicit On
Public Class About
    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GetExecutingAssembly returns the assembly holding this form, which is the program
        ' itself, so the name and version shown are the program's.
        Dim name As System.Reflection.AssemblyName = System.Reflection.Assembly.GetExecutingAssembly().GetName()
        Label_Name.Text = name.Name
        Label_Version.Text = "Version " & name.Version.ToString
    End Sub

End Class
