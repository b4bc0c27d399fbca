''' <summary>
''' Fills the about form's version label from the assembly version when it loads.
''' </summary>
Public Class about

    Private Sub about_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblversion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

End Class
