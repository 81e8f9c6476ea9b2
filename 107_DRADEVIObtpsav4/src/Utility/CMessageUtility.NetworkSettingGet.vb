' Builds XML message fragments for the network sections of a device admin setting. Each shared
' function takes a CDeviceNetworkSetting and a message namespace and serializes one section
' through CXmlSerializeUtility.GetSerializedXml. Before serializing, several functions set fields
' to Nothing on the object returned by target.Copy, or clear sections that match an older setting.
' Sections that hold lists are then loaded into an XmlDocument. Each list gets an ArraySize
' element holding its item count, and the result is reduced to the inner XML of the section's
' wrapper element. A few functions finish with plain text replacements that rename or wrap
' elements; the functions keep no shared state and need no call order.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network


Namespace Utility
    Partial Public Class CMessageUtility

#Region "Device.Adminsetting"

        ' S3SP-Ext-001 Add Sta
        ''' <summary>
        ''' Create XML for function "NTP setting"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String
            ' The serializer output is returned unchanged, wrapper element included. Any exception
            ' from reading target.Ntp or from serializing yields Nothing instead of reaching the
            ' caller.
            Try
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(CNtp), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ' S3SP-Ext-001 Add End

        ''' <summary>
        ''' Create XML for function "TCP raw port"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String
            Dim _xmlDoc As New XmlDocument
            Dim _copytarget As CDeviceNetworkSetting
            ' Copy is called before the Try, so a null target throws to the caller rather than
            ' returning Nothing. The PrintSetting clearing below is applied to the object Copy
            ' returns, not to target itself.
            _copytarget = target.Copy
            Dim _nodeList As XmlNodeList
            Dim _parent As XmlNode
            Try
                ' Remove unnecessary information
                For _i As Integer = 0 To _copytarget.RawPort.PortSettingList.Count - 1

                    ' PrintSetting is set to Nothing on every port entry before serializing. With
                    ' an empty PortSettingList the loop runs from 0 to -1, which is zero times.
                    _copytarget.RawPort.PortSettingList(_i).PrintSetting = Nothing

                Next

                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(_copytarget.RawPort, GetType(CRawPort), MessageNamespace)

                ' The serialized text is parsed so the list can be counted and the wrapper
                ' removed. A parse failure reaches the outer Catch and returns Nothing.
                _xmlDoc.LoadXml(xml)

                Dim _nsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
                _nsMgr.AddNamespace("m", MessageNamespace)

                Try

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//PortInfoList")

                    ' SelectNodes searches the whole document, so the count covers every
                    ' PortInfoList element at any depth, while ArraySize goes only under the
                    ' parent of the first match. Example: three PortInfoList siblings give
                    ' <ArraySize>3</ArraySize> as their parent's first child, ahead of all three.
                    ' With no match, nothing is added.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        ' Inserting before FirstChild puts the count ahead of every existing
                        ' child, so the size comes before the items in the output.
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' InnerXml keeps only the content of RawPort, dropping the RawPort element
                    ' itself. If the node is not found, .InnerXml throws and the inner Catch
                    ' swallows it. In that case xml keeps the unmodified serializer text, without
                    ' ArraySize.
                    xml = _xmlDoc.SelectSingleNode("//RawPort").InnerXml

                Catch ex As Exception
                    ' Do Nothing
                End Try

                ' This plain text replace sits outside the inner Try, so it runs on both the
                ' success and the swallowed-failure path. It rewrites every occurrence of the
                ' substring, in opening and closing tags alike. Example:
                ' <PortInfoList>x</PortInfoList> becomes <PortInfo>x</PortInfo>.
                xml = xml.Replace("PortInfoList", "PortInfo")

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                ' These Finally assignments run after the return value is fixed, so they do not
                ' change what the caller receives.
                _nodeList = Nothing
                _parent = Nothing
                _xmlDoc = Nothing
                _copytarget = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Create XML for function "LPR setting"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String
            Dim _xmlDoc As New XmlDocument
            Dim _nodeList As XmlNodeList
            Dim _parent As XmlNode
            Try

                ' No Copy is needed because nothing is altered before serializing. target.Lpr is
                ' read inside the Try, so a null target gives Nothing.
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(CLpr), MessageNamespace)

                _xmlDoc.LoadXml(xml)

                Dim _nsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
                _nsMgr.AddNamespace("m", MessageNamespace)

                Try

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//Queue")

                    ' Example: two Queue elements give an ArraySize of 2, placed before the first
                    ' one. The count includes Queue elements anywhere in the document.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' On success the result is the content of Lpr without the Lpr element itself.
                    ' If any step in this inner Try throws, the untouched serialized text is
                    ' returned instead.
                    xml = _xmlDoc.SelectSingleNode("//Lpr").InnerXml

                Catch ex As Exception
                    ' Do Nothing
                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                _nodeList = Nothing
                _parent = Nothing
                _xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Create XML for function "LDAP setting"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String
            Dim _xmlDoc As New XmlDocument
            Dim _nodeList As XmlNodeList
            Dim _parent As XmlNode
            Try

                ' The Ldap section is serialized as is, with no fields cleared beforehand.
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(CLdap), MessageNamespace)

                _xmlDoc.LoadXml(xml)

                Dim _nsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
                _nsMgr.AddNamespace("m", MessageNamespace)

                Try

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//Server")

                    ' Every Server element in the document is counted. The ArraySize goes under
                    ' the parent of the first one.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    Dim _count As Integer = 0
                    xml = _xmlDoc.SelectSingleNode("//Ldap").InnerXml

                Catch ex As Exception
                    ' Do Nothing
                End Try

                ' This runs on both inner paths. Every exact <AuthenticationUserList> opening tag
                ' gets a fixed ArraySize of 1 as its first child, whatever the number of entries
                ' inside. A tag carrying attributes, or written self-closed, does not match and
                ' gets nothing.
                xml = xml.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                _nodeList = Nothing
                _parent = Nothing
                _xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Create XML for function "TCP socket"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String
            ' The serializer output is returned as is, wrapper included, with no ArraySize
            ' handling. Any failure yields Nothing.
            Try
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(CTcpSocket), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Create XML for function "TCP/IP general"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="targetOld"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As CDeviceNetworkSetting, _
                                          ByVal MessageNamespace As String,
                                          ByVal targetOld As CDeviceNetworkSetting) As String
            Dim _xmlDoc As New XmlDocument
            Dim _copytarget As CDeviceNetworkSetting
            ' Copy is called outside the Try, so a null target propagates to the caller. The
            ' clearing below is applied to the object Copy returns.
            _copytarget = target.Copy
            Dim _nodeList As XmlNodeList
            Dim _parent As XmlNode

            Try

                ' 80ptn-v Start
                ' Remove unnecessary information
                If _copytarget.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
                    _copytarget.TcpipGeneral.Ipsec = Nothing
                End If
                ' 80ptn-v End

                ' Remove unnecessary information
                If _copytarget.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then 'V36_SDPF-356 START
                    _copytarget.TcpipGeneral.Ipv6Address = Nothing 'V36_SDPF-356 END
                End If

                ' Remove unnecessary information
                If _copytarget.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) Then 'V36_SDPF-356 START
                    ' Remove unnecessary information
                    _copytarget.TcpipGeneral.Dns = Nothing
                End If

                'V36_SDPF-356 START
                ' Remove unnecessary information
                If _copytarget.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) Then
                    _copytarget.TcpipGeneral.Address = Nothing
                End If
                'V36_SDPF-356 END

                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(_copytarget.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)

                ' Parsing happens after the sections are cleared, so the counts below reflect only
                ' what was serialized.
                _xmlDoc.LoadXml(xml)

                Dim _nsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
                _nsMgr.AddNamespace("m", MessageNamespace)

                Try

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//AutoConfig")

                    ' The five lists are counted one after another. None of the searched names is
                    ' ArraySize, so an ArraySize inserted earlier never changes a later count.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//DnsSearchDomain")

                    ' Example: two DnsSearchDomain entries give ArraySize 2 as the first child of
                    ' their shared parent. Entries under other parents would be added into the
                    ' same count.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' 802.1x認証用 Add Start
                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//IkeInfo")

                    ' IkeInfo, IpsecSaInfo and PfsInfo below follow the same rule: a document-wide
                    ' count placed only under the first match's parent.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If
                    ' 802.1x認証用 Add End

                    ' 802.1x認証用 Add Start
                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//IpsecSaInfo")

                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If
                    ' 802.1x認証用 Add End

                    ' 802.1x認証用 Add Start
                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//PfsInfo")

                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If
                    ' 802.1x認証用 Add End

                    xml = _xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml
                    ' The order of these three replaces matters. ServerList is first renamed to
                    ' Server everywhere, and only then is a new ServerList wrapper opened after
                    ' </DnsSearchDomainList> and closed before </Dns>. Reversing the order would
                    ' rename the inserted wrapper too. Example:
                    ' </DnsSearchDomainList><ServerList>a</ServerList></Dns> becomes
                    ' </DnsSearchDomainList><ServerList><ArraySize>3</ArraySize><Server>a</Server></ServerList></Dns>.
                    xml = xml.Replace("ServerList", "Server")

                    ' ArraySize here is the fixed value 3, not a count. Matching </Dns> does not
                    ' touch </DnsSearchDomainList>, because the closing bracket must follow
                    ' directly. Both replaces are inside the inner Try, so they are skipped if
                    ' anything above them throws.
                    xml = xml.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>3</ArraySize>")
                    xml = xml.Replace("</Dns>", "</ServerList></Dns>")

                Catch ex As Exception
                    ' Do Nothing
                End Try

                ' On the swallowed-failure path this is the raw serializer output, with no
                ' ArraySize, no unwrapping and no Server renaming.
                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                _nodeList = Nothing
                _parent = Nothing
                _xmlDoc = Nothing
            End Try
        End Function


        ''' <summary>
        ''' Create XML for function "HTTP setting"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Http(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String
            Dim _xmlDoc As New XmlDocument
            Dim _copyTarget As CDeviceNetworkSetting = target.Copy
            Dim _nodeList As XmlNodeList
            Dim _parent As XmlNode
            Try

                ' V36_sdpf 5727 Remove unnecessary information Add
                If _copyTarget.Http.WebDavServerSetting.IsCounterPasswordWrite = False Then
                    _copyTarget.Http.WebDavServerSetting.CounterPassword = Nothing
                End If

                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(_copyTarget.Http, GetType(CHttp), MessageNamespace)

                _xmlDoc.LoadXml(xml)

                Dim _nsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
                _nsMgr.AddNamespace("m", MessageNamespace)

                Try

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//Port")

                    ' Every Port element in the document is counted. The ArraySize goes under the
                    ' parent of the first one.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' After unwrapping, the following replace turns the self-closed
                    ' <CounterPassword /> form into an explicit start and end tag pair.
                    ' XmlDocument writes an empty element in that self-closed form. The replace
                    ' lies outside the inner Try, so it runs on both paths.
                    xml = _xmlDoc.SelectSingleNode("//Http").InnerXml

                Catch ex As Exception
                    ' Do Nothing
                End Try

                ' V36_sdpf 5727 Remove unnecessary information Add
                xml = xml.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                _nodeList = Nothing
                _parent = Nothing
                _xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Create XML for function "Mail send"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String

            Dim _copytarget As CDeviceNetworkSetting
            ' All clearing happens before the Try. A null target, MailSend, BinaryDivision or
            ' ServerLimit therefore throws to the caller instead of returning Nothing.
            _copytarget = target.Copy

            ' DivisionSize is cleared only when division is disabled, so an enabled setting keeps
            ' its size. LimitSize below follows the same rule with ServerLimit.IsEnable.
            If Not _copytarget.MailSend.BinaryDivision.IsEnable Then
                _copytarget.MailSend.BinaryDivision.DivisionSize = Nothing
            End If

            If Not _copytarget.MailSend.ServerLimit.IsEnable Then
                _copytarget.MailSend.ServerLimit.LimitSize = Nothing
            End If

            ' S3SP-Ext-001配下に統合(S3SPLOGで使用されているメソッド) Add Sta
            _copytarget.MailSend.Mdn = Nothing
            ' S3SP-Ext-001 Add End

            Try

                ' This serializes the pruned MailSend with its wrapper element and no ArraySize
                ' handling. Mdn was set to Nothing unconditionally above, whatever its value.
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(_copytarget.MailSend, GetType(CMailSend), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                _copytarget = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Create XML for function "Mail receive"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String
            ' The serializer output is returned unchanged. Any exception yields Nothing.
            Try
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.MailReceive, GetType(CMailReceive), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Create XML for function "Mail receive smtp"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As CDeviceNetworkSetting, _
                                     ByVal MessageNamespace As String) As String
            Dim _xmlDoc As New XmlDocument
            Dim _nodeList As XmlNodeList
            Dim _parent As XmlNode
            Try

                ' No fields are cleared, so target is serialized directly without a Copy.
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(CMailReceiveSmtp), MessageNamespace)

                _xmlDoc.LoadXml(xml)

                Dim _nsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
                _nsMgr.AddNamespace("m", MessageNamespace)

                Try

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//SmtpAuthSetting")

                    ' Every SmtpAuthSetting element is counted, and the ArraySize goes ahead of
                    ' the first one within its parent.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//AdmissionDomain/DomainInfo")

                    ' The path is anchored on AdmissionDomain, so only its DomainInfo children are
                    ' counted. A bare //DomainInfo would also count the RejectionDomain entries.
                    ' Example: two admission and three rejection entries give ArraySize 2 here and
                    ' 3 in the next step, each under its own parent.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//RejectionDomain/DomainInfo")

                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' The result is the content of MailReceiveSmtp without the element itself. On
                    ' any inner failure, the raw serialized text is returned instead.
                    xml = _xmlDoc.SelectSingleNode("//MailReceiveSmtp").InnerXml

                Catch ex As Exception
                    ' Do Nothing
                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                _nodeList = Nothing
                _parent = Nothing
                _xmlDoc = Nothing
            End Try
        End Function


        ''' <summary>
        ''' Create XML for function "NetWare setting"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_NetWare(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String
            Dim _xmlDoc As New XmlDocument
            Dim _nodeList As XmlNodeList
            Dim _parent As XmlNode
            Try

                ' The NetWare section is serialized straight from target, and three lists are
                ' counted below.
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.NetWare, GetType(CNetWare), MessageNamespace)

                _xmlDoc.LoadXml(xml)

                Dim _nsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
                _nsMgr.AddNamespace("m", MessageNamespace)

                Try

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//PServer")

                    ' Every PServer element in the document is counted into one ArraySize under
                    ' the first one's parent.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//Queue")

                    ' Queue is matched anywhere in the document, so Queue elements under different
                    ' parents are summed into one ArraySize placed only with the first group.
                    ' Example: two Queue elements under one parent and one under another give
                    ' ArraySize 3 under the first parent.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//NPrinter")

                    ' NPrinter elements follow the same document-wide count rule.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If


                    ' This unwraps the NetWare element. The raw serializer output is kept if any
                    ' earlier inner step threw.
                    xml = _xmlDoc.SelectSingleNode("//NetWare").InnerXml

                Catch ex As Exception
                    ' Do Nothing
                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                _nodeList = Nothing
                _parent = Nothing
                _xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Create XML for function "Smime setting"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Smime(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String
            ' The serializer output is returned unchanged. Any exception yields Nothing.
            Try
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.Smime, GetType(CSmimeSetting), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Create XML for function "Network Fax"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String

            ' The serializer output is returned unchanged. Any exception yields Nothing.
            Try
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(CNetworkFax), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Create XML for function "SLP Setting"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Slp(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String

            ' The serializer output is returned unchanged. Any exception yields Nothing.
            Try
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(CSlp), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Create XML for function "SNMP Setting"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As CDeviceNetworkSetting, _
                     ByVal MessageNamespace As String) As String
            Dim _xmlDoc As New XmlDocument
            Dim _copytarget As CDeviceNetworkSetting
            ' Copy is called before the Try, so a null target propagates to the caller. The
            ' password clearing is applied to the object Copy returns.
            _copytarget = target.Copy
            Dim _nodeList As XmlNodeList
            Dim _parent As XmlNode

            Try

                ' For each user, a password whose enable flag is False is set to Nothing before
                ' serializing, and the two flags are checked independently. An empty UserList
                ' skips the loop.
                For i As Integer = 0 To _copytarget.Snmp.UserList.Count - 1
                    With _copytarget.Snmp.UserList(i)
                        If Not .IsEnableAuthPassword Then
                            .AuthPassword = Nothing
                        End If

                        If Not .IsEnablePrivacyPassword Then
                            .PrivacyPassword = Nothing
                        End If
                    End With
                Next

                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(_copytarget.Snmp, GetType(CSnmp), MessageNamespace)

                _xmlDoc.LoadXml(xml)

                Dim _nsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
                _nsMgr.AddNamespace("m", MessageNamespace)

                Try

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//Community")

                    ' Every Community element is counted, with ArraySize placed ahead of the first
                    ' one.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' Append element ArraySize
                    _nodeList = _xmlDoc.SelectNodes("//User")

                    ' //User matches any User element in the document. The count therefore
                    ' includes User elements outside the UserList's own parent, if any exist.
                    If _nodeList.Count > 0 Then

                        _parent = _nodeList(0).ParentNode
                        Dim _countElement As XmlElement = _xmlDoc.CreateElement("ArraySize")
                        _countElement.InnerText = _nodeList.Count.ToString
                        _parent.InsertBefore(_countElement, _parent.FirstChild)
                    End If

                    ' This unwraps the Snmp element. On an inner failure the raw serialized text,
                    ' with no ArraySize, is returned.
                    xml = _xmlDoc.SelectSingleNode("//Snmp").InnerXml

                Catch ex As Exception
                    ' Do Nothing
                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                _nodeList = Nothing
                _parent = Nothing
                _xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Create XML for function "OpenApi setting"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As CDeviceNetworkSetting, _
                             ByVal MessageNamespace As String) As String
            ' The serializer output is returned unchanged. Any exception yields Nothing.
            Try
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(COpenAPISetting), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' Create XML for function web service. contain WebServiceSetting & WebDAVSetting
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_WebService(ByVal target As CDeviceNetworkSetting, _
                     ByVal MessageNamespace As String) As String
            ' Two serializer outputs are joined as plain text, back to back with no common wrapper
            ' element. A failure in either call returns Nothing.
            Try
                Dim xml As String = _
                    CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(CWebServiceSetting), MessageNamespace)

                xml = xml + _
                    CXmlSerializeUtility.GetSerializedXml(target, GetType(CWebDavSetting), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

#End Region

    End Class
End Namespace
