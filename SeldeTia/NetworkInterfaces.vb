Imports System
Imports System.Collections
Imports System.Net.Sockets
Imports System.Net.NetworkInformation

''' <summary>
''' Lists the machine's network adapters that have an IPv4 address, loopback left out.
''' </summary>
Public Class NetworkInterfaces

    ''' <summary>
    ''' An ArrayList of AdapterInfo, in the order the system gives them.
    ''' </summary>
    Public Shared Function GetAdapters() As ArrayList
        Dim aList As New ArrayList
        For Each ni As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            If ni.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
            For Each ua As UnicastIPAddressInformation In ni.GetIPProperties().UnicastAddresses
                If ua.Address.AddressFamily = AddressFamily.InterNetwork Then
                    aList.Add(New AdapterInfo(ni.Description, ni.GetPhysicalAddress().GetAddressBytes(), ua.Address.ToString))
                    Exit For
                End If
            Next
        Next
        Return aList
    End Function

End Class

''' <summary>
''' One adapter: its description, MAC address and IPv4 address.
''' </summary>
Public Class AdapterInfo

    Private m_Description As String
    Private m_MAC() As Byte
    Private m_IpAddressList As String

    Public Sub New(ByVal sDescription As String, ByVal aMAC() As Byte, ByVal sIP As String)
        m_Description = sDescription
        m_MAC = aMAC
        m_IpAddressList = sIP
    End Sub

    ''' <summary>
    ''' The MAC address as hex pairs joined by dashes, e.g. 00-1A-2B-3C-4D-5E.
    ''' </summary>
    Public Function GetMAC() As String
        Return BitConverter.ToString(m_MAC)
    End Function

    Public ReadOnly Property Description() As String
        Get
            Return m_Description
        End Get
    End Property

    Public ReadOnly Property IpAddressList() As String
        Get
            Return m_IpAddressList
        End Get
    End Property

End Class
