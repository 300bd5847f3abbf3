' Stand-in for WMI's query (System.Management), which does not answer on these machines. For
' "SELECT * FROM Win32_DiskDrive" it reports this machine's one drive, whose signature is the
' first eight hex digits of /etc/machine-id read as a UInt32; where that file can't be read it
' reports no drive. Any other query reports nothing.
Imports System.Collections.Generic

Namespace Global.System.Management

    Public Class ManagementObjectSearcher
        Private ReadOnly query As String

        Public Sub New(ByVal queryString As String)
            query = queryString
        End Sub

        Public Function [Get]() As List(Of ManagementObject)
            Dim drives As New List(Of ManagementObject)
            If query.ToUpper().Contains("WIN32_DISKDRIVE") Then
                Try
                    Dim drive As New ManagementObject
                    drive("signature") = Convert.ToUInt32(IO.File.ReadAllText("/etc/machine-id").Substring(0, 8), 16)
                    drives.Add(drive)
                Catch ex As Exception
                End Try
            End If
            Return drives
        End Function
    End Class

    ''' <summary>
    ''' A queried object: its properties by name.
    ''' </summary>
    Public Class ManagementObject
        Inherits Dictionary(Of String, Object)
    End Class

End Namespace
