' Fills the sections of a device network-setting object, one section per function, from an XML
' message string. Sections include WebDAV, Bonjour, IP filtering and raw ports. Each shared
' function parses the whole message into a fresh XmlDocument and finds the first element with its
' section's name anywhere in the document. It then either copies text values field by field
' (WebDAV) or passes that element's outer XML to an XmlSerializer and stores the new object on the
' caller's DeviceNetworkSetting. The functions share no state and can be called in any order, and
' each writes only its own section, so several sections are filled by calling several functions on
' one object. They return True on success and False for a few checked cases, but malformed XML, a
' missing section element or a serializer mismatch mostly surfaces as an exception to the caller.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace Utility

    Partial Public Class CMessageUtility

#Region "Device DeviceNetworkSetting WebDavSetting "
        ''' <summary>
        ''' SetWebDavSettingEnable
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean

            ' LoadXml runs before the Try, so a malformed message throws XmlException to the
            ' caller instead of producing False. The same holds in every function here, none of
            ' which guards the parse.
            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                Dim nodeWebDavSetting As XmlNode
                ' Each lookup in this method is made under WebDavSetting only.
                nodeWebDavSetting = document.SelectSingleNode("//WebDavSetting")
                ' A message with no WebDavSetting element returns False before any field of the
                ' caller's object is touched.
                If nodeWebDavSetting Is Nothing Then
                    Return False
                End If

                '#26132 [AIO][Android][INPUT VALIDATION][CODE_EX]Exception occurs, if SDK receives invalid parameter. 20140317 Start
                DeviceNetworkSetting.WebDav.Enable = (nodeWebDavSetting.SelectSingleNode(".//Enable/text()")).Value
                ' These three fields are written whether or not their elements exist. isNullStr
                ' receives the text node itself, or Nothing when the element is absent or empty,
                ' and its result replaces the old value.
                DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(nodeWebDavSetting.SelectSingleNode(".//CertificationCharSet/text()"))
                DeviceNetworkSetting.WebDav.HTTPVersionSetting = isNullStr(nodeWebDavSetting.SelectSingleNode(".//HTTPVersionSetting/text()"))
                DeviceNetworkSetting.WebDav.TimeOut = isNullStr(nodeWebDavSetting.SelectSingleNode(".//TimeOut/text()"))
                ' Both Password fields are guarded on the text node rather than the element, so an
                ' empty <Password/> or a missing one leaves the value already in the caller's
                ' object unchanged.
                If (nodeWebDavSetting.SelectSingleNode(".//Proxy/Password/text()") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(nodeWebDavSetting.SelectSingleNode(".//Proxy/Password/text()"))
                End If
                If (nodeWebDavSetting.SelectSingleNode(".//Proxy/PasswordEnable/text()") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(nodeWebDavSetting.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
                End If
                ' From here the guard tests the element but the value reads its text. An empty
                ' element such as <PortNo/> therefore passes the guard and isNullStr is given
                ' Nothing; only a missing element keeps the previous value.
                If (nodeWebDavSetting.SelectSingleNode(".//Proxy/PortNo") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(nodeWebDavSetting.SelectSingleNode(".//Proxy/PortNo/text()"))
                End If
                If (nodeWebDavSetting.SelectSingleNode(".//Proxy/ServerAddress") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(nodeWebDavSetting.SelectSingleNode(".//Proxy/ServerAddress/text()"))
                End If
                If (nodeWebDavSetting.SelectSingleNode(".//Proxy/UserName") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(nodeWebDavSetting.SelectSingleNode(".//Proxy/UserName/text()"))
                End If
                If (nodeWebDavSetting.SelectSingleNode(".//ChunkSend") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(nodeWebDavSetting.SelectSingleNode(".//ChunkSend/text()"))
                End If
                ' VerificationStrength fields follow the same element-guarded pattern.
                ' WebDav.VerificationStrength must be non-Nothing, otherwise the assignment throws
                ' and the function returns False.
                If (nodeWebDavSetting.SelectSingleNode(".//VerificationStrength/ExpirationDate") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = _
                        isNullStr(nodeWebDavSetting.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))
                End If
                If (nodeWebDavSetting.SelectSingleNode(".//VerificationStrength/CN") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(nodeWebDavSetting.SelectSingleNode(".//VerificationStrength/CN/text()"))
                End If
                If (nodeWebDavSetting.SelectSingleNode(".//VerificationStrength/KeyDirections") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = _
                        isNullStr(nodeWebDavSetting.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
                End If
                If (nodeWebDavSetting.SelectSingleNode(".//VerificationStrength/Chain") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(nodeWebDavSetting.SelectSingleNode(".//VerificationStrength/Chain/text()"))
                End If
                If (nodeWebDavSetting.SelectSingleNode(".//VerificationStrength/LapseConfirmation") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = _
                        isNullStr(nodeWebDavSetting.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
                End If

                '#26132 [AIO][Android][INPUT VALIDATION][CODE_EX]Exception occurs, if SDK receives invalid parameter. 20140317 End
            Catch ex As Exception
                ' Any exception returns False without undoing earlier assignments, so the caller
                ' can be left with a partial update. For example, if WebDav.Proxy is Nothing and a
                ' Proxy/Password text exists, the Catch is reached after Enable,
                ' CertificationCharSet, HTTPVersionSetting and TimeOut have already been
                ' overwritten.
                Return False
            End Try

            ' Also reached when none of the optional Proxy, ChunkSend or VerificationStrength
            ' elements are present; only the four unguarded fields have then changed.
            Return True
        End Function

#Region "Device DeviceNetworkSetting Bonjour"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.Bonjour with a new CBonjour built from the first Bonjour
        ''' element. Unlike the WebDAV function there is no Try, so every failure other than a
        ''' Nothing result is thrown.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean
            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeBonjour As XmlNode
            ' With no Bonjour element this is Nothing, and reading OuterXml below throws
            ' NullReferenceException to the caller rather than returning False.
            nodeBonjour = document.SelectSingleNode("//Bonjour")

            ' XmlSerializer compares the root element of the text with CBonjour's root mapping; a
            ' name or namespace that does not match makes Deserialize throw
            ' InvalidOperationException.
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CBonjour))
            ' Deserialize creates a new object, so members absent from the XML take the values a
            ' new CBonjour starts with, not those the caller's previous Bonjour held.
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeBonjour.OuterXml))
            ' Only a Nothing result reaches the False branch; parse and mapping errors are
            ' exceptions.
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.Bonjour = CType(objDeserializeObject2, CBonjour)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "Device DeviceNetworkSetting Filtering"

        ''' <summary>
        ''' Works in two passes: the whole Filtering element is deserialized into IPFiltering, then
        ''' each AddressRange node is walked again to overwrite per-range fields by position.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean
            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeFiltering As XmlNode
            nodeFiltering = document.SelectSingleNode("//Filtering")

            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering))
            ' A missing Filtering element makes nodeFiltering Nothing and this line throws
            ' NullReferenceException.
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeFiltering.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.IPFiltering = CType(objDeserializeObject2, CIPFiltering)

                ' i indexes both the XML AddressRange nodes and AddressRangeList. The deserialized
                ' list must therefore hold at least as many entries as there are AddressRange
                ' nodes, or the indexing fails.
                Dim i As Integer = 0
                ' This path is evaluated from the document root, not from nodeFiltering. If the
                ' message held two Filtering elements, ranges from both would be counted, while
                ' only the first was deserialized.
                Dim AddressRangeLists As XmlNodeList = document.SelectNodes("//Filtering/PacketFiltering/AddressRangeList/AddressRange")

                ' One scratch document is reused; each LoadXml replaces its content, so the "//"
                ' queries below see only the current AddressRange.
                Dim xmDoc As New XmlDocument()
                For Each AddressRangeList As XmlNode In AddressRangeLists
                    xmDoc.LoadXml(AddressRangeList.OuterXml)
                    With DeviceNetworkSetting.IPFiltering.PacketFiltering
                        ' Index comes from position, not from the XML: the third AddressRange node
                        ' gets "3".
                        .AddressRangeList(i).Index = (i + 1).ToString
                        ' SelectSingleNode returns Nothing when the child is missing, so an
                        ' AddressRange lacking Enable, AddressInOut, AddressType or AddressPolicy
                        ' throws NullReferenceException to the caller.
                        .AddressRangeList(i).Enable = xmDoc.SelectSingleNode("//Enable").InnerText
                        .AddressRangeList(i).AddressInOut = xmDoc.SelectSingleNode("//AddressInOut").InnerText
                        .AddressRangeList(i).AddressType = xmDoc.SelectSingleNode("//AddressType").InnerText
                        ' The comparison is exact and case-sensitive. An AddressType such as
                        ' "ipv4" or "MAC" matches no branch and leaves that entry's address fields
                        ' and EditFlag as deserialized.
                        If (.AddressRangeList(i).AddressType = "IPv4") Then
                            .AddressRangeList(i).IPv4Address.StartAddress = xmDoc.SelectSingleNode("//IPv4Address/StartAddress").InnerText
                            .AddressRangeList(i).IPv4Address.EndAddress = xmDoc.SelectSingleNode("//IPv4Address/EndAddress").InnerText
                            If ((.AddressRangeList(i).IPv4Address.StartAddress.Equals(String.Empty)) Or
                                (.AddressRangeList(i).IPv4Address.StartAddress.Equals(""))) Then
                                ' The integers are cast straight to EEditFlag, so this depends on
                                ' that enum's numeric values; 7 marks an empty address and 3 a
                                ' filled one, in all three branches.
                                .AddressRangeList(i).EditFlag = CType(7, CEnumDefine.EEditFlag)
                            Else
                                .AddressRangeList(i).EditFlag = CType(3, CEnumDefine.EEditFlag)
                            End If
                        ElseIf (.AddressRangeList(i).AddressType = "IPv6") Then
                            ' InnerText of IPv6Address includes the text of any child elements
                            ' joined together, and that whole string is stored as the address.
                            .AddressRangeList(i).IPv6Address = xmDoc.SelectSingleNode("//IPv6Address").InnerText
                            If ((.AddressRangeList(i).IPv6Address.Equals(String.Empty)) Or
                                (.AddressRangeList(i).IPv6Address.Equals(""))) Then
                                .AddressRangeList(i).EditFlag = CType(7, CEnumDefine.EEditFlag)
                            Else
                                .AddressRangeList(i).EditFlag = CType(3, CEnumDefine.EEditFlag)
                            End If
                        ElseIf (.AddressRangeList(i).AddressType = "Mac") Then
                            ' The MAC branch follows the IPv6 pattern: one text value decides the
                            ' flag, 7 when empty and 3 otherwise.
                            .AddressRangeList(i).MacAddress = xmDoc.SelectSingleNode("//MacAddress").InnerText
                            If ((.AddressRangeList(i).MacAddress.Equals(String.Empty)) Or
                                (.AddressRangeList(i).MacAddress.Equals(""))) Then
                                .AddressRangeList(i).EditFlag = CType(7, CEnumDefine.EEditFlag)
                            Else
                                .AddressRangeList(i).EditFlag = CType(3, CEnumDefine.EEditFlag)
                            End If
                        End If
                        ' AddressPolicy is read for every range, including those whose AddressType
                        ' matched no branch.
                        .AddressRangeList(i).AddressPolicy = xmDoc.SelectSingleNode("//AddressPolicy").InnerText
                        i += 1
                    End With
                Next
                ' Also returned when the Filtering element has no AddressRange nodes; only the
                ' deserialized IPFiltering is stored then.
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "Device DeviceNetworkSetting FtpClient"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.FtpClient as a whole with the deserialized FtpClient
        ''' element. A missing element throws, as in the Bonjour function.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean

            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeFtpClient As XmlNode
            ' XPath name matching is exact and case-sensitive, so this never selects the Ftpd
            ' element handled by the next function.
            nodeFtpClient = document.SelectSingleNode("//FtpClient")

            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CFtpClient))
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeFtpClient.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.FtpClient = CType(objDeserializeObject2, CFtpClient)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "Device DeviceNetworkSetting Ftpd"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.Ftpd from the first Ftpd element. Settings absent from the
        ''' XML revert to a new CFtpd's values.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean

            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeFtpd As XmlNode
            nodeFtpd = document.SelectSingleNode("//Ftpd")

            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CFtpd))
            ' The whole outer XML, including the Ftpd start tag, is deserialized, so CFtpd's root
            ' mapping must accept an element named Ftpd.
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeFtpd.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.Ftpd = CType(objDeserializeObject2, CFtpd)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "Device DeviceNetworkSetting Ipp"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.Ipp from the first Ipp element in document order, wherever
        ''' it is nested in the message.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeIpp As XmlNode
            nodeIpp = document.SelectSingleNode("//Ipp")
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIpp))
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeIpp.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                ' Network.CIpp names the same type the serializer was built for, so the cast
                ' cannot fail on a non-Nothing result.
                DeviceNetworkSetting.Ipp = CType(objDeserializeObject2, Network.CIpp)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "Device DeviceNetworkSetting Http"
        ''' <summary>
        ''' Replaces DeviceNetworkSetting.Http from the first Http element. A message without one
        ''' throws NullReferenceException at the Deserialize line.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeHttp As XmlNode
            nodeHttp = document.SelectSingleNode("//Http")
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CHttp))
            ' Any exception from parsing the section propagates unchanged, and the caller's
            ' previous Http object then stays in place.
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeHttp.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.Http = CType(objDeserializeObject2, Network.CHttp)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceNetworkSetting Ldap"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.Ldap from the first Ldap element; the previous Ldap object
        ''' is discarded on success.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeLdap As XmlNode
            nodeLdap = document.SelectSingleNode("//Ldap")
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CLdap))
            ' On an exception here the assignment below never runs, so the caller's Ldap section
            ' keeps its old object.
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeLdap.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.Ldap = CType(objDeserializeObject2, CLdap)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "Device DeviceNetworkSetting Lpr"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.Lpr from the first Lpr element. Missing or unmappable XML
        ''' fails with an exception, not False.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean

            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeLpr As XmlNode
            nodeLpr = document.SelectSingleNode("//Lpr")

            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CLpr))
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeLpr.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.Lpr = CType(objDeserializeObject2, CLpr)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "getDeviceNetworkSetting_MailReceive"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.MailReceive from the first MailReceive element.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeMailReceive As XmlNode
            ' An exact name test, so an element named MailReceiveSmtp is not selected here even
            ' though it begins with the same text.
            nodeMailReceive = document.SelectSingleNode("//MailReceive")
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CMailReceive))
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeMailReceive.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.MailReceive = CType(objDeserializeObject2, CMailReceive)
                Return True
            Else
                Return False
            End If
        End Function

#End Region


#Region "getDeviceNetworkSetting_MailReceiveSmtp"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.MailReceiveSmtp from the first MailReceiveSmtp element. It
        ''' is independent of the MailReceive function, and the two can be called in either order.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeMailReceiveSmtp As XmlNode
            nodeMailReceiveSmtp = document.SelectSingleNode("//MailReceiveSmtp")
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CMailReceiveSmtp))
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeMailReceiveSmtp.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.MailReceiveSmtp = CType(objDeserializeObject2, CMailReceiveSmtp)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "getDeviceNetworkSetting_MailSend"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.MailSend from the first MailSend element anywhere in the
        ''' message.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeMailSend As XmlNode
            nodeMailSend = document.SelectSingleNode("//MailSend")
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CMailSend))
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeMailSend.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.MailSend = CType(objDeserializeObject2, CMailSend)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "getDeviceNetworkSetting_NetworkFax"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.NetworkFax from the first NetworkFax element. Members
        ''' missing from that XML take a new CNetworkFax's values.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeNetworkFax As XmlNode
            nodeNetworkFax = document.SelectSingleNode("//NetworkFax")
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CNetworkFax))
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeNetworkFax.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.NetworkFax = CType(objDeserializeObject2, CNetworkFax)
                Return True
            Else
                Return False
            End If
        End Function

#End Region


#Region "Device DeviceNetworkSetting Ntp"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.Ntp from the first Ntp element in document order.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeNtp As XmlNode
            nodeNtp = document.SelectSingleNode("//Ntp")
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CNtp))
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeNtp.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.Ntp = CType(objDeserializeObject2, CNtp)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "Device DeviceNetworkSetting OpenApiSetting"

        ''' <summary>
        ''' Reads an element named OpenApi but stores a COpenAPISetting in OpenApiSetting. The
        ''' element name and the member name differ, so both lookups matter when changing either.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeOpenApi As XmlNode
            nodeOpenApi = document.SelectSingleNode("//OpenApi")
            ' COpenAPISetting's root mapping must accept the OpenApi element name, otherwise
            ' Deserialize throws InvalidOperationException.
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.COpenAPISetting))
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeOpenApi.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.OpenApiSetting = CType(objDeserializeObject2, COpenAPISetting)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "Device DeviceNetworkSetting RawPort"

        ''' <summary>
        ''' Rebuilds DeviceNetworkSetting.RawPort.PortSettingList from the PortInfo elements. Unlike
        ''' most functions here, it checks for the section first and returns False when it is
        ''' absent.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' The existence test precedes any change, so a message without RawPort leaves the
            ' caller's port list untouched.
            If (document.SelectSingleNode("//RawPort") Is Nothing) Then
                Return False
            Else
                Dim portinfos As XmlNodeList = document.SelectNodes("//RawPort/PortInfoList/PortInfo")
                ' The old list is dropped before parsing, and RawPort must already be non-Nothing.
                ' Any entries the caller held are lost even if a later PortInfo fails.
                DeviceNetworkSetting.RawPort.PortSettingList = Nothing
                DeviceNetworkSetting.RawPort.PortSettingList = New CPortSettingList()
                ' Zero PortInfo nodes leave an empty list and return True.
                For Each portinfo As XmlNode In portinfos
                    Dim ports As New CPortSetting()
                    ' A serializer for CPortSetting is built on every pass. Each PortInfo
                    ' element's outer XML is fed to it, so CPortSetting's root mapping must accept
                    ' the PortInfo name.
                    Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CPortSetting))
                    Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(portinfo.OuterXml))
                    If Not (objDeserializeObject2 Is Nothing) Then
                        ports = CType(objDeserializeObject2, DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CPortSetting)
                    Else
                        ' Returning False here leaves the list holding only the ports parsed
                        ' before this one. Ports are not rolled back.
                        Return False
                    End If
                    ' Entries are appended in document order, so list positions follow the order
                    ' of PortInfo elements in the message.
                    DeviceNetworkSetting.RawPort.PortSettingList.Add(ports)
                Next
                Return True
            End If
        End Function

#End Region

#Region "Device DeviceNetworkSetting Slp"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.Slp from the first Slp element. A missing element throws
        ''' rather than returning False.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean

            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeSlp As XmlNode
            nodeSlp = document.SelectSingleNode("//Slp")
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CSlp))
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeSlp.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.Slp = CType(objDeserializeObject2, CSlp)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "Device DeviceNetworkSetting Smime"

        ''' <summary>
        ''' Reads the Smime element into a CSmimeSetting and stores it in
        ''' DeviceNetworkSetting.Smime, replacing the previous object.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeSmime As XmlNode
            nodeSmime = document.SelectSingleNode("//Smime")
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CSmimeSetting))
            ' CSmimeSetting's root mapping must accept the element name Smime, or this throws
            ' InvalidOperationException.
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeSmime.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.Smime = CType(objDeserializeObject2, CSmimeSetting)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "Device DeviceNetworkSetting Snmp"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.Snmp from the first Snmp element, with the same flow and
        ''' failure behaviour as the other single-section functions.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) _
                                                      As Boolean


            Dim document As New XmlDocument()
            document.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodeSnmp As XmlNode
            nodeSnmp = document.SelectSingleNode("//Snmp")
            Dim serializer2 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CSnmp))
            ' A message without an Snmp element makes nodeSnmp Nothing, so this line throws before
            ' the caller's Snmp is changed.
            Dim objDeserializeObject2 As Object = serializer2.Deserialize(New StringReader(nodeSnmp.OuterXml))
            If Not (objDeserializeObject2 Is Nothing) Then
                DeviceNetworkSetting.Snmp = CType(objDeserializeObject2, CSnmp)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#End Region

    End Class

End Namespace
