Imports System.IO

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets its own System Restore store, named by SYSTEMRESTORE_DIR.
''' </summary>
Public MustInherit Class StoreTest
    Implements IDisposable

    Protected ReadOnly store As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(store)
        Environment.SetEnvironmentVariable("SYSTEMRESTORE_DIR", store)
    End Sub

    Protected Sub AddPoint(ByVal sequence As Integer, ByVal creationTime As String, ByVal type As Integer, ByVal description As String)
        File.WriteAllLines(Path.Combine(store, CStr(sequence)), {creationTime, CStr(type), description})
    End Sub

    ''' <summary>
    ''' Points SYSTEMRESTORE_DIR below a plain file, where nothing can be written.
    ''' </summary>
    Protected Sub MakeStoreUnwritable()
        File.WriteAllText(Path.Combine(store, "file"), "")
        Environment.SetEnvironmentVariable("SYSTEMRESTORE_DIR", Path.Combine(store, "file", "store"))
    End Sub

    ''' <summary>
    ''' Pumps window messages, so that timers tick, until done gives True or a minute has passed.
    ''' </summary>
    Protected Shared Sub PumpUntil(ByVal done As Func(Of Boolean))
        Dim limit As DateTime = DateTime.Now.AddMinutes(1)
        While Not done() AndAlso DateTime.Now < limit
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(store, True)
    End Sub

End Class
