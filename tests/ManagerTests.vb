Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports QRM_Manager.My

''' <summary>
''' Drives the forms' default instances against a fresh store from StoreTest, and Dispose resets
''' those instances after each test.
''' </summary>
Public Class ManagerTests
    Inherits StoreTest

    ''' <summary>
    ''' Gives the text of every cell, the item's own text first, so index 0 is the sequence number
    ''' and index 1 the date.
    ''' </summary>
    Private Shared Function Cells(ByVal row As ListViewItem) As String()
        Return row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text).ToArray()
    End Function

    ''' <summary>
    ''' Points are written before Show because main lists the store only when it loads.
    ''' </summary>
    Private Sub ShowThreePoints()
        AddPoint(1, "20261210083000.000000+000", 0, "First")
        AddPoint(2, "20261211093000.500000-300", 12, "Second")
        AddPoint(3, "20261212103000.000000+330", 16, "Third")
        MyProject.Forms.main.Show()
    End Sub

    ''' <summary>
    ''' Puts the shutdown stand-in first on PATH, so that a restart the Restore button asks for reaches it.
    ''' </summary>
    Private Sub UseShutdownStandIn()
        Dim stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs"))
        ' Fails early if the program is missing, before any click could ask for a restart.
        Assert.True(File.Exists(Path.Combine(stubs, "shutdown")))
        Environment.SetEnvironmentVariable("PATH", stubs & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    <Fact>
    Public Sub ListsEachPointWithDateDescriptionAndType()
        ShowThreePoints()
        Dim rows = MyProject.Forms.main.listrespoints.Items
        Assert.Equal(3, rows.Count)
        ' Expected dates are built in UTC and converted to local time, as the list shows them.
        Assert.Equal({"1", CStr(New DateTime(2026, 12, 10, 8, 30, 0, DateTimeKind.Utc).ToLocalTime()), "First", "Application Install"}, Cells(rows(0)))
        ' The -300 offset becomes -05:00, so 09:30:00.5 there is 14:30:00.500 UTC, and the
        ' expected text goes through the same CStr as the cell.
        Assert.Equal({"2", CStr(New DateTime(2026, 12, 11, 14, 30, 0, 500, DateTimeKind.Utc).ToLocalTime()), "Second", "Modify Settings"}, Cells(rows(1)))
        ' The +330 offset becomes +05:30, so 10:30 there is 05:00 UTC, and type 16 shows as
        ' Manual.
        Assert.Equal({"3", CStr(New DateTime(2026, 12, 12, 5, 0, 0, DateTimeKind.Utc).ToLocalTime()), "Third", "Manual"}, Cells(rows(2)))
    End Sub

    <Fact>
    Public Sub EmptyStoreShowsThePlaceholderRow()
        ' The store folder is empty, so the list gets only the placeholder row, which has no type
        ' cell.
        MyProject.Forms.main.Show()
        Dim rows = MyProject.Forms.main.listrespoints.Items
        Assert.Equal(1, rows.Count)
        Assert.Equal({"0", "There are no Restore Points", "Click Create to create one"}, Cells(rows(0)))
    End Sub

    <Fact>
    Public Sub AboutOpensTheAboutBox()
        MyProject.Forms.main.Show()
        MyProject.Forms.main.btnabout.PerformClick()
        Assert.True(MyProject.Forms.about.Visible)
        Assert.Equal("Version " & GetType(QRM_Manager.main).Assembly.GetName().Version.ToString(), MyProject.Forms.about.lblversion.Text)
        ' Clears the about form's default instance, which Dispose does not reset.
        MyProject.Forms.about = Nothing
    End Sub

    <Fact>
    Public Sub CreateStoresTheTypedNameAndListsIt()
        ' Sends any restart the final Restore click might ask for to the test's shutdown program.
        UseShutdownStandIn()
        ' With point 1 present, the new point gets sequence 1 + 1 = 2.
        AddPoint(1, "20261210083000.000000+000", 16, "Earlier")
        MyProject.Forms.main.Show()
        MyProject.Forms.main.listrespoints.Items(0).Selected = True
        MyProject.Forms.main.btnmkpoints.PerformClick()
        MyProject.Forms.nameit.txtname.Text = "Before driver update"
        MyProject.Forms.nameit.btncreate.PerformClick()
        Assert.True(MyProject.Forms.main.progress.Visible)
        Assert.False(MyProject.Forms.main.btnclose.Enabled)
        ' The single tick pauses about 12 seconds in all, three Restoring calls and one Sleep,
        ' well within PumpUntil's minute.
        PumpUntil(Function() Not MyProject.Forms.main.timrres.Enabled)
        Assert.Equal({"16", "Before driver update"}, File.ReadAllLines(Path.Combine(store, "2")).Skip(1))
        Dim rows = MyProject.Forms.main.listrespoints.Items
        Assert.Equal(2, rows.Count)
        ' Drops the date cell, which depends on the clock; type 16 shows as Manual.
        Assert.Equal({"2", "Before driver update", "Manual"}, Cells(rows(1)).Where(Function(c, i) i <> 1))
        Assert.StartsWith("Restore Point generated at ", MyProject.Forms.main.Text)
        Assert.True(MyProject.Forms.main.btnclose.Enabled)
        Assert.False(MyProject.Forms.main.progress.Visible)
        ' The refreshed list has no row selected, so Restore does nothing.
        MyProject.Forms.main.btnrespoints.PerformClick()
        Assert.False(File.Exists(Path.Combine(store, "pending")))
    End Sub

    <Fact>
    Public Sub CreateThatFailsShowsTheErrorFormAndResets()
        ' Show then finds no store and lists the placeholder row, and the later write throws
        ' inside the tick.
        MakeStoreUnwritable()
        MyProject.Forms.main.Show()
        MyProject.Forms.main.btnmkpoints.PerformClick()
        MyProject.Forms.nameit.btncreate.PerformClick()
        ' The tick still pauses twice before the create call throws and the Catch disables the
        ' timer.
        PumpUntil(Function() Not MyProject.Forms.main.timrres.Enabled)
        Assert.True(MyProject.Forms.messageerror.Visible)
        Assert.Equal(0, MyProject.Forms.main.progress.Value)
        Assert.False(MyProject.Forms.main.progress.Visible)
        Assert.Equal(Cursors.Default, MyProject.Forms.main.Cursor)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedPoint()
        ShowThreePoints()
        ' Row 1 holds sequence 2, so file 2 is the one that should go.
        MyProject.Forms.main.listrespoints.Items(1).Selected = True
        MyProject.Forms.main.btnrmvres.PerformClick()
        Assert.Equal({"1", "3"}, Directory.GetFiles(store).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n))
        Assert.Equal({"First", "Third"}, MyProject.Forms.main.listrespoints.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(2).Text))
    End Sub

    <Fact>
    Public Sub RestoreRecordsThePendingPointAndRestartsThroughTheStandIn()
        UseShutdownStandIn()
        ShowThreePoints()
        ' Selecting row 2 puts its sequence number 3 in Label1 for the Restore click.
        MyProject.Forms.main.listrespoints.Items(2).Selected = True
        MyProject.Forms.main.btnrespoints.PerformClick()
        Assert.Equal("3", File.ReadAllText(Path.Combine(store, "pending")))
        ' The restart runs as a separate process, so the test waits for the file named shutdown it
        ' expects that program to write in the store.
        PumpUntil(Function() File.Exists(Path.Combine(store, "shutdown")))
        Assert.Equal("-r -t 00", File.ReadAllText(Path.Combine(store, "shutdown")).Trim())
    End Sub

    <Fact>
    Public Sub RestoreOfAPointThatIsGoneDoesNotRestart()
        UseShutdownStandIn()
        ShowThreePoints()
        MyProject.Forms.main.listrespoints.Items(2).Selected = True
        ' Removed after selection, so Label1 still holds 3, but Restore finds no file, returns 2
        ' and starts no restart.
        File.Delete(Path.Combine(store, "3"))
        MyProject.Forms.main.btnrespoints.PerformClick()
        ' Gives a restart started by mistake time to leave its file before the store is checked.
        Threading.Thread.Sleep(2000)
        Assert.Equal({"1", "2"}, Directory.GetFiles(store).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub DeleteAndRestoreWithoutSelectionDoNothing()
        UseShutdownStandIn()
        ShowThreePoints()
        MyProject.Forms.main.listrespoints.Items(2).Selected = True
        ' Deselecting leaves Label1 empty, so Restore exits at TryParse and Delete exits on the
        ' empty selection.
        MyProject.Forms.main.listrespoints.Items(2).Selected = False
        MyProject.Forms.main.btnrmvres.PerformClick()
        MyProject.Forms.main.btnrespoints.PerformClick()
        Assert.Equal(3, Directory.GetFiles(store).Length)
        Assert.Equal(3, MyProject.Forms.main.listrespoints.Items.Count)
    End Sub

    ''' <summary>
    ''' Setting each default instance to Nothing gives the next test new forms before the base class
    ''' deletes the store.
    ''' </summary>
    Public Overrides Sub Dispose()
        MyProject.Forms.main = Nothing
        MyProject.Forms.nameit = Nothing
        MyProject.Forms.messageerror = Nothing
        MyBase.Dispose()
    End Sub

End Class
