Imports System.Net.NetworkInformation
Imports System.Security.Cryptography

''' <summary>
''' An id of this machine built from the parts chosen. Only the network adapters' MAC addresses
''' can be read here, so the other parts add nothing; the value is the same from call to call.
''' </summary>
Public Class busFingerPrint

    Public UseBaseID As Boolean
    Public UseBiosID As Boolean
    Public UseCpuID As Boolean
    Public UseDiskID As Boolean
    Public UseMacID As Boolean = True
    Public UseVideoID As Boolean

    Public ReadOnly Property Value() As String
        Get
            Dim source As String = String.Empty
            If UseMacID Then source &= MacID()
            Using md5 As MD5 = MD5.Create()
                Dim hash() As Byte = md5.ComputeHash(System.Text.Encoding.ASCII.GetBytes(source))
                Return BitConverter.ToString(hash, 0, 8)
            End Using
        End Get
    End Property

    ''' <summary>The MAC addresses of the adapters that have one, in a fixed order.</summary>
    Private Shared Function MacID() As String
        Dim macs As New List(Of String)
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            Dim mac As String = nic.GetPhysicalAddress().ToString()
            If nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso mac.Trim("0"c).Length > 0 Then macs.Add(mac)
        Next
        macs.Sort()
        Return String.Join(",", macs.ToArray())
    End Function

End Class
