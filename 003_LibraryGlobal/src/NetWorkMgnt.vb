' Reads information about the local network adapters through System.Net.NetworkInformation:
' addresses, DNS, DHCP, gateway and multicast lists, connection status, speed and IPv4 byte
' counters, along with pinging a host. Most functions take an index into the array from
' NetworkInterface.GetAllNetworkInterfaces, which is fetched again on each call, so an index
' refers to the same adapter only while the set of adapters stays the same. Failures, including an
' index out of range, are caught and passed to AddError with the InfoLabel prefix. The function
' then returns its default: Nothing, 0, or the list built up to that point.
Imports Microsoft.VisualBasic
Imports System
Imports System.Management
Imports System.Collections
Imports System.Net.NetworkInformation

Public Module NetWorkMgnt

    ''' <summary>
    ''' Prefix placed before every error message this module sends to AddError.
    ''' </summary>
    Private Const InfoLabel As String = "Network"

    ''' <summary>
    ''' Pings the host.
    ''' </summary>
    ''' <param name="theHostname">The hostname.</param>
    Public Function PingHost(ByVal theHostname As String) As String

        ' Starts as the given name, so a ping that fails or gets no answer returns the input
        ' unchanged; on success it is replaced by the replying address as text, so a host name
        ' comes back as its numeric address.
        Dim result As String = theHostname

        Try
            Using pingSender As Ping = New Ping()
            Dim options As PingOptions = New PingOptions()

            ' Use the default Ttl value which is 128,
            ' but change the fragmentation behavior.
            options.DontFragment = True

            ' Create a buffer of 32 bytes of data to be transmitted.
            Dim data As String = "aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa"
            Dim buffer As Byte() = System.Text.Encoding.ASCII.GetBytes(data)
            ' The timeout is in milliseconds, so a reply slower than 120 ms has a non-success
            ' status and the input name is returned; a name that cannot be resolved throws
            ' PingException, which is caught below.
            Dim timeout As Integer = 120
            Dim reply As PingReply = pingSender.Send(theHostname, timeout, buffer, options)
            If reply.Status = IPStatus.Success Then

                Dim hostName As String = Nothing

                Dim bytes As Byte() = reply.Address.GetAddressBytes()
                hostName = reply.Address.ToString()

                For i As Integer = 0 To bytes.Length - 1
                Next


                Dim items() As String = Split(reply.Address.ToString(), ":")
                For Each item In items
                    Dim _value As String = item
                Next
                result = hostName

            End If
            End Using

        Catch ex As Exception
            AddError(InfoLabel & "- sending Ping to host operation failed: " & theHostname & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Gets the IP address.
    ''' </summary>
    ''' <param name="theHost">The host.</param>
    ''' <param name="addName">if set to <c>true</c> [add name].</param>
    Public Function GetIPAddress(Optional ByVal theHost As String = Nothing, Optional ByVal addName As Boolean = False) As String

        Dim result As String = Nothing

        Try

            Dim theInterfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces

            ' If the machine reports no interfaces, this index throws and the function returns
            ' Nothing through the Catch.
            Dim firstInterface As NetworkInterface = theInterfaces(0)
            Dim resultIP4 As String = Nothing
            Dim resultIP6 As String = Nothing

            For Each item In theInterfaces
                If item.OperationalStatus = OperationalStatus.Up Then

                    firstInterface = item
                    Dim _properties As IPInterfaceProperties = firstInterface.GetIPProperties()
                    For Each address As IPAddressInformation In _properties.UnicastAddresses

                        If address.IsDnsEligible Then

                            If address.Address.MapToIPv4().ToString() = address.Address.ToString() Then
                                resultIP4 = address.Address.MapToIPv4().ToString() & If(addName = True, " (" & firstInterface.Description & ")", "")
                            Else
                                resultIP6 = address.Address.ToString() & If(addName = True, " (" & firstInterface.Description & ")", "")
                            End If

                        End If

                    Next

                End If
            Next

            ' Len of Nothing is 0, so IPv6 is returned only when no IPv4 address was seen, and
            ' Nothing when neither was seen.
            result = If(Len(resultIP4) <= 0, resultIP6, resultIP4)
        Catch ex As Exception
        AddError(InfoLabel & "- getting IP address operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Gets the ping time.
    ''' </summary>
    ''' <param name="IPaddress">The ip address.</param>
    Private Function GetPingTime(ByVal IPaddress As String) As String

        ' Returns the round-trip time in milliseconds as text on success; it returns Nothing for
        ' an empty address, a non-success status or any exception.
        Dim result As String = Nothing

        Dim objPing As Ping = Nothing
        Try

            If Len(IPaddress) <= 0 Then Exit Try

            objPing = New Ping

            If objPing Is Nothing Then

                Exit Try

            End If

            Dim reply As PingReply = objPing.Send(IPaddress)
            If reply.Status = IPStatus.Success Then result = reply.RoundtripTime.ToString()

        Catch ex As PingException

        AddError(InfoLabel & "- unable to ping IP address." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As Exception
            AddError(InfoLabel & "- IP ping operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally
            ' The Ping is disposed on every path, including the early Exit Try.
            If objPing IsNot Nothing Then objPing.Dispose()
            objPing = Nothing

        End Try

        Return result

    End Function


    ''' <summary>
    ''' Gets the IP information.
    ''' </summary>
    ''' <param name="netInterface">The net interface.</param>
    Public Function GetIPinformation(ByVal netInterface As Integer) As ArrayList

        ' Lists the unicast entries of the interface at the given index as their ToString text; an
        ' out-of-range index gives an empty list.
        Dim result As New ArrayList

        Try


            Dim theInterfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces
            Dim firstAddresses As UnicastIPAddressInformationCollection = theInterfaces(netInterface).GetIPProperties.UnicastAddresses

            For Each address As IPAddressInformation In firstAddresses
                result.Add(address.ToString)
            Next

        Catch ex As Exception
        AddError(InfoLabel & "- getting IP information operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Gets the DN saddresses.
    ''' </summary>
    ''' <param name="netInterface">The net interface.</param>
    Public Function GetDNSaddresses(ByVal netInterface As Integer) As ArrayList

        Dim result As New ArrayList

        Try

            Dim theInterfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces

            Dim address As IPAddressCollection = theInterfaces(netInterface).GetIPProperties.DnsAddresses

            For Each ip As System.Net.IPAddress In address
                result.Add(ip.ToString())
            Next

        Catch ex As Exception
        AddError(InfoLabel & "- getting DNS list operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Gets the DH cpaddresses.
    ''' </summary>
    ''' <param name="netInterface">The net interface.</param>
    Public Function GetDHCPaddresses(ByVal netInterface As Integer) As ArrayList

        ' Lists the DHCP server addresses of the interface at the given index as text; an
        ' interface without DHCP gives an empty list.
        Dim result As New ArrayList

        Try

            Dim _theInterfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces

            Dim address As IPAddressCollection = _theInterfaces(netInterface).GetIPProperties.DhcpServerAddresses

            For Each ip As System.Net.IPAddress In address
                result.Add(ip.ToString)
            Next

        Catch ex As Exception
        AddError(InfoLabel & "- getting DHCP list operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Gets all IP information.
    ''' </summary>
    ''' <param name="netInterface">The net interface.</param>
    Public Function GetAllIPinformation(ByVal netInterface As Integer) As ArrayList

        Dim result As New ArrayList

        Try

            Dim _theInterfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces

            Dim theProperties As IPInterfaceProperties = _theInterfaces(netInterface).GetIPProperties

            Dim IP4address As UnicastIPAddressInformationCollection = theProperties.UnicastAddresses

            For Each Ip4 As IPAddressInformation In IP4address
                result.Add("IP: " & Ip4.Address.ToString)
            Next

            Dim dnsAddresses As IPAddressCollection = theProperties.DnsAddresses

            For Each dns As System.Net.IPAddress In dnsAddresses
                result.Add("DNS: " & dns.ToString)
            Next
            Dim dhcpAddresses As IPAddressCollection

            ' AndAlso makes sure GetIPv4Properties is called only on an interface that supports
            ' IPv4, and DHCP servers are listed only when DHCP is enabled on it.
            If _theInterfaces(netInterface).Supports(NetworkInterfaceComponent.IPv4) AndAlso theProperties.GetIPv4Properties.IsDhcpEnabled = True Then
                dhcpAddresses = theProperties.DhcpServerAddresses

                For Each dhcp As System.Net.IPAddress In dhcpAddresses
                    result.Add("DHCP: " & dhcp.ToString)
                Next
            End If

            Dim gatewayAddresses As GatewayIPAddressInformationCollection = theProperties.GatewayAddresses

            For Each gateway As GatewayIPAddressInformation In gatewayAddresses
                result.Add("IP Gateway: " & gateway.Address.ToString)
            Next


            Dim _multicast As MulticastIPAddressInformationCollection = theProperties.MulticastAddresses

            For Each Ip As MulticastIPAddressInformation In _multicast
                result.Add("IP Multicast: " & Ip.Address.ToString)
            Next

        Catch ex As Exception
        AddError(InfoLabel & "- getting all IP information operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Gets the status connection.
    ''' </summary>
    ''' <param name="netInterface">The net interface.</param>
    Public Function GetStatusConnection(ByVal netInterface As Integer) As String

        ' Returns the operational status name of the indexed interface, such as "Up" or "Down", or
        ' Nothing on failure.
        Dim result As String = Nothing

        Try

            result = NetworkInterface.GetAllNetworkInterfaces(netInterface).OperationalStatus.ToString

        Catch ex As Exception
        AddError(InfoLabel & "- getting status connection operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Gets the speed of the interface
    ''' </summary>
    ''' <param name="netInterface">The net interface.</param>
    Private Function GetInterfaceSpeed(ByVal netInterface As Integer) As Long

        ' Returns the interface speed in bits per second, or 0 when the index is invalid or
        ' reading it fails.
        Dim result As Long = 0

        Try

            result = NetworkInterface.GetAllNetworkInterfaces(netInterface).Speed()

        Catch ex As Exception
        AddError(InfoLabel & "- getting interface speed operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Formats the interface speed.
    ''' </summary>
    ''' <param name="rawSpeed">The raw speed.</param>
    Private Function FormatInterfaceSpeed(ByVal rawSpeed As Long) As String

        ' Common rates map to fixed labels, and any other value is divided by 1,000,000 as a
        ' Double, so 2500000000 gives "2500 Mbits/s" and 5500000 gives "5.5 Mbits/s", with a
        ' culture-dependent decimal separator.
        Dim result As String = rawSpeed.ToString

        Try

            Select Case rawSpeed

                Case 10000000

                    result = "10 Mbits/s"

                Case 11000000

                    result = "11 Mbits/s"

                Case 54000000

                    result = "54 Mbits/s"

                Case 100000000

                    result = "100 Mbits/s"

                Case 108000000

                    result = "108 Mbits/s"

                Case 1000000000

                    result = "1 Gbits/s"

                Case Else

                    result = (rawSpeed / 1000000).ToString & " Mbits/s"

            End Select

        Catch ex As Exception
        AddError(InfoLabel & "- formating interface speed operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Gets the sended BYTES.
    ''' </summary>
    ''' <param name="netInterface">The net interface.</param>
    Public Function GetSendedBYTES(ByVal netInterface As Integer) As String

        ' Returns IPv4 bytes sent in kilobytes with the suffix " Ko". Math.Round rounds halves to
        ' even, so 1536 bytes (1.5) gives "2 Ko" and 2560 bytes (2.5) also gives "2 Ko".
        Dim result As String = Nothing

        Try

            Dim IP4stat As IPv4InterfaceStatistics = NetworkInterface.GetAllNetworkInterfaces(netInterface).GetIPv4Statistics

            If Not IP4stat Is Nothing Then
                result = Math.Round(IP4stat.BytesSent / 1024) & " Ko"
            End If


        Catch ex As Exception
        AddError(InfoLabel & "- getting sended bytes operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Gets the received BYTES.
    ''' </summary>
    ''' <param name="netInterface">The net interface.</param>
    Public Function GetReceivedBYTES(ByVal netInterface As Integer) As String

        Dim result As String = Nothing

        Try
            ' Uses the same conversion as GetSendedBYTES, applied to bytes received: divided by
            ' 1024, rounded half to even, with the suffix " Ko".
            result = Math.Round(NetworkInterface.GetAllNetworkInterfaces(netInterface).GetIPv4Statistics.BytesReceived / 1024) & " Ko"

        Catch ex As Exception
        AddError(InfoLabel & "- getting received bytes operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

End Module
