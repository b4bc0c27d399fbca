Public Class nameit

    ''' <summary>
    ''' Hands the name on: main's timer tick creates the restore point from txtname. Hidden, not
    ''' closed, so that txtname keeps the typed name.
    ''' </summary>
    Private Sub btncreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncreate.Click
        Hide()
        main.progress.Visible = True
        main.btnclose.Enabled = False
        main.timrres.Start()
    End Sub

End Class
