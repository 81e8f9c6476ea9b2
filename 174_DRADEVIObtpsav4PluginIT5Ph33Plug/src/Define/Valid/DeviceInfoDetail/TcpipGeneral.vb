' Validates the TCP/IP general settings of a device configuration (IPv4 address, DNS, IPsec and
' IPv6 address) against a definition object, and reports a Boolean result built from the error
' state inherited from CommonCheck. Most field checks call chkDefineItem with the matching
' definition entry. On failure they pass setErrorItem the enum member that names the field, and
' list elements first store their position in ErrorArrayPoint. The Valids overloads that clear
' ErrorLists start a fresh pass. The per-SA overload and IPSeceEnableValids add to whatever the
' list already holds, which is how the main overload counts SA errors in its own result. DNS
' server and PFS peer addresses also pass through chkIPFormat, which accepts an empty value, a
' dotted IPv4 address, or an IPv6 address whose "::" it expands to eight four-digit groups. Manual
' IPsec keys are length-checked against the size the chosen algorithm implies.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant.Fixed

Namespace Define.Valid.DeviceInfoDetail

    ''' <summary>
    ''' Every method here is Shared and reaches ErrorLists, ErrorStatus, ErrorArrayPoint and the
    ''' other error members without an instance, so those inherited members are Shared as well:
    ''' results of one pass stay visible to the caller until a later call clears or overwrites them.
    ''' </summary>
    Public Class TcpipGeneral
        Inherits CommonCheck

        ''' <summary>
        ''' Used two ways: prefixed to a short group before keeping its last four characters, and
        ''' appended as a whole group for each group that "::" stands for.
        ''' </summary>
        Const FORMAT_STRING As String = "0000"
        ''' <summary>
        ''' The IPv6 zero-run shorthand; chkIPFormat accepts at most one occurrence in an address.
        ''' </summary>
        Const IPV6_OMIT_STRING As String = "::"
        Const SPLIT_STRING As String = ":"
        ''' <summary>
        ''' Marker substituted for "::" so an address splits into the parts before and after the
        ''' omitted run; chkIPFormat rejects input already holding a hyphen, so the marker cannot
        ''' clash with real text. The host name cleanup also treats it as a standalone token to
        ''' drop.
        ''' </summary>
        Const REPLACE_STRING As String = "-"
        ''' <summary>
        ''' Hex digits per IPv6 group; ELEMENT_LENGTH * 2 also gives the eight groups of a full
        ''' address.
        ''' </summary>
        Const ELEMENT_LENGTH As Integer = 4
        Const MINUS_NUM As Integer = 4

        ''' <summary>
        ''' Main pass over a whole CTcpipGeneral: enable flags, Address, Dns and Ipsec sections in
        ''' that order, then True only if ErrorLists is empty, a count that includes errors added by
        ''' the nested per-SA calls.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CTcpipGeneral, _
                        ByVal objDefObject As CTcpipGeneral) As Boolean

            ' Clearing first limits the result to this call and the nested SA checks it triggers;
            ' later Valids overloads that also clear will wipe these errors.
            ErrorLists.Clear()

            Dim i, j, k As Integer
            Dim strs() As String
            Dim nCount As Integer

            With objCheckObject

                ' Each field is checked independently and the method never stops early, so one
                ' call can record many failing fields.
                If chkDefineItem(.Enable, objDefObject.Enable) = False Then
                    setErrorItem(TCPIP_GENERAL.Enable)
                End If

                If chkDefineItem(.Ipv6Enable, objDefObject.Ipv6Enable) = False Then
                    setErrorItem(TCPIP_GENERAL.Ipv6Enable)
                End If

                '  --- Address ---
                With .Address
                    If chkDefineItem(.IpDefinitionMethod, objDefObject.Address.IpDefinitionMethod) = False Then
                        setErrorItem(TCPIP_GENERAL.Address_IpDefinitionMethod)
                    End If

                    ' A missing list is measured as "0" (text, like the count below), so the
                    ' ArraySize rule still applies: a definition demanding a nonzero size fails
                    ' for Nothing.
                    If .AutoConfigList Is Nothing Then
                        If chkDefineItem("0", objDefObject.Address.AutoConfigList.ArraySize) = False Then
                            setErrorItem(TCPIP_GENERAL.Address_AutoConfigList_ArraySize)
                        End If
                    Else
                        nCount = .AutoConfigList.Count
                        ' Elements are checked only when the count passes; a size mismatch records
                        ' just the ArraySize item and skips every element.
                        If chkDefineItem(nCount.ToString(), objDefObject.Address.AutoConfigList.ArraySize) = False Then
                            setErrorItem(TCPIP_GENERAL.Address_AutoConfigList_ArraySize)
                        Else

                            For i = 0 To .AutoConfigList.Count - 1

                                With .AutoConfigList.Item(i)

                                    If chkDefineItem(.Index, objDefObject.Address.AutoConfigList.AutoConfig.Index) = False Then
                                        ' The loop index is stored before recording so the error
                                        ' can point at element i; top-level checks never reset
                                        ' ErrorArrayPoint, so it keeps the last list index
                                        ' written.
                                        ErrorArrayPoint = i
                                        setErrorItem(TCPIP_GENERAL.Address_AutoConfigList_AutoConfig_Index)
                                    End If

                                    If chkDefineItem(.Enable, objDefObject.Address.AutoConfigList.AutoConfig.Enable) = False Then
                                        ErrorArrayPoint = i
                                        setErrorItem(TCPIP_GENERAL.Address_AutoConfigList_AutoConfig_Enable)
                                    End If
                                End With
                            Next
                        End If
                    End If

                    If chkDefineItem(.IpAddress, objDefObject.Address.IpAddress) = False Then
                        setErrorItem(TCPIP_GENERAL.Address_IpAddress)
                    End If

                    If chkDefineItem(.Subnetmask, objDefObject.Address.Subnetmask) = False Then
                        setErrorItem(TCPIP_GENERAL.Address_Subnetmask)
                    End If

                    If chkDefineItem(.Gateway, objDefObject.Address.Gateway) = False Then
                        setErrorItem(TCPIP_GENERAL.Address_Gateway)
                    End If

                End With

                '  --- Dns ---
                With .Dns
                    If chkDefineItem(.HostName, objDefObject.Dns.HostName) = False Then
                        Dim i_ As Integer
                        Dim strTemp As String

                        ' Only a format-pattern failure has its ErrorFormatPatternValue reworked,
                        ' read right after the failing chkDefineItem; other kinds of failure are
                        ' recorded unchanged.
                        If (ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern) Then
                            If ErrorFormatPatternValue.Contains(REPLACE_STRING) OrElse ErrorFormatPatternValue.Contains("_") Then
                                ' The text is split on spaces and rebuilt without standalone "-"
                                ' or "_" tokens, joined by single spaces; for example "a - b _ c"
                                ' becomes "a b c".
                                strs = ErrorFormatPatternValue.Split(" ")
                                strTemp = String.Empty
                                If strs.Length > 1 Then
                                    For i_ = 0 To strs.Length - 1 Step 1
                                        ' The first kept token starts strTemp and later ones are
                                        ' appended after a space, so the result never begins with
                                        ' a space; if every token is "-" or "_" it ends up empty.
                                        If strs(i_).Equals(REPLACE_STRING) = False AndAlso strs(i_).Equals("_") = False AndAlso (strTemp.Equals(String.Empty) = False) Then
                                            strTemp = strTemp + " " + strs(i_)
                                        ElseIf strs(i_).Equals(REPLACE_STRING) = False AndAlso strs(i_).Equals("_") = False AndAlso strTemp.Equals(String.Empty) Then
                                            strTemp = strs(i_)
                                        End If
                                    Next
                                    ErrorFormatPatternValue = strTemp
                                Else
                                    ' With a single token there is nothing to strip; instead, a
                                    ' host name that itself begins or ends with a hyphen or
                                    ' underscore clears the pattern text.
                                    If .HostName.StartsWith("-") OrElse .HostName.StartsWith("_") OrElse .HostName.EndsWith("-") OrElse .HostName.EndsWith("_") Then
                                        ErrorFormatPatternValue = String.Empty
                                    End If
                                End If
                            End If
                        End If

                        ' Runs for every HostName failure whatever its status, after any
                        ' adjustment above.
                        setErrorItem(TCPIP_GENERAL.Dns_HostName)

                    End If

                    If chkDefineItem(.DomainName, objDefObject.Dns.DomainName) = False Then
                        setErrorItem(TCPIP_GENERAL.Dns_DomainName)
                    End If

                    If chkDefineItem(.DnsDomainAutoObtain, objDefObject.Dns.DnsDomainAutoObtain) = False Then
                        setErrorItem(TCPIP_GENERAL.Dns_DnsDomainAutoObtain)
                    End If

                    If chkDefineItem(.DnsServerAutoObtain, objDefObject.Dns.DnsServerAutoObtain) = False Then
                        setErrorItem(TCPIP_GENERAL.Dns_DnsServerAutoObtain)
                    End If

                    If chkDefineItem(.DynamicDnsSetting, objDefObject.Dns.DynamicDnsSetting) = False Then
                        setErrorItem(TCPIP_GENERAL.Dns_DynamicDnsSetting)
                    End If

                    ' Same size-then-elements rule as the AutoConfigList: Nothing counts as "0",
                    ' and a size mismatch skips the element checks.
                    If .DnsSearchDomainList Is Nothing Then
                        If chkDefineItem("0", objDefObject.Dns.DnsSearchDomainList.ArraySize) = False Then
                            setErrorItem(TCPIP_GENERAL.Dns_DnsSearchDomainList_ArraySize)
                        End If
                    Else
                        nCount = .DnsSearchDomainList.Count
                        If chkDefineItem(nCount.ToString(), objDefObject.Dns.DnsSearchDomainList.ArraySize) = False Then
                            setErrorItem(TCPIP_GENERAL.Dns_DnsSearchDomainList_ArraySize)
                        Else

                            For j = 0 To .DnsSearchDomainList.Count - 1

                                With .DnsSearchDomainList.Item(j)

                                    If chkDefineItem(.DomainName, objDefObject.Dns.DnsSearchDomainList.DnsSearchDomain.DomainName) = False Then
                                        ErrorArrayPoint = j
                                        setErrorItem(TCPIP_GENERAL.Dns_DnsSearchDomainList_DnsSearchDomain_DomainName)
                                    End If

                                End With
                            Next
                        End If
                    End If

                    ' The data object calls this list DNSServerList while its definition entry is
                    ' Dns.ServerList; the size rule is the same as for the other lists.
                    If .DNSServerList Is Nothing Then
                        If chkDefineItem("0", objDefObject.Dns.ServerList.ArraySize) = False Then
                            setErrorItem(TCPIP_GENERAL.Dns_ServerList_ArraySize)
                        End If
                    Else
                        nCount = .DNSServerList.Count
                        If chkDefineItem(nCount.ToString(), objDefObject.Dns.ServerList.ArraySize) = False Then
                            setErrorItem(TCPIP_GENERAL.Dns_ServerList_ArraySize)
                        Else

                            For k = 0 To .DNSServerList.Count - 1

                                With .DNSServerList.Item(k)

                                    ' Entries with an empty or Nothing Index are skipped entirely,
                                    ' so none of their fields are checked or reported.
                                    If String.IsNullOrEmpty(.Index) Then
                                        Continue For
                                    End If

                                    If chkDefineItem(.Priority, objDefObject.Dns.ServerList.Server.Priority) = False Then
                                        ErrorArrayPoint = k
                                        setErrorItem(TCPIP_GENERAL.Dns_ServerList_Server_Priority)
                                    End If

                                    ' The address gets up to three checks: the definition rule,
                                    ' then the IP format only if that rule passed, then the
                                    ' character pattern below.
                                    If chkDefineItem(.IpAddress, objDefObject.Dns.ServerList.Server.IpAddress) = False Then
                                        ErrorArrayPoint = k
                                        setErrorItem(TCPIP_GENERAL.Dns_ServerList_Server_IpAddress)
                                    Else
                                        ' A format failure forces ErrorStatus to FormatPattern
                                        ' before recording the same field that the definition
                                        ' failure uses.
                                        If chkIPFormat(.IpAddress) = False Then
                                            'Patch003
                                            ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                                            'End Patch003
                                            ErrorArrayPoint = k
                                            setErrorItem(TCPIP_GENERAL.Dns_ServerList_Server_IpAddress)
                                        End If
                                    End If


                                    If chkPattern(.IpAddress, "[0-9.:a-zA-Z]+[0-9.:a-zA-Z]*") = False Then
                                        ErrorArrayPoint = k
                                        'Patch003
                                        ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                                        'End Patch003
                                        setErrorItem(TCPIP_GENERAL.Dns_ServerList_Server_IpAddress)
                                    End If

                                End With
                            Next
                        End If
                    End If

                End With

                '  --- Ipsec ---
                With .Ipsec

                    ' Only the EffectiveTime of Ike1 and Ike2 is checked in this pass.
                    If chkDefineItem(.Ike1.EffectiveTime, objDefObject.Ipsec.Ike1.EffectiveTime) = False Then
                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_Ike1_EffectiveTime)
                    End If

                    If chkDefineItem(.Ike2.EffectiveTime, objDefObject.Ipsec.Ike2.EffectiveTime) = False Then
                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_Ike2_EffectiveTime)
                    End If

                    ' Each SA goes through the per-SA overload, which does not clear ErrorLists;
                    ' its return value is ignored because its errors land in the same list and are
                    ' counted by the final test.
                    For Each objIpsecSaInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecSaInfo In .IpsecSa.IpsecSaInfoList
                        Valids(objIpsecSaInfo, objDefObject)
                    Next

                    For Each objPdfInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CPfsInfo In .CorrespondencePartAddress.PfsInfoList
                        ' Only entries marked IsEntry are checked; the protocol and policy loops
                        ' below follow the same rule, so unused slots never produce errors.
                        If objPdfInfo.IsEntry Then
                            If chkDefineItem(objPdfInfo.Name, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.Name) = False Then
                                setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_PfsInfo_Name)
                            End If

                            If chkDefineItem(objPdfInfo.IpAddress, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.IpAddress) = False Then
                                setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_PfsInfo_IpAddress)
                            End If

                            If chkDefineItem(objPdfInfo.IpAddressRange, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.IpAddressRange) = False Then
                                setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_PfsInfo_IpAddressRange)
                            End If

                            If chkDefineItem(objPdfInfo.KeyId, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.KeyId) = False Then
                                setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_PfsInfo_KeyId)
                            End If

                            If chkDefineItem(objPdfInfo.PreSharedKey, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.PreSharedKey) = False Then
                                setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_PfsInfo_PreSharedKey)
                            End If

                        End If
                    Next

                    For Each objProtocolAssignInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CProtocolAssignInfo In .ProtocolAssign.ProtocolAssignList
                        If objProtocolAssignInfo.IsEntry Then
                            If chkDefineItem(objProtocolAssignInfo.Name, objDefObject.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.Name) = False Then
                                setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_ProtocolAssignInfo_Name)
                            End If
                            ' Ports are checked only when the protocol is exactly "Tcp" or "Udp"
                            ' (case-sensitive Equals); any other protocol skips every port field.
                            If objProtocolAssignInfo.ProtocolDiscrimination.Equals("Tcp") = True OrElse objProtocolAssignInfo.ProtocolDiscrimination.Equals("Udp") = True Then
                                'Scr Port No check
                                If chkDefineItem(objProtocolAssignInfo.SrcPortFrom, objDefObject.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.SrcPortFrom) = False Then
                                    setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_ProtocolAssignInfo_SrcPortFrom)
                                End If
                                'Dst Port No check
                                If chkDefineItem(objProtocolAssignInfo.DstPortFrom, objDefObject.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.DstPortFrom) = False Then
                                    setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_ProtocolAssignInfo_DstPortFrom)
                                End If
                                ' End ports are checked only when PortAssign is "Range"; otherwise
                                ' only the From ports are checked.
                                If objProtocolAssignInfo.PortAssign.Equals("Range") = True Then
                                    'To Scr Port No check
                                    If chkDefineItem(objProtocolAssignInfo.SrcPortTo, objDefObject.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.SrcPortTo) = False Then
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_ProtocolAssignInfo_SrcPortTo)
                                    End If
                                    'To Dst Port No check
                                    If chkDefineItem(objProtocolAssignInfo.DstPortTo, objDefObject.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.DstPortTo) = False Then
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_ProtocolAssignInfo_DstPortTo)
                                    End If
                                End If
                            End If
                        End If
                    Next

                    For Each objIpsecPolicyInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo In .IpsecPolicy.IpsecPolicyList
                        If objIpsecPolicyInfo.IsEntry Then
                            If chkDefineItem(objIpsecPolicyInfo.Name, objDefObject.Ipsec.IpsecPolicy.IpsecPolicyList.IpsecPolicyInfo.Name) = False Then
                                setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_IpsecPolicy_Name)
                            End If
                        End If
                    Next

                End With

            End With

            ' The single exit test, covering errors from all sections and from the nested SA
            ' calls.
            If ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Fails when IPsec is enabled but no policy is marked as an entry: IsEnable True with an
        ''' empty list, or with every policy's IsEntry False, records TcpipIpsec_Enable and returns
        ''' False. IsEnable False always returns True. ErrorLists is not cleared, so this error adds
        ''' to any earlier ones.
        ''' </summary>
        Public Shared Function IPSeceEnableValids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsec) As Boolean

            Dim bIsPolicy As Boolean

            With objCheckObject

                ' The whole list is scanned; bIsPolicy starts False, turns True on the first entry
                ' and never goes back.
                For Each objPolicyInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo In .IpsecPolicy.IpsecPolicyList
                    If objPolicyInfo.IsEntry = True Then
                        bIsPolicy = True
                    End If
                Next

                If bIsPolicy = False And .IsEnable = True Then
                    setErrorItemIpSeceEnable(TCPIP_GENERAL_IPSEC.TcpipIpsec_Enable)
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' IPv6 address pass: clears ErrorLists, checks the five address fields against Ipv6Address
        ''' in the definition, and returns True only if none failed.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIpv6Address, _
                        ByVal objDefObject As CTcpipGeneral) As Boolean
            ErrorLists.Clear()

            With objCheckObject
                If chkDefineItem(.AutoInfo, objDefObject.Ipv6Address.AutoInfo) = False Then
                    setErrorItem(TCPIP_GENERAL_IPV6.TcpipIpv6Address_Auto)
                End If

                If chkDefineItem(.GlobalAddress, objDefObject.Ipv6Address.GlobalAddress) = False Then
                    setErrorItem(TCPIP_GENERAL_IPV6.TcpipIpv6Address_GlobalAddress)
                End If

                If chkDefineItem(.PrefixLength, objDefObject.Ipv6Address.PrefixLength) = False Then
                    setErrorItem(TCPIP_GENERAL_IPV6.TcpipIpv6Address_PrefixLength)
                End If

                If chkDefineItem(.LinkLocalAddress, objDefObject.Ipv6Address.LinkLocalAddress) = False Then
                    setErrorItem(TCPIP_GENERAL_IPV6.TcpipIpv6Address_LinkLocalAddress)
                End If

                If chkDefineItem(.GatewayAddress, objDefObject.Ipv6Address.GatewayAddress) = False Then
                    setErrorItem(TCPIP_GENERAL_IPV6.TcpipIpv6Address_GatewayAddress)
                End If
            End With

            If ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' IPsec pass on its own: clears ErrorLists, checks Enable, then the SA and PFS lists by
        ''' size and per element. Unlike the main overload, it checks every element whether or not
        ''' it is an entry, and it does not call the per-SA overload.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsec, _
                        ByVal objDefObject As CTcpipGeneral) As Boolean

            ErrorLists.Clear()

            Dim j, k As Integer

            With objCheckObject

                If chkDefineItem(.Enable, objDefObject.Ipsec.Enable) = False Then
                    setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_Enable)
                End If

                '  --- Ike ---
                With .Ike
                End With

                '  --- IpsecSa ---
                With .IpsecSa
                    ' Same rule as the other lists: Nothing is measured as "0", and element checks
                    ' run only when the size passes.
                    If .IpsecSaInfoList Is Nothing Then
                        If chkDefineItem("0", objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.ArraySize) = False Then
                            setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_IpsecSa_IpsecSaInfoList_ArraySize)
                        End If
                    Else
                        Dim nCount As Integer = .IpsecSaInfoList.Count
                        If chkDefineItem(nCount.ToString(), objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.ArraySize) = False Then
                            setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_IpsecSa_IpsecSaInfoList_ArraySize)
                        Else
                            ' The element index goes into ErrorArrayPoint before each SA field
                            ' error, so the caller can tell which SA failed.
                            For j = 0 To .IpsecSaInfoList.Count - 1
                                '           --- IpsecSaInfoList --
                                With .IpsecSaInfoList.Item(j)
                                    If chkDefineItem(.Index, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.Index) = False Then
                                        ErrorArrayPoint = j
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_Index)
                                    End If
                                    If chkDefineItem(.Entry, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.Entry) = False Then
                                        ErrorArrayPoint = j
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_Entry)
                                    End If
                                    If chkDefineItem(.SecurityProtocol, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.SecurityProtocol) = False Then
                                        ErrorArrayPoint = j
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_SecurityProtocol)
                                    End If
                                    If chkDefineItem(.EspEncryptionAlgorithm, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.EspEncryptionAlgorithm) = False Then
                                        ErrorArrayPoint = j
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_EspEncryptionAlgorithm)
                                    End If
                                    If chkDefineItem(.EspAuthAlgorithm, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.EspAuthAlgorithm) = False Then
                                        ErrorArrayPoint = j
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_EspAuthAlgorithm)
                                    End If
                                    If chkDefineItem(.AhAuthAlgorithm, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.AhAuthAlgorithm) = False Then
                                        ErrorArrayPoint = j
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_IpsecSa_IpsecSaInfoList_IpsecSaInfo_AhAuthAlgorithm)
                                    End If

                                End With
                            Next
                        End If
                    End If
                End With

                '  --- CorrespondencePartAddress ---

                With .CorrespondencePartAddress
                    ' The PFS list follows the same size-then-elements rule as the SA list above.
                    If .PfsInfoList Is Nothing Then
                        If chkDefineItem("0", objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.ArraySize) = False Then
                            setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_ArraySize)
                        End If
                    Else
                        Dim nCount As Integer = .PfsInfoList.Count
                        If chkDefineItem(nCount.ToString(), objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.ArraySize) = False Then
                            setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_ArraySize)
                        Else
                            ' Every element is checked here, including those not marked as
                            ' entries.
                            For k = 0 To .PfsInfoList.Count - 1
                                With .PfsInfoList.Item(k)
                                    If chkDefineItem(.Entry, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.Entry) = False Then
                                        ErrorArrayPoint = k
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_Entry)
                                    End If

                                    If chkDefineItem(.PerfectForwardSecrecy, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.PerfectForwardSecrecy) = False Then
                                        ErrorArrayPoint = k
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_PerfectForwardSecrecy)
                                    End If

                                    If chkDefineItem(.Address, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.Address) = False Then
                                        ErrorArrayPoint = k
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_Address)
                                    End If

                                    If chkDefineItem(.PreSharedKey, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.PreSharedKey) = False Then
                                        ErrorArrayPoint = k
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_PreSharedKey)
                                    End If

                                    If chkDefineItem(.CapsuleMode, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.CapsuleMode) = False Then
                                        ErrorArrayPoint = k
                                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_CapsuleMode)
                                    End If
                                End With
                            Next
                        End If
                    End If
                End With

            End With

            If ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Returns True for any input without checking a field.
        ''' </summary>
        Public Shared Function Valid(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIkeInfo, _
                        ByVal objDefObject As CTcpipGeneral) As Boolean
            Return True

        End Function

        ''' <summary>
        ''' Per-SA check, used by the main overload. A non-entry SA is skipped entirely. ErrorLists
        ''' is not cleared, so the result is False whenever errors were already recorded: called
        ''' after an Address failure, it returns False even for a valid SA.
        ''' </summary>
        Public Shared Function Valids(ByVal objIpsecSaInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecSaInfo, _
                        ByVal objDefObject As CTcpipGeneral) As Boolean

            ' Filled ByRef by each key-length check with the expected length, so the length error
            ' can report it; reused for all four keys.
            Dim nlen As Integer

            If objIpsecSaInfo.IsEntry Then

                With objIpsecSaInfo
                    If chkDefineItem(.Name, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.Name) = False Then
                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_Name)
                    End If

                    If chkDefineItem(.ScrapTime, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.ScrapTime) = False Then
                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_ScrapTime)
                    End If

                    If chkDefineItem(.IpsecManual.SaManualRcvSaIndex, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.IpsecManual.SaManualRcvSaIndex) = False Then
                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_SaManualRcvSaIndex)
                    End If

                    If chkDefineItem(.IpsecManual.SaManualSendSaIndex, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.IpsecManual.SaManualSendSaIndex) = False Then
                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_SaManualSendSaIndex)
                    End If

                    If chkDefineItem(.IpsecManual.ManualRcvEncKey, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.IpsecManual.ManualRcvEncKey) = False Then
                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_ManualRcvEncKey)
                    End If
                    ' Length applies only when KeyExchange is exactly "Manual"; Equals is called
                    ' on the literal, so a Nothing KeyExchange gives False rather than an
                    ' exception. This follows the definition check, so one key can add two errors.
                    ' Example: Des_Cbc expects 8, so a 7-character key records the error with nlen
                    ' 8 and the SA's Index.
                    If "Manual".Equals(.KeyExchange) AndAlso chkIpsecManualEnctyptionKey(.IpsecManual.EncryptionAlgorithmInfo, .IpsecManual.ManualRcvEncKey, nlen) = False Then
                        setErrorItemKeyLength(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_ManualRcvEncKey, nlen, .Index)
                    End If

                    If chkDefineItem(.IpsecManual.ManualSendEncKey, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.IpsecManual.ManualSendEncKey) = False Then
                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_ManualSendEncKey)
                    End If
                    If "Manual".Equals(.KeyExchange) AndAlso chkIpsecManualEnctyptionKey(.IpsecManual.EncryptionAlgorithmInfo, .IpsecManual.ManualSendEncKey, nlen) = False Then
                        setErrorItemKeyLength(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_ManualSendEncKey, nlen, .Index)
                    End If

                    If chkDefineItem(.IpsecManual.ManualRcvAuthKey, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.IpsecManual.ManualRcvAuthKey) = False Then
                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_ManualRcvAuthKey)
                    End If
                    ' Both authentication keys are sized from AhAuthAlgorithmInfo, not from the
                    ' ESP settings.
                    If "Manual".Equals(.KeyExchange) AndAlso chkIpsecManualAuthKey(.IpsecManual.AhAuthAlgorithmInfo, .IpsecManual.ManualRcvAuthKey, nlen) = False Then
                        setErrorItemKeyLength(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_ManualRcvAuthKey, nlen, .Index)
                    End If

                    If chkDefineItem(.IpsecManual.ManualSendAuthKey, objDefObject.Ipsec.IpsecSa.IpsecSaInfoList.IpsecSaInfo.IpsecManual.ManualSendAuthKey) = False Then
                        setErrorItem(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_ManualSendAuthKey)
                    End If
                    If "Manual".Equals(.KeyExchange) AndAlso chkIpsecManualAuthKey(.IpsecManual.AhAuthAlgorithmInfo, .IpsecManual.ManualSendAuthKey, nlen) = False Then
                        setErrorItemKeyLength(TCPIP_GENERAL_IPSEC.TcpipIpsec_Sa_ManualSendAuthKey, nlen, .Index)
                    End If

                End With

            End If

            If ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Single PFS entry check that stops at the first failing field. It stores that field's
        ''' enum member in ErrorItem_TCPIP_GENERAL_IPSEC instead of adding to ErrorLists, then
        ''' returns False. Order: Entry, PerfectForwardSecrecy, Address, PreSharedKey, CapsuleMode.
        ''' </summary>
        Public Shared Function Valid(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CPfsInfo, _
                        ByVal objDefObject As CTcpipGeneral) As Boolean

            With objCheckObject
                If chkDefineItem(.Entry, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.Entry) = False Then
                    ErrorItem_TCPIP_GENERAL_IPSEC = TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_Entry
                    Return False
                End If
                If chkDefineItem(.PerfectForwardSecrecy, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.PerfectForwardSecrecy) = False Then
                    ErrorItem_TCPIP_GENERAL_IPSEC = TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_PerfectForwardSecrecy
                    Return False
                End If

                If chkDefineItem(.Address, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.Address) = False Then
                    ErrorItem_TCPIP_GENERAL_IPSEC = TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_Address
                    Return False
                Else
                    ' The address format is checked only after its definition rule passes; a
                    ' failure sets FormatPattern, as in the DNS server check.
                    If chkIPFormat(.Address) = False Then
                        'Patch003
                        ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                        'End Patch003
                        ErrorItem_TCPIP_GENERAL_IPSEC = TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_Address
                        Return False
                    End If
                End If

                If chkDefineItem(.PreSharedKey, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.PreSharedKey) = False Then
                    ErrorItem_TCPIP_GENERAL_IPSEC = TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_PreSharedKey
                    Return False
                End If

                If chkDefineItem(.CapsuleMode, objDefObject.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.CapsuleMode) = False Then
                    ErrorItem_TCPIP_GENERAL_IPSEC = TCPIP_GENERAL_IPSEC.TcpipIpsec_CorrespondencePartAddress_PfsInfoList_PfsInfo_CapsuleMode
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' Accepts an empty string, a dotted IPv4 address or an IPv6 address, and rejects a single
        ''' character. Every IPv6 rejection throws and the Catch turns it into False, as does any
        ''' other exception, such as a Nothing input failing on Length.
        ''' </summary>
        Private Shared Function chkIPFormat(ByVal strIpadress As String) As Boolean

            ' Now check the IP address is in the correct format
            chkIPFormat = True

            Try
                ' An empty value counts as valid, so blank optional addresses pass here and are
                ' left to the other checks.
                If strIpadress.Length < 1 Then
                    chkIPFormat = True
                    Exit Function
                ElseIf strIpadress.Length = 1 Then
                    chkIPFormat = False
                    Exit Function
                End If

                ' IPv4 is tried first; anything else falls through to the IPv6 rules.
                If checkIPv4(strIpadress) = True Then
                    chkIPFormat = True
                    Exit Function
                End If

                ' A hyphen would be mistaken for the "::" marker below, so any input containing
                ' one is rejected.
                If strIpadress.IndexOf(REPLACE_STRING) > -1 Then
                    Throw New Exception("Is NOT IPv6 Address!!!")
                End If

                ' Replacing ":::" with the marker exposes runs of three or more colons: "1:::2"
                ' becomes "1-2", and a hyphen past the first character rejects it.
                Dim strCheck As String = strIpadress.Replace(IPV6_OMIT_STRING & ":", REPLACE_STRING)
                If strCheck.IndexOf(REPLACE_STRING) > 0 Then
                    Throw New Exception("Is NOT IPv6 Address!!!")
                End If
                ' The one allowed "::" becomes the marker. Two of them produce three parts and are
                ' rejected below. The next step rejects a leading or trailing single colon.
                strIpadress = strIpadress.Replace(IPV6_OMIT_STRING, REPLACE_STRING)

                'Check ":" Locate
                If strIpadress.Substring(0, 1) = SPLIT_STRING OrElse strIpadress.Substring(strIpadress.Length - 1, 1) = SPLIT_STRING Then
                    'Starting character or last character is ":"
                    Throw New Exception("Is NOT IPv6 Address!!!")
                End If

                ' One part means no omitted run; two parts mean exactly one "::" with the groups
                ' before and after it.
                Dim strElements() As String = strIpadress.Split(REPLACE_STRING)
                Dim nElementCount As Integer = strElements.Length
                Dim i As Integer
                Dim strAllIpv6 As String = ""
                If nElementCount = 1 Then
                    Dim strTempIpv6 As String = ""
                    ' Without "::" exactly eight non-empty groups are needed; "1:2:3:4:5:6:7:8"
                    ' becomes "0001:0002:0003:0004:0005:0006:0007:0008".
                    i = SetNotOmittingIpV6AddressEx(strIpadress, strTempIpv6)
                    If i <> 8 Then
                        'Is NOT IPv6 format
                        Throw New Exception("Is NOT IPv6 Address!!!")
                    End If
                    strAllIpv6 = strTempIpv6
                ElseIf nElementCount = 2 Then

                    Dim strFirsts As String = ""
                    Dim strSeconds As String = ""
                    Dim nFirstElement As Integer = SetNotOmittingIpV6AddressEx(strElements(0), strFirsts)
                    Dim nSecondElement As Integer = SetNotOmittingIpV6AddressEx(strElements(1), strSeconds)
                    ' The number of groups "::" stands for is eight minus the groups on both
                    ' sides, and it must be at least one. For "fe80::1": 8 - (1 + 1) = 6 zero
                    ' groups, giving "fe80:0000:0000:0000:0000:0000:0000:0001". "1:2:3:4::5:6:7:8"
                    ' leaves 0 and is rejected.
                    Dim nOmitElementCount As Integer = ELEMENT_LENGTH * 2 - (nFirstElement + nSecondElement)
                    If nOmitElementCount < 1 Then
                        'Is NOT IPv6 format
                        Throw New Exception("Is NOT IPv6 Address!!!")

                    End If
                    ' strFirsts is empty when the address starts with "::", so the first filler
                    ' group is written without a leading colon.
                    strAllIpv6 = strFirsts
                    For nCode As Integer = 0 To nOmitElementCount - 1
                        If strAllIpv6 <> "" Then
                            strAllIpv6 = strAllIpv6 & SPLIT_STRING & FORMAT_STRING
                        Else
                            strAllIpv6 = FORMAT_STRING
                        End If
                    Next
                    ' A trailing "::" leaves strSeconds empty, so nothing follows the filler
                    ' groups.
                    If strSeconds <> "" Then
                        strAllIpv6 = strAllIpv6 & SPLIT_STRING & strSeconds
                    End If

                Else
                    'Is NOT IPv6 format
                    Throw New Exception("Is NOT IPv6 Address!!!")
                End If
                ' The expanded text must be exactly eight colon-separated groups of four hex
                ' digits; this catches non-hex characters and groups longer than four.
                If checkIpv6AddressElemnts(strAllIpv6) = True Then
                    chkIPFormat = True
                Else
                    'Is NOT IPv6 format
                    Throw New Exception("Is NOT IPv6 Address!!!")
                End If

            Catch ex As Exception
                chkIPFormat = False
            End Try
        End Function
        ''' <summary>
        ''' Matches only the fully expanded form; an exception from the regex is rethrown as a plain
        ''' exception, which chkIPFormat's Catch turns into False.
        ''' </summary>
        Private Shared Function checkIpv6AddressElemnts(ByVal strIpAdress As String) As Boolean
            checkIpv6AddressElemnts = True
            Try
                If System.Text.RegularExpressions.Regex.IsMatch(strIpAdress, "^[A-Fa-f0-9]{4}\:[A-Fa-f0-9]{4}\:[A-Fa-f0-9]{4}\:[A-Fa-f0-9]{4}\:[A-Fa-f0-9]{4}\:[A-Fa-f0-9]{4}\:[A-Fa-f0-9]{4}\:[A-Fa-f0-9]{4}$") = False Then
                    checkIpv6AddressElemnts = False
                End If
            Catch ex As Exception
                checkIpv6AddressElemnts = False
                Throw New Exception("Is NOT IPv6 Address!!!")
            End Try
        End Function

        ''' <summary>
        ''' Returns the count of non-empty colon-separated groups and passes them back through
        ''' strEdit, each padded to four characters and joined by colons. Empty input gives 0 and
        ''' "". Empty groups from doubled colons are skipped and not counted. Example: "1:ab" gives
        ''' 2 and "0001:00ab".
        ''' </summary>
        Private Shared Function SetNotOmittingIpV6AddressEx(ByVal strIpAdress As String, ByRef strEdit As String) As Integer
            SetNotOmittingIpV6AddressEx = 0
            Try
                Dim nStartLoop As Integer
                strEdit = ""
                If strIpAdress = "" Then
                    Exit Function
                End If
                Dim strTemps() As String = strIpAdress.Split(SPLIT_STRING)
                For Each strElement As String In strTemps
                    If strElement <> "" Then
                        SetNotOmittingIpV6AddressEx = SetNotOmittingIpV6AddressEx + 1
                        ' Padding prefixes "0000" and keeps the last four characters: "ab" becomes
                        ' "0000ab", start 2, giving "00ab". Longer groups are left whole for the
                        ' final regex to reject.
                        If strElement.Length < ELEMENT_LENGTH Then
                            strElement = FORMAT_STRING & strElement
                            nStartLoop = strElement.Length - ELEMENT_LENGTH
                            strElement = strElement.Substring(nStartLoop, ELEMENT_LENGTH)
                        End If
                        If strEdit <> "" Then
                            strEdit = strEdit & SPLIT_STRING & strElement
                        Else
                            strEdit = strElement
                        End If
                    End If

                Next

            Catch ex As Exception
                SetNotOmittingIpV6AddressEx = 0
                Throw New Exception("Is NOT IPv6 Address!!!")
            End Try
        End Function


        Private Shared Function checkIPv4(ByVal strIpadress As String) As Boolean
            checkIPv4 = True
            Try
                If System.Text.RegularExpressions.Regex.IsMatch(strIpadress, "^([0-9]|[01]?[0-9][0-9]|2[0-4][0-9]|25[0-5])\.([0-9]|[01]?[0-9][0-9]|2[0-4][0-9]|25[0-5])\.([0-9]|[01]?[0-9][0-9]|2[0-4][0-9]|25[0-5])\.([0-9]|[01]?[0-9][0-9]|2[0-4][0-9]|25[0-5])$") = False Then
                    checkIPv4 = False
                End If

            Catch ex As Exception
                checkIPv4 = False
                Throw New Exception("Is NOT IPv4 Address!!!")
            End Try
        End Function

        ''' <summary>
        ''' Wraps the pattern in ^ and $ so the whole value must match, not just a substring.
        ''' </summary>
        Private Shared Function chkPattern(ByVal tgtVal As String, ByVal tgtPattern As String) As Boolean

            Dim rgx As System.Text.RegularExpressions.Match
            rgx = System.Text.RegularExpressions.Regex.Match(tgtVal, "^" & tgtPattern & "$")

            Return rgx.Success

        End Function

        ''' <summary>
        ''' nLen is always set for the caller. An algorithm with no fixed size (nLen 0) passes any
        ''' key, even Nothing; otherwise the key must be exactly nLen characters long.
        ''' </summary>
        Public Shared Function chkIpsecManualEnctyptionKey(ByVal _EncryptionAlgorithmInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecManualEncryptionAlgorithmInfo, ByVal key As String, ByRef nLen As Integer) As Boolean
            nLen = getEspKeyLength(_EncryptionAlgorithmInfo)
            If nLen > 0 Then
                If key Is Nothing Then
                    Return False
                End If
                If key.Length <> nLen Then
                    Return False
                End If
            End If
            Return True
        End Function

        Public Shared Function chkIpsecManualAuthKey(ByVal _AhAuthAlgorithmInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecManualAhAuthAlgorithmInfo, ByVal key As String, ByRef nLen As Integer) As Boolean
            nLen = getAhKeyLength(_AhAuthAlgorithmInfo)
            If nLen > 0 Then
                If key Is Nothing Then
                    Return False
                End If
                If key.Length <> nLen Then
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Expected ESP key length in characters. AES uses its bit size divided by eight (128 gives
        ''' 16, 256 gives 32). "Null" and any unrecognised algorithm or AES size give 0, which turns
        ''' the length check off.
        ''' </summary>
        Public Shared Function getEspKeyLength(ByVal _EncryptionAlgorithmInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecManualEncryptionAlgorithmInfo) As Integer
            Select Case _EncryptionAlgorithmInfo.EspEncryptionAlgorithm
                Case "Null"
                    Return 0
                Case "Des_Cbc"
                    Return 8
                Case "3Des_Cbc"
                    Return 24
                Case "Aes_Cbc"
                    Select Case _EncryptionAlgorithmInfo.AesManualKey
                        Case "128"
                            Return 16
                        Case "192"
                            Return 24
                        Case "256"
                            Return 32
                        Case Else
                            Return 0
                    End Select
                Case Else
                    Return 0
            End Select

        End Function

        ''' <summary>
        ''' Expected AH key length in characters: Md5 16, Sha1 20, Sha2 its bit size divided by
        ''' eight (384 gives 48), AesXcbc 16. An unrecognised algorithm or SHA-2 size gives 0, which
        ''' turns the check off.
        ''' </summary>
        Public Shared Function getAhKeyLength(ByVal _AhAuthAlgorithmInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecManualAhAuthAlgorithmInfo) As Integer
            Select Case _AhAuthAlgorithmInfo.AhAuthAlgorithm
                Case "Md5"
                    Return 16
                Case "Sha1"
                    Return 20
                Case "Sha2"
                    Select Case _AhAuthAlgorithmInfo.Sha2ManualKey
                        Case "256"
                            Return 32
                        Case "384"
                            Return 48
                        Case "512"
                            Return 64
                        Case Else
                            Return 0
                    End Select
                Case "AesXcbc"
                    Return 16
                Case Else
                    Return 0
            End Select

        End Function

    End Class

End Namespace
