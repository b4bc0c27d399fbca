' Stand-in for Windows' System Restore, compiled into both programs off Windows only: the WMI class
' root\default:SystemRestore that GetObject("winmgmts:...") gives on Windows, and System.Management's ManagementClass.
' The store is the folder named by SYSTEMRESTORE_DIR (else ~/.systemrestore): one file a restore
' point, named by its sequence number, holding CreationTime, RestorePointType and Description, one a line.
Imports System.Globalization
Imports System.IO

Public Module SystemRestoreStandIn

    ''' <summary>
    ''' A winmgmts: moniker gives the System Restore stand-in; any other PathName goes on to
    ''' Visual Basic's GetObject.
    ''' </summary>
    Public Function GetObject(ByVal PathName As String) As Object
        If PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then Return New SystemRestore
        Return Interaction.GetObject(PathName)
    End Function

End Module

Public Class SystemRestore

    Public Shared Function StoreDir() As String
        Dim dir As String = Environment.GetEnvironmentVariable("SYSTEMRESTORE_DIR")
        If String.IsNullOrEmpty(dir) Then dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".systemrestore")
        Return dir
    End Function

    ''' <summary>
    ''' The restore points in the store, by sequence number.
    ''' </summary>
    Public Function InstancesOf(ByVal className As String) As List(Of RestorePoint)
        Dim points As New List(Of RestorePoint)
        If Not Directory.Exists(StoreDir()) Then Return points
        For Each f As String In Directory.GetFiles(StoreDir())
            Dim n As Integer
            If Integer.TryParse(Path.GetFileName(f), n) Then
                Dim lines() As String = File.ReadAllLines(f)
                points.Add(New RestorePoint With {.SequenceNumber = n, .CreationTime = lines(0), .RestorePointType = CInt(lines(1)), .Description = lines(2)})
            End If
        Next
        points.Sort(Function(a, b) a.SequenceNumber.CompareTo(b.SequenceNumber))
        Return points
    End Function

    ''' <summary>
    ''' Adds a point with the next sequence number, created now (UTC), and gives 0. Throws when
    ''' the store cannot be written, as a failing WMI call does.
    ''' </summary>
    Public Function CreateRestorePoint(ByVal Description As String, ByVal RestorePointType As Integer, ByVal EventType As Integer) As Integer
        Dim points As List(Of RestorePoint) = InstancesOf("SystemRestore")
        Dim sequence As Integer = 1
        If points.Count > 0 Then sequence = points(points.Count - 1).SequenceNumber + 1
        Directory.CreateDirectory(StoreDir())
        File.WriteAllLines(Path.Combine(StoreDir(), CStr(sequence)), {DateTime.UtcNow.ToString("yyyyMMddHHmmss.ffffff", CultureInfo.InvariantCulture) & "+000", CStr(RestorePointType), Description})
        Return 0
    End Function

    ''' <summary>
    ''' Records SequenceNumber as the pending restore (the file "pending" in the store) and gives 0,
    ''' or ERROR_FILE_NOT_FOUND (2) when there is no such point.
    ''' </summary>
    Public Function Restore(ByVal SequenceNumber As Integer) As Integer
        If Not File.Exists(Path.Combine(StoreDir(), CStr(SequenceNumber))) Then Return 2
        File.WriteAllText(Path.Combine(StoreDir(), "pending"), CStr(SequenceNumber))
        Return 0
    End Function

End Class

Public Class RestorePoint
    Public SequenceNumber As Integer
    Public CreationTime As String
    Public RestorePointType As Integer
    Public Description As String
End Class

''' <summary>
''' Stands in for System.Management's ManagementClass, which Mono does not implement: the
''' constructor alone.
''' </summary>
Public Class ManagementClass
    Public Sub New(ByVal path As String, ByVal className As String, ByVal options As System.Management.ObjectGetOptions)
    End Sub
End Class
