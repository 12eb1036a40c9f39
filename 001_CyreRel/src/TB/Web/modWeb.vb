Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

Namespace TB.Web
Public Module modWeb
    ''' <summary>
    ''' The body of an HTTP GET of Url; an empty string when it cannot be read.
    ''' </summary>
    Public Function ReadWebSite(ByVal Url As String) As String
        Try
            Using wc As New WebClient
                wc.Encoding = System.Text.Encoding.UTF8
                Return wc.DownloadString(Url)
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function ActiveInterfaces() As List(Of NetworkInterface)
        Dim Result As New List(Of NetworkInterface)
        For Each ni As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            If ni.OperationalStatus = OperationalStatus.Up AndAlso ni.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then Result.Add(ni)
        Next
        Return Result
    End Function

    Private Function IPv4Addresses() As List(Of IPAddress)
        Dim Result As New List(Of IPAddress)
        For Each ni As NetworkInterface In ActiveInterfaces()
            For Each ua As UnicastIPAddressInformation In ni.GetIPProperties.UnicastAddresses
                If ua.Address.AddressFamily = AddressFamily.InterNetwork Then Result.Add(ua.Address)
            Next
        Next
        Return Result
    End Function

    Private Function IsPrivate(ByVal Address As IPAddress) As Boolean
        Dim b() As Byte = Address.GetAddressBytes
        Return b(0) = 10 OrElse b(0) = 127 OrElse (b(0) = 172 AndAlso b(1) >= 16 AndAlso b(1) <= 31) OrElse (b(0) = 192 AndAlso b(1) = 168) OrElse (b(0) = 169 AndAlso b(1) = 254)
    End Function

    ''' <summary>
    ''' The first IPv4 address of this machine's active network interfaces; "" without one.
    ''' </summary>
    Public Function IpAddress() As String
        For Each a As IPAddress In IPv4Addresses()
            Return a.ToString
        Next
        Return ""
    End Function

    ''' <summary>
    ''' This machine's public IPv4 address; without one, the provider's: the default gateway.
    ''' </summary>
    Public Function ReadExternalIp() As String
        For Each a As IPAddress In IPv4Addresses()
            If Not IsPrivate(a) Then Return a.ToString
        Next
        For Each ni As NetworkInterface In ActiveInterfaces()
            For Each gw As GatewayIPAddressInformation In ni.GetIPProperties.GatewayAddresses
                If gw.Address.AddressFamily = AddressFamily.InterNetwork Then Return gw.Address.ToString
            Next
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The provider's name: the DNS suffix that the network gives this machine's interface.
    ''' </summary>
    Public Function ReadExternalUserName() As String
        For Each ni As NetworkInterface In ActiveInterfaces()
            Dim Suffix As String = ni.GetIPProperties.DnsSuffix
            If Not String.IsNullOrEmpty(Suffix) Then Return Suffix
        Next
        Return ""
    End Function
End Module
End Namespace
