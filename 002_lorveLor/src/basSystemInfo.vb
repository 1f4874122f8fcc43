''' <summary>
''' 実行中のシステムの情報: OS のバージョンとネットワークアダプタの IP アドレス
''' </summary>
Module basSystemInfo
    Public Enum eOsVersion
        other = 0
        win2000
        winXP
        winVista
        win7
        win8
        win10
    End Enum

    Public Structure pinfOs
        Dim OSver As eOsVersion
    End Structure

    ''' <summary>
    ''' 実行中の OS のバージョンを pinfOs.OSver に入れる. Windows NT 系でなければ other.
    ''' </summary>
    Public Function pGetOSVersionInfo(ByRef pinfOs As pinfOs) As basComm.eRetCode
        Dim objVer As Version = Environment.OSVersion.Version
        pinfOs.OSver = eOsVersion.other
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Select Case objVer.Major * 10 + objVer.Minor
                Case 50 : pinfOs.OSver = eOsVersion.win2000
                Case 51, 52 : pinfOs.OSver = eOsVersion.winXP
                Case 60 : pinfOs.OSver = eOsVersion.winVista
                Case 61 : pinfOs.OSver = eOsVersion.win7
                Case 62, 63 : pinfOs.OSver = eOsVersion.win8
                Case Is >= 100 : pinfOs.OSver = eOsVersion.win10
            End Select
        End If
        Return basComm.eRetCode.ok
    End Function

    ''' <summary>
    ''' 指定した名前のアダプタの IPv4 アドレス. 名前が空なら、稼働中でループバックでない最初のアダプタのもの. 無ければ "".
    ''' </summary>
    Public Function pGetIpAddress(ByVal strNicName As String) As String
        For Each ifc As Net.NetworkInformation.NetworkInterface In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            If strNicName = "" Then
                If ifc.OperationalStatus <> Net.NetworkInformation.OperationalStatus.Up OrElse ifc.NetworkInterfaceType = Net.NetworkInformation.NetworkInterfaceType.Loopback Then Continue For
            ElseIf ifc.Name <> strNicName Then
                Continue For
            End If
            For Each ip As Net.NetworkInformation.UnicastIPAddressInformation In ifc.GetIPProperties().UnicastAddresses
                If ip.Address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then Return ip.Address.ToString()
            Next
        Next
        Return ""
    End Function
End Module
