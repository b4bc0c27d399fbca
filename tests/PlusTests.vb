Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports QRM_Plus.My

''' <summary>
''' The main form's Create button calls the tick handler directly, so each click runs to its end
''' before the next line.
''' </summary>
Public Class PlusTests
    Inherits StoreTest

    <Fact>
    Public Sub CreateStoresTheTypedName()
        MyProject.Forms.main.Show()
        MyProject.Forms.main.txtname.Text = "Before cleanup"
        MyProject.Forms.main.btnmkpoints2.PerformClick()
        ' An empty store gives the first point sequence 1; the click takes about nine seconds for
        ' the three pauses.
        Assert.Equal({"16", "Before cleanup"}, File.ReadAllLines(Path.Combine(store, "1")).Skip(1))
        Assert.Equal(100, MyProject.Forms.main.progress.Value)
        Assert.StartsWith("Restore Point generated at ", MyProject.Forms.main.Text)
    End Sub

    <Fact>
    Public Sub CreateThatFailsShowsTheErrorFormAndResets()
        MakeStoreUnwritable()
        MyProject.Forms.main.Show()
        MyProject.Forms.main.btnmkpoints2.PerformClick()
        Assert.True(MyProject.Forms.messageerror.Visible)
        Assert.False(MyProject.Forms.main.timrres.Enabled)
        Assert.Equal(0, MyProject.Forms.main.progress.Value)
        Assert.Equal(Cursors.Default, MyProject.Forms.main.Cursor)
        ' The Catch resets the title, which the success branch leaves as the generated time.
        Assert.Equal("QRM Plus", MyProject.Forms.main.Text)
    End Sub

    Public Overrides Sub Dispose()
        MyProject.Forms.main = Nothing
        MyProject.Forms.messageerror = Nothing
        MyBase.Dispose()
    End Sub

End Class
