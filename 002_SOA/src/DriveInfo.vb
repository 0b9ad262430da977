Option Explicit On
Imports System.IO

''' <summary>
''' Physical drive number index (0 = first) in the order the system lists its disks under
''' /sys/block; only disks backed by a device count. SerialNumber is the serial that the system
''' reports for that disk, or Nothing when there is no such disk or it reports none.
''' </summary>
Public Class DriveInfo
    Private mstrSerialNumber As String

    Public Sub New(ByVal index As Integer)
        Dim disks As New List(Of String)
        Dim serialFile As String

        If Directory.Exists("/sys/block") = False Then Exit Sub
        For Each disk As String In Directory.GetDirectories("/sys/block")
            If Directory.Exists(Path.Combine(disk, "device")) Then disks.Add(disk)
        Next
        disks.Sort(StringComparer.Ordinal)
        If index < 0 Or index >= disks.Count Then Exit Sub

        For Each serialFile In New String() {Path.Combine(disks(index), "serial"), Path.Combine(disks(index), "device/serial")}
            If File.Exists(serialFile) Then
                mstrSerialNumber = File.ReadAllText(serialFile).Trim()
                If mstrSerialNumber <> "" Then Exit Sub
            End If
        Next
        mstrSerialNumber = Nothing
    End Sub

    Public ReadOnly Property SerialNumber() As String
        Get
            Return mstrSerialNumber
        End Get
    End Property
End Class
