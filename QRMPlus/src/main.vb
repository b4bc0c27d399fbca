''' <summary>
''' Creates a Windows System Restore point through WMI, with a progress bar and title text stepping
''' through stages. The create button calls timrres_Tick directly, and Restoring supplies the pauses
''' between stages. A non-zero result or any exception resets the form to its idle state. The
''' remaining handlers close the form or open web pages.
''' </summary>
Public Class main

    ''' <summary>
    ''' Recurses down to zero and multiplies on the way back, e.g. 3 gives 3*2*1*1 = 6; only the
    ''' zero case sleeps, so each call pauses about three seconds, and callers here discard the
    ''' product.
    ''' </summary>
    Public Function Restoring(ByVal Value As Double) As Double
        If Value = 0 Then
            System.Threading.Thread.Sleep(3000)
            Return 1
        Else
            Return Value * Restoring(Math.Ceiling(Value - 1))
        End If
    End Function

    Sub timrres_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim objWMIService As Object
            ' Late-bound moniker for the local SystemRestore WMI class; a failure here lands in
            ' the Catch.
            objWMIService = GetObject("winmgmts:\\.\root\default:Systemrestore")
            If objWMIService IsNot Nothing Then
                Me.Text = "Generating Restore Point, Please Wait."
                ' Each of the three Restoring calls adds a pause on the calling thread before the
                ' bar advances.
                Call Restoring(10)
                progress.Value = 33
                Me.Cursor = Cursors.WaitCursor
                Me.Text = "Generating Restore Point, Please Wait.."
                Call Restoring(20)
                progress.Value = 66
                Me.Cursor = Cursors.WaitCursor
            End If
            ' Runs even when objWMIService is Nothing; the late-bound call then throws and ends in
            ' the Catch. A result of 0 means the restore point was created.
            If objWMIService.CreateRestorePoint(txtname.Text, 16, 100) = 0 Then
                Me.Text = "Generating Restore Point, Please Wait..."
                Call Restoring(30)
                progress.Value = 100
                Me.Text = "Restore Point generated at " & Now.ToShortTimeString()
                Me.Cursor = Cursors.Default
                ' Both outcomes and the Catch disable the timer so the tick does not repeat.
                timrres.Enabled = False
            Else
                MsgBox("There was a problem creating a Restore Point. Check your settings and try again")
                Me.Cursor = Cursors.Default
                timrres.Enabled = False
                progress.Value = 0
                Me.Text = "QRM Plus"
            End If
        Catch ex As Exception
            ' Any exception, including a failed WMI lookup, shows the error form instead of the
            ' message box.
            messageerror.Show()
            Me.Cursor = Cursors.Default
            timrres.Enabled = False
            progress.Value = 0
            Me.Text = "QRM Plus"
        End Try
    End Sub

    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    Private Sub btnmkpoints2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnmkpoints2.Click
        ' Runs the tick handler synchronously rather than starting the timer.
        timrres_Tick(sender, e)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.tips-forum.example/")
    End Sub

    Private Sub picdonate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picdonate.Click
        System.Diagnostics.Process.Start("https://www.paypal.com/cgi-bin/webscr?cmd=_donations&business=donate@author-site.example&item_name=Image//www.paypal.com/cgi-bin/webscr?cmd=_donations&business=donate@author-site.example&item_name=QRM Plus Donation Page&&no_shipping=0&no_note=0&currency_code=USD&lc=US&bn=PP%2dDonationsBF&charset=UTF%2d8")
    End Sub

End Class
