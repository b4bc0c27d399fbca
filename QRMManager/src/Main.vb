' Lists the Windows System Restore points reported by WMI in a list view and lets the user create,
' delete or roll back to one. ListResPnts fills the list with one row per point (sequence number,
' creation time, description, type) and never clears it, so every caller that refreshes clears the
' items first. Selecting a row copies its sequence number into Label1, which the restore button
' reads, while deleting goes through Srclient.dll and then rebuilds the list. Creation runs from
' the timer tick, which pauses with the Restoring helper between progress steps, asks WMI for a
' new point named from the nameit form, then stops the timer and refreshes.
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Threading.Thread
Imports System.Management
Imports System.Globalization

Public Class main
    ''' <summary>
    ''' Takes a restore point's sequence number; the delete handler treats a return of 0 as success
    ''' and anything else as failure.
    ''' </summary>
    Public Declare Function SRRemoveRestorePoint Lib "Srclient.dll" (ByVal index As Int32) As Int32
    'List the restore points at form load
    Private Sub main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list view starts empty here, so no clear is needed before this first fill.
        ListResPnts()
    End Sub
    ''' <summary>
    ''' Appends rows and leaves existing ones in place, so callers clear listrespoints before
    ''' calling it to avoid duplicate rows.
    ''' </summary>
    Public Sub ListResPnts()
        'Get an object which is the collection of System Restore Points
        'and loop through each restore point in the collection.
        Dim o
        ' o has no declared type, so sequencenumber, creationtime and the other properties are
        ' resolved at run time on each WMI instance.
        Dim str As String
        Dim ts As DateTime
        Dim offsetMinutes As Int32
        Dim timeZone As String
        ' The list is rebuilt with no row selected, so Label1 holds no sequence number either.
        Label1.Text = ""

        For Each o In GetObject("winmgmts:{impersonationLevel=impersonate}!root/default").InstancesOf("SystemRestore")
            'Add the sequence number to the first column
            listrespoints.Items.Add(o.sequencenumber)
            'Add the date and time
            str = o.creationtime
            ' The first 22 characters end with the offset sign, and the three digits after it are
            ' the offset in minutes, which becomes hours and minutes for the format's zzz.
            offsetMinutes = Abs(Integer.Parse(str.Substring(22, 3)))
            ' Example: a creation time ending in "+060" gives 60 minutes, so "01:00"; the sign
            ' kept at index 21 then makes "+01:00" for zzz.
            timeZone = (offsetMinutes \ 60).ToString("D2") & ":" & (offsetMinutes Mod 60).ToString("D2")
            str = str.Substring(0, 22) + timeZone
            ' Parsing a value that carries an offset gives the time converted to the local time
            ' zone.
            ts = DateTime.ParseExact(str, "yyyyMMddHHmmss.ffffffzzz", CultureInfo.InvariantCulture)
            listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add(ts)
            ' Add the description and restore point description
            listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add(o.Description)

            'Add the type of restore point to the subitems.
            'The resource file should be used for easy multi-lingual coding
            If o.restorepointtype = "0" Then
                ' A type code not matched by any branch adds no type column, so that row shows
                ' only three columns.
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Application Install")
            ElseIf o.restorepointtype = "1" Then
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Application Uninstall")
            ElseIf o.restorepointtype = "7" Then
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Checkpoint")
            ElseIf o.restorepointtype = "10" Then
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Device Driver Install")
            ElseIf o.restorepointtype = "11" Then
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Application First Run")
            ElseIf o.restorepointtype = "12" Then
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Modify Settings")
            ElseIf o.restorepointtype = "13" Then
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Cancelled Operation")
            ElseIf o.restorepointtype = "14" Then
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Backup Recovery")
            ElseIf o.restorepointtype = "15" Then
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("System")
            ElseIf o.restorepointtype = "16" Then
                ' 16 is the type the timer tick passes when it creates a point, so points made in
                ' this program show as "Manual".
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Manual")
            ElseIf o.restorepointtype = "17" Then
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Windows Update")
            ElseIf o.restorepointtype = "18" Then
                listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Critical Update")
            End If
        Next
        ' With no points, a placeholder row whose text is "0" explains how to create one; that "0"
        ' is what the delete handler reads if the row is selected.
        If listrespoints.Items.Count = 0 Then
            listrespoints.Items.Add("0")
            listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("There are no Restore Points")
            listrespoints.Items(listrespoints.Items.Count() - 1).SubItems.Add("Click Create to create one")
        End If
        If listrespoints.Items.Count = 0 Then
            Exit Sub
        End If
        'highlight the first item
        listrespoints.Items(0).BackColor = Color.PaleTurquoise
    End Sub
    Private Sub btnmkpoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnmkpoints.Click
        ' Only opens the naming form; the creation itself happens in timrres_Tick, which reads the
        ' name from nameit.txtname.
        nameit.Show()
    End Sub

    Private Sub btnrmvres_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnrmvres.Click
        If listrespoints.SelectedItems.Count = 0 Then Exit Sub
        ' The row text is converted implicitly to Integer; for the placeholder row this is 0.
        Dim rpnum As Integer = listrespoints.SelectedItems(0).Text
        Dim RetVal As Integer = SRRemoveRestorePoint(rpnum)
        If RetVal <> 0 Then MsgBox("There was a problem deleting the Restore Point. Check your settings and try again")
        Dim managementClass As New ManagementClass("\\.\root\default", "systemrestore", New ObjectGetOptions)
        ' Clearing before ListResPnts keeps the removed point and the old rows from staying
        ' listed.
        listrespoints.Items.Clear()
        ListResPnts()
    End Sub
    Private Sub btnrespoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnrespoints.Click
        Dim objWMIService As Object
        Dim RetVal As Object


        Dim rpnum As Integer
        ' Label1 holds the sequence number of the selected row and sits outside the form's
        ' visible area. A non-numeric value, as when no row is selected, skips the restore.
        If Not Integer.TryParse(Label1.Text, rpnum) Then Exit Sub

        ' The moniker binds to the SystemRestore class itself, so Restore is called as a class
        ' method with the sequence number.
        objWMIService = GetObject("winmgmts:\\.\root\Default:SystemRestore")
        RetVal = objWMIService.Restore(rpnum)
        ' The rollback takes effect when Windows restarts, so a Restore that succeeded (0) restarts
        ' with no delay.
        If RetVal = 0 Then Diagnostics.Process.Start("shutdown", "-r -t 00")
    End Sub

    Private Sub listrespoints_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listrespoints.SelectedIndexChanged
        ' Cleared first so a deselection leaves no stale sequence number for the restore button.
        Label1.Text = ""
        ' Label1 is written inside the loop over WMI restore points, once per point with the same
        ' value; when WMI reports no points it stays empty and the restore button does nothing.
        For Each o In GetObject("winmgmts:root/default").InstancesOf("SystemRestore")
            If listrespoints.SelectedItems.Count() > 0 Then
                Label1.Text = listrespoints.SelectedItems(0).Text
            End If
        Next
    End Sub

    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Close()
    End Sub


    ''' <summary>
    ''' Returns the factorial of Value, stepping down through Ceiling(Value - 1), and sleeps 3000 ms
    ''' once, at the base case; callers discard the result and use the call as a 3-second pause.
    ''' Example: Restoring(10) recurses ten levels to 0, sleeps once and returns 3628800.
    ''' </summary>
    Public Function Restoring(ByVal Value As Double) As Double
        If Value = 0 Then
            Sleep(3000)
            Return 1
        Else
            Return Value * Restoring(Ceiling(Value - 1))
        End If
    End Function

    ''' <summary>
    ''' Runs on the UI thread, so each sleep freezes the form; a successful pass pauses about 12
    ''' seconds (three Restoring calls plus the sleep before the refresh). Every branch turns the
    ''' timer off, so one enabling gives one creation attempt.
    ''' </summary>
    Sub timrres_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timrres.Tick
        Dim objWMIService As Object
        objWMIService = GetObject("winmgmts:\\.\root\default:Systemrestore")
        Try
            If objWMIService IsNot Nothing Then
                Me.Text = "Generating Restore Point, Please Wait."
                Restoring(10)
                progress.Value = 33
                Me.Cursor = Cursors.WaitCursor
                Me.Text = "Generating Restore Point, Please Wait.."
                Restoring(20)
                progress.Value = 66
                Me.Cursor = Cursors.WaitCursor
            End If
            ' Arguments are the name typed in nameit, type 16 (listed as "Manual") and event 100;
            ' a return of 0 counts as success.
            If objWMIService.CreateRestorePoint(nameit.txtname.Text, 16, 100) = 0 Then
                Me.Text = "Generating Restore Point, Please Wait..."
                Restoring(30)
                progress.Value = 100
                Me.Text = "Restore Point generated at " & Now.ToShortTimeString
                btnclose.Enabled = True
                Me.Cursor = Cursors.Default
                timrres.Enabled = False
                ' Cleared before ListResPnts so the new point appears without duplicating the old
                ' rows.
                listrespoints.Items.Clear()
                Sleep(3000)
                ListResPnts()
                progress.Value = 0
                progress.Visible = False
            Else
                MsgBox("There was a problem creating a Restore Point. Check your settings and try again")
                btnclose.Enabled = True
                Me.Cursor = Cursors.Default
                timrres.Enabled = False
                progress.Value = 0
                progress.Visible = False
            End If
        Catch ex As Exception
            ' Any exception raised inside the Try, such as a failed late-bound call, lands here
            ' and resets the cursor, timer and progress bar as the failure branch does, but shows
            ' the messageerror form instead of a message box.
            messageerror.Show()
            Me.Cursor = Cursors.Default
            timrres.Enabled = False
            progress.Value = 0
            progress.Visible = False
        End Try
    End Sub


    Private Sub lnktwc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnktwc.LinkClicked
        ' Opens the address in the default browser through the shell.
        Process.Start("http://www.samplesite.example/")
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' The picture acts as a second trigger for VisitLink.
        VisitLink()
    End Sub
    Sub VisitLink()
        ' Opens a donation web page in the default browser.
        System.Diagnostics.Process.Start("https://www.paypal.com/cgi-bin/webscr?cmd=_donations&business=jane.doe@mail.example&item_name=Image//www.paypal.com/cgi-bin/webscr?cmd=_donations&business=jane.doe@mail.example&item_name=QRM Plus Donation Page&&no_shipping=0&no_note=0&currency_code=USD&lc=US&bn=PP%2dDonationsBF&charset=UTF%2d8")
    End Sub

    Private Sub btnabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnabout.Click
        ' Show is modeless, so the main form stays usable while the about form is open.
        about.Show()
    End Sub
End Class
