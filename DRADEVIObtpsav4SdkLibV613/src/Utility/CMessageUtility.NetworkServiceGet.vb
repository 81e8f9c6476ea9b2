' Builds XML message fragments for a device's network settings by serializing parts of a
' CDeviceNetworkSetting with CXmlSerializeUtility.GetSerializedXml and then editing the resulting
' markup. Each list the serializer writes gets an ArraySize element with its item count, and some
' element names are rewritten by plain string replacement. GetDeviceNetworkSetting_TcpipGeneral
' compares target with targetOld and prunes unchanged sections so only changes remain; the IPsec
' policy list is left out there and is serialized by
' GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy instead. The methods share no state, and each
' returns Nothing if its outer Try fails.
Imports CardPluginLibrary

Imports System.Security.Cryptography
Imports System.Xml

Namespace Utility
Partial Public Class CMessageUtility

#Region "Function:Message"
   
#Region "Function:Message for PrivateModel"

#Region "<DeviceNetwork>"
	''' <summary>
	''' Returns the inner XML of TcpipGeneral holding only what differs from targetOld. It removes
	''' entries from targetOld's IPsec lists, so the caller's targetOld is changed by this call.
	''' </summary>
	Public Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting,
															 ByVal MessageNamespace As String,
															 ByVal targetOld As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting) As String
		Dim xmlDoc As New XmlDocument
		Dim nsManager As XmlNamespaceManager
		Dim nodelists As XmlNodeList
		Dim copied_target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()
		Dim strXmlOut As String
		Dim OneValueSetting As New XmlDocument
		Dim insertElement As XmlElement
		Dim refNode As XmlNode

		Try

			' A section equal to its old value is set to Nothing, and the steps below test for
			' Nothing to skip pruning it further.
			If copied_target.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
				copied_target.TcpipGeneral.Ipsec = Nothing
			End If
			If copied_target.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then
				copied_target.TcpipGeneral.Ipv6Address = Nothing
			End If
			If copied_target.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) Then
				copied_target.TcpipGeneral.Dns = Nothing
			End If
			If copied_target.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) Then
				copied_target.TcpipGeneral.Address = Nothing
			End If

			If copied_target.TcpipGeneral.Dns IsNot Nothing Then
				' idx walks from the last entry down while i only counts the passes, so RemoveAt
				' never shifts an entry not yet visited. For Priorities "1", "", "2", index 2 is
				' kept, index 1 is removed and index 0 is kept, leaving two servers. A Priority of
				' Nothing throws, and the outer Catch then returns Nothing.
				Dim idx As Integer = copied_target.TcpipGeneral.Dns.DNSServerList.Count - 1
				For i As Integer = 0 To copied_target.TcpipGeneral.Dns.DNSServerList.Count - 1
					If copied_target.TcpipGeneral.Dns.DNSServerList(idx).Priority.Equals("") Then copied_target.TcpipGeneral.Dns.DNSServerList.RemoveAt(idx)
					idx -= 1
				Next i
				' The Dns section already differs from the old one, so its sub-fields are cleared
				' one by one when they did not change.
				If copied_target.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then copied_target.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
				If copied_target.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) Then copied_target.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
				If copied_target.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) Then copied_target.TcpipGeneral.Dns.Llmnr = Nothing
				If copied_target.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) Then copied_target.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
			End If

			If copied_target.TcpipGeneral.Ipsec IsNot Nothing Then
				Dim ipsecSaDictionary As New SortedList(Of Integer, Integer)
				Dim correspondencePartAddressDictionary As New SortedList(Of Integer, Integer)
				Dim protocolAssignDictionary As New SortedList(Of Integer, Integer)
				' The old policy list is consulted only when IPsec was enabled before; otherwise
				' the policy section is dropped.
				If targetOld.TcpipGeneral.Ipsec.IsEnable Then
					If copied_target.TcpipGeneral.Ipsec.Ike1.Equals(targetOld.TcpipGeneral.Ipsec.Ike1) Then copied_target.TcpipGeneral.Ipsec.Ike1 = Nothing
					If copied_target.TcpipGeneral.Ipsec.Ike2.Equals(targetOld.TcpipGeneral.Ipsec.Ike2) Then copied_target.TcpipGeneral.Ipsec.Ike2 = Nothing
					' Collects the zero-based indexes referenced by entered policies. Each
					' SortedList uses the index as both key and value, so it works as an ordered
					' set. For example, Protect policies with IpsecSaNo "2", "2" and "1" give the
					' keys 0 and 1. IpsecSaNo counts only for the Protect action.
					For Each info As DataObjectV613.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
						If info.IsEntry Then
							If info.Action.Equals("Protect") Then
								Dim num As Integer = CInt(info.IpsecSaNo) - 1
								If Not ipsecSaDictionary.ContainsKey(num) Then ipsecSaDictionary.Add(num, num)
							End If
							Dim num1 As Integer = CInt(info.CorrespondencePartAddressNo) - 1
							If Not correspondencePartAddressDictionary.ContainsKey(num1) Then correspondencePartAddressDictionary.Add(num1, num1)
							Dim num2 As Integer = CInt(info.ProtocolAssignNo) - 1
							If Not protocolAssignDictionary.ContainsKey(num2) Then protocolAssignDictionary.Add(num2, num2)
						End If
					Next
					' Removing from the highest index down keeps the lower indexes valid. For the
					' set {0, 1}, index 1 goes first, then index 0. Both lists lose the same
					' entries, so the positional comparison below still pairs matching items.
					For loopcnt As Integer = ipsecSaDictionary.Count - 1 To 0 Step -1
						copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ipsecSaDictionary.Values(loopcnt))
						targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ipsecSaDictionary.Values(loopcnt))
					Next
					' Emptied so that the same lists can collect the indexes of unchanged entries
					' below.
					ipsecSaDictionary.Clear()

					For loopcnt As Integer = correspondencePartAddressDictionary.Count - 1 To 0 Step -1
						copied_target.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(correspondencePartAddressDictionary.Values(loopcnt))
						targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(correspondencePartAddressDictionary.Values(loopcnt))
					Next
					correspondencePartAddressDictionary.Clear()

					For loopcnt As Integer = protocolAssignDictionary.Count - 1 To 0 Step -1
						copied_target.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(protocolAssignDictionary.Values(loopcnt))
						targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(protocolAssignDictionary.Values(loopcnt))
					Next
					protocolAssignDictionary.Clear()
				Else
					copied_target.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
				End If
				' Enable and the policy list are always left out of this message, whatever the
				' branch above did.
				copied_target.TcpipGeneral.Ipsec.Enable = Nothing
				copied_target.TcpipGeneral.Ipsec.IpsecPolicy = Nothing

				' An Ike1 that is not entered keeps its other fields but loses its algorithm,
				' lifetime, group and mode details.
				If (copied_target.TcpipGeneral.Ipsec.Ike1 IsNot Nothing) AndAlso (Not copied_target.TcpipGeneral.Ipsec.Ike1.IsEntry) Then
					copied_target.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
					copied_target.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
					copied_target.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
					copied_target.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
					copied_target.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing
				End If

				If (copied_target.TcpipGeneral.Ipsec.Ike2 IsNot Nothing) AndAlso (Not copied_target.TcpipGeneral.Ipsec.Ike2.IsEntry) Then
					copied_target.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
					copied_target.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
					copied_target.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
					copied_target.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
				End If
				' Entries are paired by position with targetOld, so targetOld's list needs at
				' least as many entries; if it has fewer, the indexer throws and the outer Catch
				' returns Nothing. Unchanged entries are queued for removal. A changed "Manual"
				' entry loses its negotiated-key fields, and a changed entry with any other
				' KeyExchange value loses IpsecManual.
				For i As Integer = 0 To copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1
					If copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).Equals(targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i)) Then
						ipsecSaDictionary.Add(i, i)
					Else
						If copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchange = "Manual" Then
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchangeAuth = Nothing
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).Esn = Nothing
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).ReplayDetection = Nothing
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).PerfectForwardSecrecy = Nothing
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman1 = Nothing
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman2 = Nothing
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithmInfo = Nothing
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithm = Nothing
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithmInfo = Nothing
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithm = Nothing
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithm = Nothing
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithmInfo = Nothing
						Else
							copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).IpsecManual = Nothing
						End If
					End If
				Next
				' Address and protocol entries are only tested for equality with their old
				' counterparts; their fields are not trimmed.
				For i As Integer = 0 To copied_target.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
					If copied_target.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i).Equals(targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i)) Then
						correspondencePartAddressDictionary.Add(i, i)
					End If
				Next
				For i As Integer = 0 To copied_target.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1
					If copied_target.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i).Equals(targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i)) Then
						protocolAssignDictionary.Add(i, i)
					End If
				Next
				' Unchanged SAs are removed from both lists, but unchanged address and protocol
				' entries are removed from the copy only.
				For loopcnt As Integer = ipsecSaDictionary.Count - 1 To 0 Step -1
					copied_target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ipsecSaDictionary.Values(loopcnt))
					targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ipsecSaDictionary.Values(loopcnt))
				Next
				ipsecSaDictionary.Clear()

				For loopcnt As Integer = correspondencePartAddressDictionary.Count - 1 To 0 Step -1
					copied_target.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(correspondencePartAddressDictionary.Values(loopcnt))
				Next
				correspondencePartAddressDictionary.Clear()

				For loopcnt As Integer = protocolAssignDictionary.Count - 1 To 0 Step -1
					copied_target.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(protocolAssignDictionary.Values(loopcnt))
				Next
				protocolAssignDictionary.Clear()
			End If
			' Only the TcpipGeneral part is serialized; the element names queried below come from
			' this output.
			strXmlOut = CXmlSerializeUtility.GetSerializedXml(copied_target.TcpipGeneral, GetType(DataObjectV613.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
			xmlDoc.LoadXml(strXmlOut)

			'Add Namespace
			nsManager = New XmlNamespaceManager(xmlDoc.NameTable)
			nsManager.AddNamespace("m", MessageNamespace)
			' If any edit in this block throws, strXmlOut keeps its last value, either the full
			' serialized XML or a partly rewritten string, and that value is returned instead of
			' Nothing.
			Try
				' AutoConfig
				nodelists = xmlDoc.SelectNodes("//AutoConfig")
				' Every ArraySize step counts matches across the whole document and inserts the
				' count as the first child of the first match's parent. Two AutoConfig elements
				' give <ArraySize>2</ArraySize> placed before them.
				If nodelists.Count > 0 Then
					refNode = nodelists(0).ParentNode
					insertElement = xmlDoc.CreateElement("ArraySize")
					insertElement.InnerText = nodelists.Count.ToString()
					refNode.InsertBefore(insertElement, refNode.FirstChild)
				End If
				' DnsSearchDomain
				nodelists = xmlDoc.SelectNodes("//DnsSearchDomain")
				If nodelists.Count > 0 Then
					refNode = nodelists(0).ParentNode
					insertElement = xmlDoc.CreateElement("ArraySize")
					insertElement.InnerText = nodelists.Count.ToString()
					refNode.InsertBefore(insertElement, refNode.FirstChild)
				End If
				' IkeInfo
				nodelists = xmlDoc.SelectNodes("//IkeInfo")
				If nodelists.Count > 0 Then
					refNode = nodelists(0).ParentNode
					insertElement = xmlDoc.CreateElement("ArraySize")
					insertElement.InnerText = nodelists.Count.ToString()
					refNode.InsertBefore(insertElement, refNode.FirstChild)
				End If
				' DiffieHellmanInfo
				nodelists = xmlDoc.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
				If nodelists.Count > 0 Then
					refNode = nodelists(0).ParentNode
					insertElement = xmlDoc.CreateElement("ArraySize")
					insertElement.InnerText = nodelists.Count.ToString()
					refNode.InsertBefore(insertElement, refNode.FirstChild)
				End If
				' Ipsec
				Dim IpsecSaNodeMaxSize As Integer = 0
				' IpsecSaInfo
				nodelists = xmlDoc.SelectNodes("//IpsecSaInfo")
				If nodelists.Count > 0 Then
					refNode = nodelists(0).ParentNode
					insertElement = xmlDoc.CreateElement("ArraySize")
					IpsecSaNodeMaxSize = nodelists.Count
					insertElement.InnerText = nodelists.Count.ToString()
					refNode.InsertBefore(insertElement, refNode.FirstChild)
				End If
				' DiffieHellmanInfo
				For i As Integer = 1 To IpsecSaNodeMaxSize
					nodelists = xmlDoc.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", i))
					If nodelists.Count > 0 Then
						refNode = nodelists(0).ParentNode
						insertElement = xmlDoc.CreateElement("ArraySize")
						IpsecSaNodeMaxSize = nodelists.Count
						insertElement.InnerText = nodelists.Count.ToString()
						refNode.InsertBefore(insertElement, refNode.FirstChild)
					End If
				Next
				' PfsInfoList
				nodelists = xmlDoc.SelectNodes("//PfsInfo")
				If nodelists.Count > 0 Then
					refNode = nodelists(0).ParentNode
					insertElement = xmlDoc.CreateElement("ArraySize")
					insertElement.InnerText = nodelists.Count.ToString()
					refNode.InsertBefore(insertElement, refNode.FirstChild)
				End If
				' ProtocolAssignInfoList
				nodelists = xmlDoc.SelectNodes("//ProtocolAssignInfo")
				If nodelists.Count > 0 Then
					refNode = nodelists(0).ParentNode
					insertElement = xmlDoc.CreateElement("ArraySize")
					insertElement.InnerText = nodelists.Count.ToString()
					refNode.InsertBefore(insertElement, refNode.FirstChild)
				End If
				' IpsecPolicyInfo
				nodelists = xmlDoc.SelectNodes("//IpsecPolicyInfo")
				If nodelists.Count > 0 Then
					refNode = nodelists(0).ParentNode
					insertElement = xmlDoc.CreateElement("ArraySize")
					insertElement.InnerText = nodelists.Count.ToString()
					refNode.InsertBefore(insertElement, refNode.FirstChild)
				End If
				' InnerXml drops the TcpipGeneral wrapper and keeps only its children.
				strXmlOut = xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml
				' This is a plain substring replacement, so every opening tag, closing tag or text
				' containing ServerList is changed.
				strXmlOut = strXmlOut.Replace("ServerList", "Server")
				' Wraps everything after the search domain list, up to the end of Dns, in one
				' ServerList whose ArraySize is the number of servers that remain.
				strXmlOut = strXmlOut.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(copied_target.TcpipGeneral.Dns Is Nothing, 0, copied_target.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")
				' The closing tag is added at every </Dns>, while the opening ServerList exists
				' only where </DnsSearchDomainList> appeared, so the two replacements rely on both
				' tags being present together.
				strXmlOut = strXmlOut.Replace("</Dns>", "</ServerList></Dns>")
			Catch e As Exception

			End Try

			Return (strXmlOut)

		Catch ex As Exception
			' Failures in copying, comparing, serializing or loading the XML all end here with
			' Nothing.
			Return (Nothing)

		Finally
			' This only drops local references and does not affect the value already returned.
			nodelists = Nothing
			refNode = Nothing
			xmlDoc = Nothing

		End Try
	End Function

	''' <summary>
	''' Serializes only the IPsec policy list, trimming each policy to the fields that fit its
	''' state.
	''' </summary>
	Public Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting,
														 ByVal MessageNamespace As String,
														 ByVal targetOld As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting) As String
		Dim copied_target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()
		Dim strXmlOut As String
		Try

			' The other sections are cleared so that the serialized TcpipGeneral carries the
			' policy list alone from the IPsec settings.
			copied_target.TcpipGeneral.Ipv6Enable = Nothing
			copied_target.TcpipGeneral.Ipv6Address = Nothing
			copied_target.TcpipGeneral.Dns = Nothing
			copied_target.TcpipGeneral.Address = Nothing
			copied_target.TcpipGeneral.Ipsec.Ike = Nothing
			copied_target.TcpipGeneral.Ipsec.Ike1 = Nothing
			copied_target.TcpipGeneral.Ipsec.Ike2 = Nothing
			copied_target.TcpipGeneral.Ipsec.IpsecSa = Nothing
			copied_target.TcpipGeneral.Ipsec.CorrespondencePartAddress = Nothing
			copied_target.TcpipGeneral.Ipsec.ProtocolAssign = Nothing
			For Each info As DataObjectV613.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo In copied_target.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
				' A policy that is not entered loses its content fields. An entered policy whose
				' Action is not Protect, including a Nothing Action, since "Protect".Equals
				' handles Nothing, loses only IpsecSaNo.
				If Not info.IsEntry Then
					info.Action = Nothing
					info.CorrespondencePartAddressNo = Nothing
					info.Detection = Nothing
					info.IpsecSaNo = Nothing
					info.Name = Nothing
					info.ProtocolAssignNo = Nothing
				ElseIf Not "Protect".Equals(info.Action) Then
					info.IpsecSaNo = Nothing
				End If
			Next

			strXmlOut = CXmlSerializeUtility.GetSerializedXml(copied_target.TcpipGeneral, GetType(DataObjectV613.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
			Dim xmlDoc As New XmlDocument
			Dim nodelists As XmlNodeList
			Dim nsManager As XmlNamespaceManager
			Dim refNode As XmlNode
			Dim insertElement As XmlElement

			strXmlOut = CXmlSerializeUtility.GetSerializedXml(copied_target.TcpipGeneral, GetType(DataObjectV613.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
			xmlDoc.LoadXml(strXmlOut)

			'Add Namespace
			nsManager = New XmlNamespaceManager(xmlDoc.NameTable)
			nsManager.AddNamespace("m", MessageNamespace)
			Try
				' IpsecPolicyInfo
				nodelists = xmlDoc.SelectNodes("//IpsecPolicyInfo")
				' Only when at least one policy exists is the wrapper stripped; otherwise the full
				' serialized XML, including its TcpipGeneral element, is returned.
				If nodelists.Count > 0 Then
					refNode = nodelists(0).ParentNode
					insertElement = xmlDoc.CreateElement("ArraySize")
					insertElement.InnerText = nodelists.Count.ToString()
					refNode.InsertBefore(insertElement, refNode.FirstChild)
					strXmlOut = xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml
				End If
			Catch e As Exception
			End Try


			Return (strXmlOut)

		Catch ex As Exception
			Return (Nothing)

		End Try
	End Function

	''' <summary>
	''' The TcpSocket section is serialized unchanged, with no ArraySize added and no renaming; any
	''' exception gives Nothing.
	''' </summary>
	Public Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting,
												  ByVal MessageNamespace As String) As String
		Try
			Dim strXmlOut As String = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(DataObjectV613.Device.AdminSetting.Network.CTcpSocket), MessageNamespace)
			Return (strXmlOut)
		Catch ex As Exception
			Return (Nothing)
		End Try
	End Function

	''' <summary>
	''' Serializes the web service section and appends a second serialized fragment.
	''' </summary>
	Public Shared Function GetDeviceNetworkSetting_WebService(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting,
												  ByVal MessageNamespace As String) As String
		Dim strXmlOut As String
		Dim nodelists As XmlNodeList
		Dim OneValueSetting As New XmlDocument
		Dim insertElement As XmlElement
		Dim refNode As XmlNode

		Try
			' This sets CN on a copy, not on the caller's target.
			Dim copied_target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()
			copied_target.WebService.WebService.VerificationStrength.CN = Nothing
			strXmlOut = CXmlSerializeUtility.GetSerializedXml(copied_target.WebService, GetType(DataObjectV613.Device.AdminSetting.Network.CWebServiceSetting), MessageNamespace)
			OneValueSetting.LoadXml(strXmlOut)

			' ProxySetting
			nodelists = OneValueSetting.SelectNodes("//ProxySettingList/ProxySetting")
			' ArraySize is added only when at least one ProxySetting exists.
			If nodelists.Count > 0 Then
				refNode = nodelists(0).ParentNode
				insertElement = OneValueSetting.CreateElement("ArraySize")
				insertElement.InnerText = nodelists.Count.ToString()
				refNode.InsertBefore(insertElement, refNode.FirstChild)
			End If
			' A document's InnerXml is its whole markup, so the root element is kept here, unlike
			' the TcpipGeneral methods, which take only the children.
			strXmlOut = OneValueSetting.InnerXml

			' The result is two serialized fragments placed one after the other, with no common
			' root element.
			strXmlOut &= CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV613.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
			Return (strXmlOut)

		Catch ex As Exception
			Return (Nothing)

		End Try
	End Function

	''' <summary>
	''' Serializes the single sign-on section with a count for its security contexts and then
	''' appends a second serialized fragment.
	''' </summary>
	Public Shared Function GetDeviceNetworkSetting_SingleSignOnService(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting,
											ByVal MessageNamespace As String) As String
		Dim strXmlOut As String
		Dim nodelists As XmlNodeList
		Dim OneValueSetting As New XmlDocument
		Dim insertElement As XmlElement
		Dim refNode As XmlNode

		Try
			strXmlOut = CXmlSerializeUtility.GetSerializedXml(target.SingleSignOnService, GetType(DataObjectV613.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)
			OneValueSetting.LoadXml(strXmlOut)

			' SecurityContext
			nodelists = OneValueSetting.SelectNodes("//SecurityContextList/SecurityContext")
			' ArraySize is added only when at least one SecurityContext element exists.
			If nodelists.Count > 0 Then
				refNode = nodelists(0).ParentNode
				insertElement = OneValueSetting.CreateElement("ArraySize")
				insertElement.InnerText = nodelists.Count.ToString()
				refNode.InsertBefore(insertElement, refNode.FirstChild)
			End If

			' The whole document markup, root included, is taken, and the second GetSerializedXml
			' output is concatenated after it.
			strXmlOut = OneValueSetting.InnerXml
			strXmlOut &= CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV613.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)
			Return (strXmlOut)

		Catch ex As Exception
			Return (Nothing)

		End Try
	End Function

	''' <summary>
	''' Returns the inner XML of WindowsNetwork with list counts added and some element names
	''' rewritten; IsPKI selects one extra rename.
	''' </summary>
	Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting,
																	ByVal MessageNamespace As String,
																	ByVal IsPKI As Boolean) As String
		Dim nsManager As XmlNamespaceManager
		Dim nodelists As XmlNodeList
		Dim strXmlOut As String
		Dim xmlDoc As New XmlDocument
		Dim insertElement As XmlElement
		Dim refNode As XmlNode

		Try
			strXmlOut = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(DataObjectV613.Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)
			xmlDoc.LoadXml(strXmlOut)
			nsManager = New XmlNamespaceManager(xmlDoc.NameTable)
			nsManager.AddNamespace("m", MessageNamespace)

			Try
				' SmbPrinter
				nodelists = xmlDoc.SelectNodes("//SmbPrinter")
				If nodelists.Count > 0 Then
					refNode = nodelists(0).ParentNode
					insertElement = xmlDoc.CreateElement("ArraySize")
					insertElement.InnerText = nodelists.Count.ToString()
					refNode.InsertBefore(insertElement, refNode.FirstChild)
				End If

				' Server
				nodelists = xmlDoc.SelectNodes("//Server")
				If nodelists.Count > 0 Then
					refNode = nodelists(0).ParentNode
					insertElement = xmlDoc.CreateElement("ArraySize")
					insertElement.InnerText = nodelists.Count.ToString()
					refNode.InsertBefore(insertElement, refNode.FirstChild)
				End If

				strXmlOut = xmlDoc.SelectSingleNode("//WindowsNetwork").InnerXml
				' The replacements are plain substring edits applied in order, so both opening and
				' closing tags change. With IsPKI True, <NtlmSetting> becomes <SmbSetting>; with
				' IsPKI False it is left as it is.
				strXmlOut = strXmlOut.Replace("WinsServerList", "ServerList")
				strXmlOut = strXmlOut.Replace("SmbServerSetting", "ServerSetting")
				If IsPKI = True Then
					strXmlOut = strXmlOut.Replace("NtlmSetting", "SmbSetting")
				End If
			Catch e As Exception

			End Try
			' As in the TcpipGeneral method, a failure inside the inner Try returns the last value
			' of strXmlOut rather than Nothing.
			Return (strXmlOut)

		Catch ex As Exception
			Return (Nothing)

		Finally
			nodelists = Nothing
			refNode = Nothing
			xmlDoc = Nothing

		End Try
	End Function

#End Region

#End Region

#End Region

End Class
End Namespace
