' Stand-in for DriveInfoEx.dll, the library that tells BrabeLio's licence check the serial numbers
' of this machine's disks and the key of its operating system. On Linux the serials come from
' /sys/block/<disk>/serial (virtio disks) or /sys/block/<disk>/device/serial (SCSI/SATA/NVMe
' disks); the operating system's key is the installation's /etc/machine-id, which also stands in
' for the serial when no disk reports one.

Imports System.Collections.Generic
Imports System.IO

''' <summary>
''' One disk: its serial number and the key of the operating system it belongs to.
''' </summary>
Public Class clsHDDInfoData
    Public serialNumber As String = ""
    Public _WindowsKey As String = ""
End Class

''' <summary>
''' The disks of this machine. _GetHDDInfoString fills _HDD_Array.
''' </summary>
Public Class clsHDDInfo

    Public _HDD_Array As New List(Of clsHDDInfoData)

    Private Const SYS_BLOCK As String = "/sys/block"
    Private Const MACHINE_ID As String = "/etc/machine-id"

    ''' <summary>
    ''' Reads the disks into _HDD_Array and returns their serials, one per line.
    ''' </summary>
    Public Function _GetHDDInfoString() As String
        Dim sKey As String = _GetWindowsKey()
        _HDD_Array.Clear()

        If Directory.Exists(SYS_BLOCK) Then
            Dim lDisks As New List(Of String)(Directory.GetDirectories(SYS_BLOCK))
            lDisks.Sort()
            For Each sDisk As String In lDisks
                Dim sSerial As String = ReadFirstLine(Path.Combine(sDisk, "serial"))
                If sSerial.Length = 0 Then sSerial = ReadFirstLine(Path.Combine(Path.Combine(sDisk, "device"), "serial"))
                If sSerial.Length > 0 Then
                    Dim oData As New clsHDDInfoData
                    oData.serialNumber = sSerial
                    oData._WindowsKey = sKey
                    _HDD_Array.Add(oData)
                End If
            Next
        End If

        If _HDD_Array.Count = 0 AndAlso sKey.Length > 0 Then
            Dim oData As New clsHDDInfoData
            oData.serialNumber = sKey
            oData._WindowsKey = sKey
            _HDD_Array.Add(oData)
        End If

        Dim sResult As String = ""
        For Each oData As clsHDDInfoData In _HDD_Array
            sResult &= oData.serialNumber & vbCrLf
        Next
        Return sResult
    End Function

    ''' <summary>
    ''' The key of this operating system installation (its machine-id).
    ''' </summary>
    Public Function _GetWindowsKey() As String
        Return ReadFirstLine(MACHINE_ID)
    End Function

    Private Shared Function ReadFirstLine(ByVal sFile As String) As String
        Try
            If File.Exists(sFile) Then
                Using sr As New StreamReader(sFile)
                    Dim sLine As String = sr.ReadLine()
                    If sLine IsNot Nothing Then Return sLine.Trim
                End Using
            End If
        Catch ex As Exception
        End Try
        Return ""
    End Function

End Class
