''' <summary>
''' Each time the form is activated, it shows the running assembly's name as the title and the name
''' with its version in the label.
''' </summary>
Public Class version
    Private Sub version_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.Text = My.Application.Info.AssemblyName
        LabelApplication.Text = My.Application.Info.AssemblyName & " " & _
           My.Application.Info.Version.ToString
    End Sub
End Class
