#Region "Imports"

Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.DevClass.Constants
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AbstractParameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AbstractSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.SecSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.FunctionSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.DeviceJobType

#End Region

Namespace Utility
Partial Public Class CMessageUtility

#Region "機器設定情報：DeviceNetworkSettingオブジェクト"

#Region "Network:WebDav"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String,
                                   ByVal MessageNamespace As String,
                                   ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        ' Result flag. It stays False on the early exit or after a caught exception, and becomes
        ' True only after every WebDav read below has run without throwing.
        Dim blRet As Boolean

        ' The parse runs before the Try block, so malformed XML in xmlMessage raises an
        ' XmlException to the caller instead of making this function return False.
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)

        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        ' The XPath expressions below use unprefixed names, which match only elements in no
        ' namespace, so the WebDav elements must be unqualified in the message for any value to be
        ' found.
        Try

            'BEGIN 2011.10.28
            'カードLib移植
            'WebDavに関する設定があれば
            If (doc.SelectSingleNode("//WebDavSetting") Is Nothing) Then
                ' When there is no WebDavSetting element anywhere in the message, False is
                ' reported and DeviceNetworkSetting is left untouched.
                blRet = False
                ' Exit Try jumps past the Catch straight to the Return, so the False set above
                ' reaches the caller.
                Exit Try

            End If

            ' WebDav
            DeviceNetworkSetting.WebDav.Enable = doc.SelectSingleNode("//WebDavSetting//Enable/text()").Value    '有効無効

            '20141023 Redmine No.13695
            DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(doc.SelectSingleNode("//WebDavSetting//CertificationCharSet/text()"))

            ' These paths are read under WebDavSetting only.
            DeviceNetworkSetting.WebDav.HTTPVersionSetting = isNullStr(doc.SelectSingleNode("//WebDavSetting//HTTPVersionSetting/text()"))

            ' This field, HTTPVersionSetting and CertificationCharSet are assigned
            ' unconditionally. When the message lacks them, whatever isNullStr yields for a
            ' Nothing node overwrites the previous value, unlike the guarded Proxy, ChunkSend and
            ' VerificationStrength fields below.
            DeviceNetworkSetting.WebDav.TimeOut = isNullStr(doc.SelectSingleNode("//WebDavSetting//TimeOut/text()"))

            '20141023 20:00 i20690対応
            If (doc.SelectSingleNode("//WebDavSetting//Proxy/Password/text()") IsNot Nothing) Then
                ' The Proxy credentials are guarded on the text node itself, so an empty or
                ' missing Password element leaves the existing password as it was instead of
                ' overwriting it.
                DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(doc.SelectSingleNode("//WebDavSetting//Proxy/Password/text()"))
            End If
            ' This uses the same text-node guard as Password: a PasswordEnable element with no
            ' text keeps the current value.
            If (doc.SelectSingleNode("//WebDavSetting//Proxy/PasswordEnable/text()") IsNot Nothing) Then
                DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(doc.SelectSingleNode("//WebDavSetting//Proxy/PasswordEnable/text()"))
            End If

            ' From here on the guards test only the element, so an empty PortNo element still
            ' passes and isNullStr receives a Nothing text node.
            If (doc.SelectSingleNode("//WebDavSetting//Proxy/PortNo") IsNot Nothing) Then
                DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(doc.SelectSingleNode("//WebDavSetting//Proxy/PortNo/text()"))
            End If

            ' //WebDavSetting//Proxy accepts a Proxy element at any depth below WebDavSetting, and
            ' SelectSingleNode takes the first match in document order.
            If (doc.SelectSingleNode("//WebDavSetting//Proxy/ServerAddress") IsNot Nothing) Then
                DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(doc.SelectSingleNode("//WebDavSetting//Proxy/ServerAddress/text()"))
            End If

            ' A missing UserName element keeps the user name already held in the Proxy object.
            If (doc.SelectSingleNode("//WebDavSetting//Proxy/UserName") IsNot Nothing) Then
                DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(doc.SelectSingleNode("//WebDavSetting//Proxy/UserName/text()"))
            End If

            ' ChunkSend is looked up anywhere under WebDavSetting, not under Proxy, and it is
            ' overwritten only when its element exists.
            If (doc.SelectSingleNode("//WebDavSetting//ChunkSend") IsNot Nothing) Then
                DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(doc.SelectSingleNode("//WebDavSetting//ChunkSend/text()"))
            End If

            '20150827 認証強度
            If (doc.SelectSingleNode("//WebDavSetting//VerificationStrength/ExpirationDate") IsNot Nothing) Then
                ' Each VerificationStrength field is copied only when its own element is present.
                ' A message may carry any subset of the five, and the rest keep their earlier
                ' values.
                DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = isNullStr(doc.SelectSingleNode("//WebDavSetting//VerificationStrength/ExpirationDate/text()"))
            End If

            '20150827 認証強度
            If (doc.SelectSingleNode("//WebDavSetting//VerificationStrength/CN") IsNot Nothing) Then
                ' CN follows the same per-element rule as ExpirationDate and does not depend on
                ' the other strength fields being present.
                DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(doc.SelectSingleNode("//WebDavSetting//VerificationStrength/CN/text()"))
            End If

            '20150827 認証強度
            If (doc.SelectSingleNode("//WebDavSetting//VerificationStrength/KeyDirections") IsNot Nothing) Then
                DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = isNullStr(doc.SelectSingleNode("//WebDavSetting//VerificationStrength/KeyDirections/text()"))
            End If

            '20150827 認証強度
            If (doc.SelectSingleNode("//WebDavSetting//VerificationStrength/Chain") IsNot Nothing) Then
                ' Chain is read from the first VerificationStrength/Chain pair found under
                ' WebDavSetting, even if several exist.
                DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(doc.SelectSingleNode("//WebDavSetting//VerificationStrength/Chain/text()"))
            End If

            '20150827 認証強度
            If (doc.SelectSingleNode("//WebDavSetting//VerificationStrength/LapseConfirmation") IsNot Nothing) Then
                DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = isNullStr(doc.SelectSingleNode("//WebDavSetting//VerificationStrength/LapseConfirmation/text()"))
            End If

            ' True means only that no read threw. Guarded fields may still have been skipped
            ' because their elements were absent.
            blRet = True

        Catch ex As Exception
            ' This is reached, for example, when the Enable element has no text node, because its
            ' Value is read straight from SelectSingleNode's result. Fields already copied before
            ' the failure stay changed in DeviceNetworkSetting even though False is returned.
            blRet = False

        End Try
        'END 2011.10.28

        Return blRet
    End Function

#End Region

#Region "Network:Bonjour"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String,
                                                           ByVal MessageNamespace As String,
                                                           ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        ' The whole message is parsed even though only the Bonjour element is used. There is no
        ' Try here, so malformed XML throws XmlException to the caller.
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' This takes the first Bonjour element at any depth. The message must contain one, since
        ' its OuterXml is read below without a Nothing check and a missing element raises
        ' NullReferenceException.
        XmlNode = doc.SelectSingleNode("//Bonjour")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CBonjour))
        ' XmlSerializer checks the root element against CBonjour's XML mapping. A name or content
        ' mismatch throws InvalidOperationException rather than yielding Nothing.
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        ' The False branch runs only when Deserialize returns Nothing. On True the previous
        ' Bonjour object is replaced outright, not merged, so fields absent from the XML keep the
        ' new instance's defaults.
        If (obj IsNot Nothing) Then
            DeviceNetworkSetting.Bonjour = CType(obj, DataObjectV74.Device.AdminSetting.Network.CBonjour)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:Filtering"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String,
                                                             ByVal MessageNamespace As String,
                                                             ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        ' IP filtering needs a second pass: the serializer fills the section first, and then each
        ' AddressRange entry is rewritten from its own element.
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xmlMessage)

        Dim xmlNS As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNS.AddNamespace("m", MessageNamespace)

        '取得XML タグ<Filtering></Filtering>部分
        Dim DefaultXmlNode As XmlNode = Nothing
        ' The Filtering element must exist, because its OuterXml is read below without a check.
        DefaultXmlNode = xmlDoc.SelectSingleNode("//Filtering")

        '変換XML
        Dim XmlNode As XmlNode
        Dim XmlNodes As XmlNodeList
        ' This scratch document is reused for every AddressRange. Each LoadXml replaces its
        ' content, so the // queries in the loop search only the current range and not the whole
        ' message.
        Dim xmlDoc_cur As New XmlDocument
        ' Zero-based position of the current AddressRange node. It serves both as the list index
        ' and, plus one, as the entry's Index.
        Dim IpAddressCount As Integer

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CIPFiltering))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(DefaultXmlNode.OuterXml))
        If (obj IsNot Nothing) Then
            ' The whole IPFiltering object is replaced before the loop, so AddressRangeList.Item
            ' below indexes into the list the serializer has just built from the same XML.
            DeviceNetworkSetting.IPFiltering = CType(obj, DataObjectV74.Device.AdminSetting.Network.CIPFiltering)
            '定型部分を除く可変部分をObjectに変換
            IpAddressCount = 0
            ' The path is anchored step by step under PacketFiltering, so AddressRange elements
            ' elsewhere are ignored. With no matches the loop does nothing and True is still
            ' returned.
            XmlNodes = xmlDoc.SelectNodes("//Filtering/PacketFiltering/AddressRangeList/AddressRange")
            ' Nodes and list entries are paired by position, so the list must hold at least as
            ' many entries as there are AddressRange nodes; Item with a larger index throws.
            For Each XmlNode In XmlNodes
                xmlDoc_cur.LoadXml(XmlNode.OuterXml)
                With DeviceNetworkSetting.IPFiltering.PacketFiltering
                    ' Index is one-based and positional, whatever the XML held: the third
                    ' AddressRange node, at IpAddressCount 2, gets "3".
                    .AddressRangeList.Item(IpAddressCount).Index = (IpAddressCount + 1).ToString
                    ' Enable, AddressInOut, AddressType and AddressPolicy are required in every
                    ' range. If one is missing, InnerText is read from Nothing and the exception
                    ' leaves the function, since there is no Try.
                    .AddressRangeList.Item(IpAddressCount).Enable = xmlDoc_cur.SelectSingleNode("//Enable").InnerText
                    .AddressRangeList.Item(IpAddressCount).AddressInOut = xmlDoc_cur.SelectSingleNode("//AddressInOut").InnerText
                    .AddressRangeList.Item(IpAddressCount).AddressType = xmlDoc_cur.SelectSingleNode("//AddressType").InnerText
                    ' AddressType is compared case-sensitively with IPv4, IPv6 and Mac. Any other
                    ' value skips the address fields and leaves EditFlag as the serializer set it.
                    If .AddressRangeList.Item(IpAddressCount).AddressType = "IPv4" Then
                        .AddressRangeList.Item(IpAddressCount).IPv4Address.StartAddress = xmlDoc_cur.SelectSingleNode("//IPv4Address/StartAddress").InnerText
                        .AddressRangeList.Item(IpAddressCount).IPv4Address.EndAddress = xmlDoc_cur.SelectSingleNode("//IPv4Address/EndAddress").InnerText
                        ' Only StartAddress decides registration. An IPv4 range with an empty
                        ' StartAddress is NotRegistered even if EndAddress holds text, and a
                        ' non-empty StartAddress is Registered.
                        If (.AddressRangeList.Item(IpAddressCount).IPv4Address.StartAddress.Equals(String.Empty)) Or (.AddressRangeList.Item(IpAddressCount).IPv4Address.StartAddress.Equals("")) Then
                            .AddressRangeList.Item(IpAddressCount).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Else
                            .AddressRangeList.Item(IpAddressCount).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                        End If
                    ElseIf .AddressRangeList.Item(IpAddressCount).AddressType = "IPv6" Then
                        ' An IPv6 entry carries a single address string, the InnerText of the
                        ' whole IPv6Address element, which includes the text of any child
                        ' elements.
                        .AddressRangeList.Item(IpAddressCount).IPv6Address = xmlDoc_cur.SelectSingleNode("//IPv6Address").InnerText
                        If (.AddressRangeList.Item(IpAddressCount).IPv6Address.Equals(String.Empty)) Or (.AddressRangeList.Item(IpAddressCount).IPv6Address.Equals("")) Then
                            .AddressRangeList.Item(IpAddressCount).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Else
                            .AddressRangeList.Item(IpAddressCount).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                        End If
                    ElseIf .AddressRangeList.Item(IpAddressCount).AddressType = "Mac" Then
                        ' Mac entries follow the same rule: Registered when the MacAddress text is
                        ' non-empty, NotRegistered otherwise.
                        .AddressRangeList.Item(IpAddressCount).MacAddress = xmlDoc_cur.SelectSingleNode("//MacAddress").InnerText
                        If (.AddressRangeList.Item(IpAddressCount).MacAddress.Equals(String.Empty)) Or (.AddressRangeList.Item(IpAddressCount).MacAddress.Equals("")) Then
                            .AddressRangeList.Item(IpAddressCount).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Else
                            .AddressRangeList.Item(IpAddressCount).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                        End If
                    End If
                    ' AddressPolicy is read for every range after the type branch, whatever
                    ' AddressType held.
                    .AddressRangeList.Item(IpAddressCount).AddressPolicy = xmlDoc_cur.SelectSingleNode("//AddressPolicy").InnerText
                    ' Advancing only here keeps the list index aligned with the node sequence for
                    ' the next AddressRange.
                    IpAddressCount = IpAddressCount + 1
                End With
            Next
            ' True once every range has been copied. A failure part way throws instead, leaving
            ' the earlier entries already rewritten.
            Return True

        Else
            ' This runs only when Deserialize returns Nothing, in which case IPFiltering keeps its
            ' previous object.
            Return False
        End If
    End Function

#End Region

#Region "Network:FtpClient"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String,
                                                             ByVal MessageNamespace As String,
                                                             ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' This follows the same pattern as Bonjour: the first FtpClient element anywhere in the
        ' message is used, and it must be present.
        XmlNode = doc.SelectSingleNode("//FtpClient")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CFtpClient))
        ' Only the element's own OuterXml is deserialized, so sibling sections of the message
        ' never reach CFtpClient.
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The prior FtpClient object is dropped, and any reference to it held elsewhere will
            ' not see the new values.
            DeviceNetworkSetting.FtpClient = CType(obj, DataObjectV74.Device.AdminSetting.Network.CFtpClient)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:FtpServer"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String,
                                                        ByVal MessageNamespace As String,
                                                        ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' XPath names are case-sensitive, so only an element named exactly Ftpd is found. A
        ' differently spelled element leaves XmlNode as Nothing and the next read throws.
        XmlNode = doc.SelectSingleNode("//Ftpd")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CFtpd))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The FTP server section is replaced as a whole, just as the FTP client section is by
            ' the function above.
            DeviceNetworkSetting.Ftpd = CType(obj, DataObjectV74.Device.AdminSetting.Network.CFtpd)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:Ipp"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String,
                                                       ByVal MessageNamespace As String,
                                                       ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' The first Ipp element in document order is taken, and the message must contain one.
        XmlNode = doc.SelectSingleNode("//Ipp")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CIpp))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The Ipp section is replaced by the newly deserialized object; no field of the old
            ' one is carried over.
            DeviceNetworkSetting.Ipp = CType(obj, DataObjectV74.Device.AdminSetting.Network.CIpp)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:Http"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String,
                                                        ByVal MessageNamespace As String,
                                                        ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' XPath compares the full element name, so //Http matches only an element named Http and
        ' not longer names that begin with it.
        XmlNode = doc.SelectSingleNode("//Http")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CHttp))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The HTTP section is swapped for the deserialized object. Settings missing from the
            ' XML take that type's defaults, not the earlier values.
            DeviceNetworkSetting.Http = CType(obj, DataObjectV74.Device.AdminSetting.Network.CHttp)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:LDAP"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String,
                                                        ByVal MessageNamespace As String,
                                                        ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' The Ldap element is required, as with the other single-object sections; there is no
        ' presence check before OuterXml is read.
        XmlNode = doc.SelectSingleNode("//Ldap")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CLdap))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The LDAP section is replaced outright after a successful deserialization.
            DeviceNetworkSetting.Ldap = CType(obj, DataObjectV74.Device.AdminSetting.Network.CLdap)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:Lpr"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String,
                                                       ByVal MessageNamespace As String,
                                                       ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' The Lpr element is located at any depth, and its first occurrence is the one
        ' deserialized.
        XmlNode = doc.SelectSingleNode("//Lpr")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CLpr))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The Lpr section is replaced with the deserialized object.
            DeviceNetworkSetting.Lpr = CType(obj, DataObjectV74.Device.AdminSetting.Network.CLpr)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:MailReceive"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String,
                                                               ByVal MessageNamespace As String,
                                                               ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' //MailReceive matches only that exact name, so a MailReceiveSmtp element is never picked
        ' up here; it is handled by the next function.
        XmlNode = doc.SelectSingleNode("//MailReceive")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CMailReceive))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The MailReceive section is replaced; MailReceiveSmtp is a separate property and
            ' stays untouched.
            DeviceNetworkSetting.MailReceive = CType(obj, DataObjectV74.Device.AdminSetting.Network.CMailReceive)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:MailReceiveSmtp"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String,
                                                                   ByVal MessageNamespace As String,
                                                                   ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' The first MailReceiveSmtp element is required, otherwise OuterXml below throws
        ' NullReferenceException.
        XmlNode = doc.SelectSingleNode("//MailReceiveSmtp")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CMailReceiveSmtp))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The SMTP receive section is replaced as a whole.
            DeviceNetworkSetting.MailReceiveSmtp = CType(obj, DataObjectV74.Device.AdminSetting.Network.CMailReceiveSmtp)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:MailSend"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String,
                                                            ByVal MessageNamespace As String,
                                                            ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' The MailSend element must be present in the message for the deserialization below.
        XmlNode = doc.SelectSingleNode("//MailSend")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CMailSend))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The mail send section is replaced with the deserialized object.
            DeviceNetworkSetting.MailSend = CType(obj, DataObjectV74.Device.AdminSetting.Network.CMailSend)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:NetworkFax"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String,
                                                              ByVal MessageNamespace As String,
                                                              ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' The NetworkFax element is found at any depth and must exist.
        XmlNode = doc.SelectSingleNode("//NetworkFax")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CNetworkFax))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The network fax section is replaced as a whole.
            DeviceNetworkSetting.NetworkFax = CType(obj, DataObjectV74.Device.AdminSetting.Network.CNetworkFax)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:ntp"

    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String,
                                                       ByVal MessageNamespace As String,
                                                       ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' Only an element named Ntp, with that exact casing, is matched.
        XmlNode = doc.SelectSingleNode("//Ntp")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CNtp))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The NTP section is replaced by the deserialized object.
            DeviceNetworkSetting.Ntp = CType(obj, DataObjectV74.Device.AdminSetting.Network.CNtp)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:OpenApi"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String,
                                                       ByVal MessageNamespace As String,
                                                       ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' The element name OpenApi differs from the type name COpenAPISetting, so the type's XML
        ' root mapping must name OpenApi for Deserialize to accept it.
        XmlNode = doc.SelectSingleNode("//OpenApi")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.COpenAPISetting))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The result is stored in OpenApiSetting, whose name differs from the element's.
            DeviceNetworkSetting.OpenApiSetting = CType(obj, DataObjectV74.Device.AdminSetting.Network.COpenAPISetting)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "network:RawPort"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String,
                                                       ByVal MessageNamespace As String,
                                                       ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)
        ' Unlike the single-object readers, this one checks for a missing RawPort element and
        ' reports it as False before anything is changed.
        If doc.SelectSingleNode("//RawPort") Is Nothing Then
            Return False
        End If

        '変換XML
        Dim xmlNodes As XmlNodeList = doc.SelectNodes("//RawPort/PortInfoList/PortInfo")

        DeviceNetworkSetting.RawPort.PortSettingList = Nothing

        ' The port list is always rebuilt from scratch, so ports from an earlier call are
        ' discarded rather than merged.
        DeviceNetworkSetting.RawPort.PortSettingList = New CPortSettingList

        ' Each PortInfo under RawPort/PortInfoList becomes one CPortSetting, in document order.
        ' With no such elements the list stays empty and True is returned.
        For Each xmlNode As XmlNode In xmlNodes
            Dim portInfoSetting As New CPortSetting

            ' A PortInfo element is deserialized as CPortSetting, so that type's XML root mapping
            ' must accept the PortInfo name, or Deserialize throws.
            Dim xmlPortInfoSerial As New XmlSerializer(GetType(CPortSetting))
            Dim obj As Object = xmlPortInfoSerial.Deserialize(New StringReader(xmlNode.OuterXml))

            If (obj IsNot Nothing) Then
                portInfoSetting = CType(obj, CPortSetting)
            Else
                ' Returning here leaves PortSettingList holding only the ports added before this
                ' element.
                Return False
            End If
            DeviceNetworkSetting.RawPort.PortSettingList.Add(portInfoSetting)

        Next
        Return True

    End Function
#End Region

#Region "Network:SLP"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String,
                                                       ByVal MessageNamespace As String,
                                                       ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' The first Slp element in the message is taken, and it must exist.
        XmlNode = doc.SelectSingleNode("//Slp")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CSlp))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The SLP section is replaced with the deserialized object.
            DeviceNetworkSetting.Slp = CType(obj, DataObjectV74.Device.AdminSetting.Network.CSlp)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:S/MIME"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String,
                                                         ByVal MessageNamespace As String,
                                                         ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' The Smime element maps to CSmimeSetting. As with OpenApi, that type's root mapping must
        ' accept the Smime name.
        XmlNode = doc.SelectSingleNode("//Smime")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CSmimeSetting))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The S/MIME section is replaced outright when deserialization yields an object.
            DeviceNetworkSetting.Smime = CType(obj, DataObjectV74.Device.AdminSetting.Network.CSmimeSetting)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Network:Snmp"
    ''' <summary>
    ''' DeviceNetworkSettingの設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="DeviceNetworkSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String,
                                                        ByVal MessageNamespace As String,
                                                        ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim _refMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        _refMgr.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' The Snmp element is required; a message without one throws when OuterXml is read below.
        XmlNode = doc.SelectSingleNode("//Snmp")

        'Objectに変換
        Dim xmlSerial As New XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Network.CSnmp))
        Dim obj As Object = xmlSerial.Deserialize(New StringReader(XmlNode.OuterXml))

        If (obj IsNot Nothing) Then
            ' The SNMP section is replaced with the deserialized object, and True tells the caller
            ' the section was taken over.
            DeviceNetworkSetting.Snmp = CType(obj, DataObjectV74.Device.AdminSetting.Network.CSnmp)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#End Region

End Class
End Namespace
