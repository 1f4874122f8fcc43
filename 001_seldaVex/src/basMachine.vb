' Reports per-adapter network traffic and looks up details of a local Windows service.
' pGetNetDataVolume keeps the previous snapshot, its time and a first-call flag in module fields.
' Each call computes throughput from the byte-counter difference since the preceding call, so the
' first call returns only totals. pGetServiceName2ServiceInfo reads one service through
' ServiceController into a caller-supplied pinfService and reports success through eRetCode.
Option Explicit On

Imports seldaVex.basComm
Module basNetwork
	Dim mbolNetGetVolume As Boolean = False
	Dim mPrvDateTime As Date = Now()
	Dim mInfNetVolumePrev As System.Collections.IList = New System.Collections.Generic.List(Of pinfNetworkVolume)
	Dim mComputerName As String = basComm.pGetComputerName()
	''' <summary>
	''' ネットワーク利用量を取得
	''' </summary>
	Public Function pGetNetDataVolume(Optional ByVal bolAll As Boolean = False) As System.Collections.Generic.IList(Of pinfNetworkVolume)
		Dim oList As System.Collections.IList = New System.Collections.Generic.List(Of pinfNetworkVolume)
		Dim infNet As New pinfNetworkVolume
		Dim infNetPrev As New pinfNetworkVolume
		Dim bolNetGet As Boolean = True
		Dim lngCntCh As Integer = 0
		Dim ifs As System.Net.NetworkInformation.NetworkInterface() =
						 System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces

		Dim ifc As System.Net.NetworkInformation.NetworkInterface
		Dim datenow As Date = Now
		Dim lngTime As Integer = 0
		Dim strVMWare As String = "vmware"
		Dim strVEthernet As String = "vethernet"
		Try
			' On the computer with this name, the VMware name filter is swapped for a different
			' marker, so adapters whose names contain vmware are kept there.
			If mComputerName.ToLower = "devpc01" Then strVMWare = "@@@@@"
			' Whole seconds since the previous call. When two calls fall within the same second
			' this is 0, and no rates are computed, which avoids dividing by zero.
			lngTime = DateDiff(DateInterval.Second, mPrvDateTime, datenow)

			' infNet is a Structure, so each Add stores a copy; it starts empty for each adapter.
			For Each ifc In ifs
				' ネットワークインターフェイスの稼働状態をチェックする
				If ifc.OperationalStatus = System.Net.NetworkInformation.OperationalStatus.Up AndAlso ifc.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback AndAlso ifc.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Tunnel Then
					infNet = New pinfNetworkVolume
					infNet.strNicName = ifc.Name
					' Unless bolAll is True, adapters whose names contain vmware or vethernet, in
					' any letter case, are skipped.
					If infNet.strNicName.ToLower.IndexOf(strVMWare) > -1 And bolAll = False Then Continue For
					If infNet.strNicName.ToLower.IndexOf(strVEthernet) > -1 And bolAll = False Then Continue For
					infNet.strDescription = ifc.Description
					infNet.strNetworkInterfaceType = ifc.NetworkInterfaceType
					infNet.strMAC = ifc.GetPhysicalAddress.ToString
					infNet.dblSpeed = ifc.Speed
					If ifc.Supports(Net.NetworkInformation.NetworkInterfaceComponent.IPv4) Then
						Dim if4 As System.Net.NetworkInformation.IPv4InterfaceStatistics

						if4 = ifc.GetIPv4Statistics()
						datenow = Now
						infNet.dblReceivedTotal = if4.BytesReceived
						infNet.dblSendTotal = if4.BytesSent
						infNet.dblUnicastPacketsReceived = if4.UnicastPacketsReceived
						infNet.dblUnicastPacketsSent = if4.UnicastPacketsSent
						If mbolNetGetVolume And lngTime <> 0 Then
							bolNetGet = False
							' With exactly one adapter in the previous snapshot, that entry is
							' used without comparing names. Otherwise the previous entry is found
							' by name, and an adapter with no match gets no rates.
							If mInfNetVolumePrev.Count = 1 Then
								bolNetGet = True
								infNetPrev = CType(mInfNetVolumePrev(0), pinfNetworkVolume)
							Else
								For lngCntCh = 0 To mInfNetVolumePrev.Count - 1
									infNetPrev = CType(mInfNetVolumePrev(lngCntCh), pinfNetworkVolume)
									If infNet.strNicName = infNetPrev.strNicName Then
										bolNetGet = True
										Exit For
									End If
								Next
							End If

							If bolNetGet Then
								' Rates are counter differences divided by seconds. For example,
								' 10,485,760 more bytes received over 10 seconds gives 1,048,576
								' bytes per second, which the next lines turn into 1,048,576 /
								' 1048576 * 8 = 8.
								infNet.dblReceived = infNet.dblReceivedTotal - infNetPrev.dblReceivedTotal
								infNet.dblSend = infNet.dblSendTotal - infNetPrev.dblSendTotal
								infNet.dblReceived = infNet.dblReceived / lngTime
								infNet.dblSend = infNet.dblSend / lngTime
								infNet.dblReceivedMB = infNet.dblReceived / 1048576 * 8
								infNet.dblSendMB = infNet.dblSend / 1048576 * 8
								' Speed is in bits per second, so dividing by 1,000,000 gives
								' megabits; at 100,000,000 the 8 above becomes 8 / 100 * 100 = 8
								' percent. Adapters reporting no speed keep 0 percent.
								If infNet.dblSpeed > 0 Then
									infNet.dblReceivedPercent = (infNet.dblReceivedMB / (infNet.dblSpeed / 1000000)) * 100
									infNet.dblSendPercent = (infNet.dblSendMB / (infNet.dblSpeed / 1000000)) * 100
								End If
							End If
						End If
						infNet.dblReceivedTotalMB = infNet.dblReceivedTotal / 1048576 * 8
						infNet.dblSendTotalMB = infNet.dblSendTotal / 1048576 * 8

						oList.Add(infNet)
					End If
				End If
			Next
		Catch ex As Exception
		End Try
		' These run after every call, even one that hit an exception, so the next call measures
		' from this moment and from this list.
		mbolNetGetVolume = True
		mPrvDateTime = Now()
		mInfNetVolumePrev = oList
		Return oList
	End Function
	Public Structure pinfNetworkVolume
		Dim strNicName As String
		Dim strDescription As String
		Dim strNetworkInterfaceType As String
		Dim strMAC As String
		Dim dblSpeed As Double
		Dim dblReceivedTotal As Double
		Dim dblSendTotal As Double
		Dim dblReceived As Double
		Dim dblSend As Double
		Dim dblReceivedTotalMB As Double
		Dim dblSendTotalMB As Double
		Dim dblReceivedMB As Double
		Dim dblSendMB As Double
		Dim dblReceivedPercent As Double
		Dim dblSendPercent As Double
		Dim dblUnicastPacketsReceived As Double
		Dim dblUnicastPacketsSent As Double
	End Structure
End Module

Module basService
	''' <summary>
	''' サービスを取得する
	''' </summary>
	Public Function pGetServiceName2ServiceInfo(strServiceName As String, ByRef rInf As pinfService) As basComm.eRetCode
		' Starts as failed and becomes ok only when every read below succeeds. An exception, such
		' as a name with no matching service, leaves it failed and rInf possibly partly filled.
		pGetServiceName2ServiceInfo = basComm.eRetCode.failed
		Dim lngCountP As Integer = -1
		Try
			Dim sc As System.ServiceProcess.ServiceController
			sc = New System.ServiceProcess.ServiceController(strServiceName, ".")
			rInf.strServiceName = sc.ServiceName
			rInf.strDispName = sc.DisplayName
			rInf.strComputerName = sc.MachineName
			rInf.strServiceType = sc.ServiceType
			rInf.strStatus = sc.Status
			rInf.strStopOneTime = sc.CanPauseAndContinue
			rInf.strShoutDown = sc.CanShutdown
			rInf.strStop = sc.CanStop

			Console.WriteLine("{0}が依存しているサービス", sc.DisplayName)
			Dim svcs As System.ServiceProcess.ServiceController() = sc.ServicesDependedOn
			' When there are no dependencies, the array in rInf is left as the caller passed it
			' rather than reset.
			If svcs.Length = 0 Then
			Else
				ReDim rInf.strParental(0 To svcs.Length - 1)
				For Each svc As System.ServiceProcess.ServiceController In svcs
					lngCountP += 1
					rInf.strParental(lngCountP) = svc.DisplayName
				Next
			End If
			' The index is reset because it is reused to fill strChildren from 0.
			lngCountP = -1

			Console.WriteLine("{0}に依存しているサービス", sc.DisplayName)
			Dim svc2s As System.ServiceProcess.ServiceController() =
				sc.DependentServices
			If svc2s.Length = 0 Then
			Else
				ReDim rInf.strChildren(0 To svc2s.Length - 1)
				For Each svc2 As System.ServiceProcess.ServiceController In svc2s
					lngCountP += 1
					rInf.strChildren(lngCountP) = svc2.DisplayName
				Next
			End If
			pGetServiceName2ServiceInfo = basComm.eRetCode.ok
		Catch ex As Exception
		End Try
	End Function

	Public Structure pinfService
		Dim strServiceName As String '名称
		Dim strDispName As String '表示名
		Dim strComputerName As String 'ホストPC
		Dim strServiceType As String 'サービスの種類
		Dim strStatus As String '状態
		Dim strStopOneTime As String '一時停止可能
		Dim strShoutDown As String 'シャットダウン時に停止する必要があるか否か
		Dim strStop As String '停止可能
		Dim strParental() As String '依存するサービス
		Dim strChildren() As String '依存関係
	End Structure
End Module
