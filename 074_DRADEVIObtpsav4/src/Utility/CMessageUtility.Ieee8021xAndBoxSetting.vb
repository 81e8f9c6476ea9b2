' Reads device settings out of XML response messages into settings objects, and writes settings
' and address-book deletions back out as text or files. Each Set… function loads the whole message
' into an XmlDocument and checks that a section element exists. It then copies child text values
' into members of the object passed ByRef, returning False when the section is missing or, inside
' its Try block, when any step throws. The Get… functions turn settings objects into XML text,
' either through CXmlSerializeUtility or by building a Box fragment by hand. The Make…ForDelete
' functions write a package file holding the records flagged Deleted, and fill a table that maps
' each record's 1-based position to the entry's number.
#Region " Imports "

Imports System.Xml
Imports System.Text
Imports DRADEVIO.bt.psa.v4.Common.Utility
Imports DRADEVIO.bt.psa.v4.ApplicationLog.Utility
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataConvertV55

#End Region

Namespace Utility

#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返さない
#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返さない
    Partial Public Class CMessageUtility

#Region " EnableFunctionInfo2 "

        ''' <summary>
        ''' Only the response element is looked up through the "m" prefix, so it must be in
        ''' MessageNamespace. Every other path here uses unprefixed names, which in XPath match only
        ''' elements in no namespace. There is no Try block, so malformed XML, a missing
        ''' DeviceSerialNumber text or an unmatched index throws to the caller instead of returning
        ''' False.
        ''' </summary>
        Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As Device.AdminInfo.CEnableFunctionInfo2) As Boolean
            Dim cnt As Integer
            Dim oNode As XmlNode
            Dim xml As XmlDocument

            xml = New XmlDocument
            xml.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            oNode = xml.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", nsmgr)

            ' A missing response element returns False before EnableFunctionInfo is changed at
            ' all.
            If oNode Is Nothing = True Then
                Return False
            End If

            'SerialNumber
            EnableFunctionInfo.DeviceSerialNumber = xml.SelectSingleNode("//DeviceSerialNumber/text()").Value

            ' This fresh instance is replaced on every loop pass, so it is what remains only when
            ' the message has no FunctionBitStatus elements.
            EnableFunctionInfo.FunctionBitStatus = New Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus()
            Dim oFunctionBitStatusNodeList As XmlNodeList
            oFunctionBitStatusNodeList = xml.SelectNodes("//FunctionBitStatus")
            ' cnt pairs the Nth FunctionBitStatus element with the Nth FunctionCode and WaitReboot
            ' text found in the document.
            cnt = 0
            For Each oFunctionBitStatusNode As XmlNode In oFunctionBitStatusNodeList
                Dim oFunctionBitStatus As New Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
                ' The path starts with //, so it searches the whole document rather than this
                ' node, and Item(cnt) takes the cnt-th match in document order. If one
                ' FunctionBitStatus lacks a FunctionCode text, the list is shorter than the
                ' element count: Item returns Nothing for the last index and reading Value throws.
                oFunctionBitStatus.FunctionCode = oFunctionBitStatusNode.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(cnt).Value
                oFunctionBitStatus.WaitReboot = oFunctionBitStatusNode.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(cnt).Value
                ' Each pass overwrites the property with a copy, so with elements A then B (cnt 0
                ' then 1) only B's copy is left after the loop.
                EnableFunctionInfo.FunctionBitStatus = oFunctionBitStatus.Copy()
                cnt = cnt + 1
            Next
            Return True
        End Function
        ''' <summary>
        ''' LoadXml runs before the Try, so malformed XML throws to the caller. After that, any
        ''' exception is caught and becomes False, including one from a Nothing sub-object such as
        ''' Supplicant, EapTtls or ServerCertificate when its value is present. Members written
        ''' before the failure keep their new values, so False can leave DeviceNetworkSetting partly
        ''' updated.
        ''' </summary>
        Public Shared Function SetIeee8021xSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xml As New XmlDocument
            xml.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim Ieee8021x As XmlNode
            Try
                ' The check only needs an Ieee8021x element somewhere in the message; the paths
                ' below are not scoped under it.
                Ieee8021x = xml.SelectSingleNode("//Ieee8021x")

                If Ieee8021x Is Nothing = True Then
                    Return False
                End If

                ' //Enable matches the first Enable text anywhere in document order, which could
                ' be the ClientCertificate one if it comes first. If there is none, Value on
                ' Nothing throws and the catch returns False before anything has changed.
                DeviceNetworkSetting.Ieee8021x.Enable = xml.SelectSingleNode("//Enable/text()").Value

                ' 追加項目
                If xml.SelectSingleNode("//Supplicant/UserID/text()") IsNot Nothing Then
                    ' Each optional value is first tested for a text node, so an absent or empty
                    ' element leaves the existing member as it was rather than handing Nothing to
                    ' isNullStr.
                    DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr(xml.SelectSingleNode("//Supplicant/UserID/text()"))
                End If

                ' 追加項目
                If xml.SelectSingleNode("//Supplicant/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr(xml.SelectSingleNode("//Supplicant/Password/text()"))
                End If

                If xml.SelectSingleNode("//Supplicant/EapType/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr(xml.SelectSingleNode("//Supplicant/EapType/text()"))
                End If

                ' 追加項目
                If xml.SelectSingleNode("//EapTtls/UserID/text()") IsNot Nothing Then
                    ' EapTtls paths match anywhere in the document, not only under Supplicant, yet
                    ' the values are stored in Supplicant.EapTtls.
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = isNullStr(xml.SelectSingleNode("//EapTtls/UserID/text()"))
                End If

                ' 追加項目
                If xml.SelectSingleNode("//EapTtls/Protocol/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = isNullStr(xml.SelectSingleNode("//EapTtls/Protocol/text()"))
                End If

                If xml.SelectSingleNode("//Supplicant/ServerID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = isNullStr(xml.SelectSingleNode("//Supplicant/ServerID/text()"))
                End If

                ' Scoping this path to ClientCertificate keeps it apart from the top-level Enable
                ' read earlier, though that earlier read is not scoped the same way.
                If xml.SelectSingleNode("//ClientCertificate/Enable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = isNullStr(xml.SelectSingleNode("//ClientCertificate/Enable/text()"))
                End If

                If xml.SelectSingleNode("//Supplicant/EncryptionStrength/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = isNullStr(xml.SelectSingleNode("//Supplicant/EncryptionStrength/text()"))
                End If

                ' ServerCertificate 追加項目
                If xml.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") IsNot Nothing Then
                    ' The three ServerCertificate values are checked and copied independently, so
                    ' a message may carry any subset of them.
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = isNullStr(xml.SelectSingleNode("//ServerCertificate/ExpirationDate/text()"))
                End If

                ' ServerCertificate 追加項目
                If xml.SelectSingleNode("//ServerCertificate/CN/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = isNullStr(xml.SelectSingleNode("//ServerCertificate/CN/text()"))
                End If

                ' ServerCertificate 追加項目
                If xml.SelectSingleNode("//ServerCertificate/Chain/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = isNullStr(xml.SelectSingleNode("//ServerCertificate/Chain/text()"))
                End If

                ' 追加項目
                DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr(xml.SelectSingleNode("//LanStop/text()"))

                ' LanStop, just above, is read with no presence check, so when its text is missing
                ' isNullStr receives Nothing and its result is still stored before True is
                ' returned.
                Return True

            Catch ex As Exception
                Ieee8021x = Nothing
                Return False
            End Try

        End Function

#End Region

#Region " CertificateVerification "

        ''' <summary>
        ''' CertificateVerificationを取得するメソッド。
        ''' </summary>
        Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Follows the same pattern as SetIeee8021xSettingEnable. LoadXml runs outside the Try,
            ' then come the section check, one required Enable value and the optional values, and
            ' any exception inside the Try becomes False.
            Dim xml As New XmlDocument
            xml.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim CertificateVerification As XmlNode
            Try
                CertificateVerification = xml.SelectSingleNode("//CertificateVerificationSetting")

                If CertificateVerification Is Nothing = True Then
                    Return False
                End If

                ' Enable is required and scoped under CertificateVerificationSetting. If it is
                ' missing, Value on Nothing throws and the catch returns False with nothing
                ' changed.
                DeviceNetworkSetting.CertificateVerification.Enable = xml.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value

                ' 追加項目
                If xml.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(xml.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
                End If

                If xml.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(xml.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
                End If

                ' Proxy 追加項目
                If xml.SelectSingleNode("//Proxy/ServerAddress/text()") IsNot Nothing Then
                    ' Proxy paths are not scoped under CertificateVerificationSetting, so a Proxy
                    ' element elsewhere in the message also matches; SelectSingleNode takes the
                    ' first one in document order.
                    DeviceNetworkSetting.CertificateVerification.Proxy.ServerAddress = isNullStr(xml.SelectSingleNode("//Proxy/ServerAddress/text()"))
                End If

                ' Proxy 追加項目
                If xml.SelectSingleNode("//Proxy/PortNo/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.PortNo = isNullStr(xml.SelectSingleNode("//Proxy/PortNo/text()"))
                End If

                ' Proxy 追加項目
                If xml.SelectSingleNode("//Proxy/UserName/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.UserName = isNullStr(xml.SelectSingleNode("//Proxy/UserName/text()"))
                End If

                ' Proxy 追加項目
                If xml.SelectSingleNode("//Proxy/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.Password = isNullStr(xml.SelectSingleNode("//Proxy/Password/text()"))
                End If

                ' Proxy 追加項目
                If xml.SelectSingleNode("//Proxy/AddressNotUsed/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.AddressNotUsed = isNullStr(xml.SelectSingleNode("//Proxy/AddressNotUsed/text()"))
                End If

                Return True

            Catch ex As Exception
                CertificateVerification = Nothing
                Return False
            End Try

        End Function

#End Region

#Region " Ieee8021x "

        ''' <summary>
        ''' シリアライズされたIeee8021xをxmlに変換するメソッド。
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Any failure during serialization is swallowed and Nothing is returned, including the
            ' case where target itself is Nothing, so callers must test for Nothing before using
            ' the text.
            Try
                Return CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(Device.AdminSetting.Network.CIeee8021x), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

#End Region

#Region " CertificateVerification "

        ''' <summary>
        ''' シリアライズされたCertificateVerificationをxmlに変換するメソッド。
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                ' Same contract as the Ieee8021x serializer: the text comes from
                ' CXmlSerializeUtility using the CCertificateVerification type and the given
                ' namespace, and any exception yields Nothing.
                Return CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(Device.AdminSetting.Network.CCertificateVerification), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

#End Region

#Region " 永続設定 "

        ''' <summary>
        ''' 永続設定を取得するメソッド。
        ''' </summary>
        ''' <param name="xmlMessage">永続設定のメッセージを設定する文字列。</param>
        ''' <param name="Box">Box</param>
        ''' <returns>永続設定を取得できた場合、True</returns>
        Public Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                      ByRef Box As Device.AdminSetting.Permanent.CBox) As Boolean
            ' LoadXml precedes the Try, so malformed input throws to the caller. Box.UsbList must
            ' already exist whenever a Usb element is present, otherwise the assignment throws and
            ' False is returned.
            Dim xml As New XmlDocument
            xml.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                node = xml.SelectSingleNode("//Box")
                ' A missing Box element returns False with Box untouched.
                If node Is Nothing = True Then Return False


                ' UsbList 
                node = xml.SelectSingleNode("//UsbList/ScanToUsb")
                ' Unlike the other readers, this checks for the element rather than its text, so
                ' an empty element such as <ScanToUsb/> passes the check and isNullStr receives
                ' Nothing.
                If node Is Nothing = False Then
                    ' nsmgr is passed here, but the path has no prefix, so it still matches only
                    ' no-namespace elements, the same as the check above.
                    Box.UsbList.ScanToUsb = isNullStr(xml.SelectSingleNode("//UsbList/ScanToUsb/text()", nsmgr))
                End If

                node = xml.SelectSingleNode("//UsbList/UsbPrint")
                If node Is Nothing = False Then
                    Box.UsbList.UsbPrint = isNullStr(xml.SelectSingleNode("//UsbList/UsbPrint/text()", nsmgr))
                End If

                node = xml.SelectSingleNode("//UsbList/UsbToBox")
                If node Is Nothing = False Then
                    Box.UsbList.UsbToBox = isNullStr(xml.SelectSingleNode("//UsbList/UsbToBox/text()", nsmgr))
                End If


                Return True

            Catch ex As Exception
                node = Nothing
                Return False

            End Try
        End Function

        ''' <summary>
        ''' 永続設定を取得するメソッド
        ''' </summary>
        ''' <param name="xmlMessage">永続設定を設定する文字列。</param>
        ''' <param name="SystemConnection">永続設定</param>
        ''' <returns>永続設定を取得できた場合、True</returns>
        Public Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                          ByRef SystemConnection As Device.AdminSetting.DetailInfo.CSystemConnection) As Boolean
            ' Copies PrefixSuffix and MobilePrint only when each has text under a SystemConnection
            ' element. A missing value leaves that member as it was, and True is still returned;
            ' only a missing SystemConnection element or an exception gives False.
            Dim xml As New XmlDocument
            xml.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim SysConnection As XmlNode
            Try

                SysConnection = xml.SelectSingleNode("//SystemConnection")

                If SysConnection Is Nothing = True Then
                    Return False
                End If


                If xml.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") IsNot Nothing Then
                    SystemConnection.PrefixSuffix = isNullStr(xml.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
                End If

                If xml.SelectSingleNode("//SystemConnection/MobilePrint/text()") IsNot Nothing Then
                    SystemConnection.MobilePrint = isNullStr(xml.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
                End If

                Return True

            Catch ex As System.Exception
                SysConnection = Nothing
                Return False

            End Try
        End Function

        ''' <summary>
        ''' Bmlinks設定を取得するメソッド
        ''' </summary>
        ''' <param name="xmlMessage">Bmlinks設定を設定する文字列。</param>
        ''' <param name="Bmlinks">Bmlinks設定</param>
        ''' <returns>Bmlinks設定を取得できた場合、True</returns>
        Public Shared Function SetBmlinksSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                  ByRef Bmlinks As Device.AdminSetting.Network.CBmlinksSetting) As Boolean
            ' Requires a BmlinksSetting element. Each of its twelve optional values is copied only
            ' when it has text, and True is returned even when none of them do. A failure partway
            ' leaves the earlier members updated and returns False.
            Dim xml As New XmlDocument
            xml.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim Bmlinks_member As XmlNode
            Try

                Bmlinks_member = xml.SelectSingleNode("//BmlinksSetting")

                If Bmlinks_member Is Nothing = True Then
                    Return False
                End If


                If xml.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") IsNot Nothing Then
                    Bmlinks.EnableBmlinks = isNullStr(xml.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
                End If

                If xml.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") IsNot Nothing Then
                    Bmlinks.EnablePrintSsl = isNullStr(xml.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
                End If

                If xml.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") IsNot Nothing Then
                    Bmlinks.SoapPortNo = isNullStr(xml.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
                End If

                If xml.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") IsNot Nothing Then
                    Bmlinks.TiffPortNo = isNullStr(xml.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
                End If

                If xml.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") IsNot Nothing Then
                    Bmlinks.SoapSslPortNo = isNullStr(xml.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
                End If

                If xml.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") IsNot Nothing Then
                    Bmlinks.TiffSslPortNo = isNullStr(xml.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
                End If

                If xml.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") IsNot Nothing Then
                    Bmlinks.ClientRequestTimeOut = isNullStr(xml.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
                End If

                If xml.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") IsNot Nothing Then
                    Bmlinks.ClientResponseTimeOut = isNullStr(xml.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
                End If

                If xml.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") IsNot Nothing Then
                    Bmlinks.AdvertiseCacheMaxAge = isNullStr(xml.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
                End If

                If xml.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") IsNot Nothing Then
                    Bmlinks.PrintServiceName = isNullStr(xml.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
                End If

                If xml.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") IsNot Nothing Then
                    Bmlinks.FriendlyName = isNullStr(xml.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
                End If

                If xml.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") IsNot Nothing Then
                    Bmlinks.EnableNotification = isNullStr(xml.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
                End If


                ' SetupInfo is optional and is searched anywhere in the document, not only inside
                ' BmlinksSetting. Its values go into Bmlinks.SetupInfo, which must already exist
                ' if any of them are present, or the catch returns False.
                Dim SetupInfo_member As XmlNode = xml.SelectSingleNode("//SetupInfo")

                If SetupInfo_member Is Nothing = False Then
                    If xml.SelectSingleNode("//SetupInfo/Country/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Country = isNullStr(xml.SelectSingleNode("//SetupInfo/Country/text()"))
                    End If

                    If xml.SelectSingleNode("//SetupInfo/Organization/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Organization = isNullStr(xml.SelectSingleNode("//SetupInfo/Organization/text()"))
                    End If

                    If xml.SelectSingleNode("//SetupInfo/Branch/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Branch = isNullStr(xml.SelectSingleNode("//SetupInfo/Branch/text()"))
                    End If

                    If xml.SelectSingleNode("//SetupInfo/Building/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Building = isNullStr(xml.SelectSingleNode("//SetupInfo/Building/text()"))
                    End If

                    If xml.SelectSingleNode("//SetupInfo/Floor/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Floor = isNullStr(xml.SelectSingleNode("//SetupInfo/Floor/text()"))
                    End If

                    If xml.SelectSingleNode("//SetupInfo/Block/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Block = isNullStr(xml.SelectSingleNode("//SetupInfo/Block/text()"))
                    End If
                End If


                Return True

            Catch ex As System.Exception
                Bmlinks_member = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' SSDP設定を取得するメソッド
        ''' </summary>
        ''' <param name="xmlMessage">設定を設定する文字列。</param>
        ''' <param name="Ssdp">設定</param>
        ''' <returns>設定を取得できた場合、True</returns>
        Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                  ByRef Ssdp As Device.AdminSetting.Network.CSsdpSetting) As Boolean
            ' Same shape as SetBmlinksSetting, for an SsdpSetting element with two optional
            ' values. A missing SsdpSetting returns False with Ssdp untouched.
            Dim xml As New XmlDocument
            xml.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim Bmlinks_member As XmlNode
            Try

                Bmlinks_member = xml.SelectSingleNode("//SsdpSetting")

                If Bmlinks_member Is Nothing = True Then
                    Return False
                End If


                If xml.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") IsNot Nothing Then
                    Ssdp.EnableSsdp = isNullStr(xml.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
                End If

                If xml.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") IsNot Nothing Then
                    Ssdp.MulticastTtlValue = isNullStr(xml.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
                End If


                Return True

            Catch ex As System.Exception
                Bmlinks_member = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 永続設定電文作成メソッド
        ''' </summary>
        ''' <returns>作成した電文</returns>
        Public Shared Function GetPermanentSettingBoxMessage(ByVal Box As Device.AdminSetting.Permanent.CBox, ByVal MessageNamespace As String) As String
            ' Builds the fragment by hand with the same element names and order that
            ' SetBoxPermanentSetting reads:
            ' <Box><UsbList><ScanToUsb>…</ScanToUsb><UsbPrint>…</UsbPrint><UsbToBox>…</UsbToBox></UsbList></Box>.
            ' No namespace or XML declaration is written.
            Dim Messages As New StringBuilder

            ' Usb
            Messages.Append("<Box><UsbList>")
            ' Each value goes through ToSafeHtml before it is placed between its tags. There is no
            ' Try block, so a Nothing Box or UsbList throws to the caller.
            Messages.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
            Messages.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
            Messages.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
            Messages.Append("</UsbList></Box>")

            Return Messages.ToString
        End Function

#End Region

#Region " CollectionPackageDataForDelete "

        ''' <summary>
        ''' 削除アドレス帳個別パッケージデータ作成メソッド
        ''' </summary>
        Public Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, _
                                                            ByVal oAbbrCollection As Device.Address.CAbbrCollection, _
                                                            ByRef htIDTable As Hashtable) As Boolean
            ' Writes the file in this order: file header, an Abbr data header, the column header,
            ' one normalized record for each Deleted entry, then @End. The table returned through
            ' htIDTable lets a caller map record positions back to entry numbers.
            Dim sw As IO.StreamWriter = Nothing
            Dim cnt As Integer = 0

            Try
                Dim fhead As New FileHeader(OapMajor, OapMinor, productName)
                Dim dhead As New DataHeader(CCommon.DataTypeEnum.Abbr)
                ' htIDTable is replaced before the file is opened, so on any failure the caller
                ' gets a new table that is either empty or holds only the entries written so far.
                htIDTable = New Hashtable
                ' Passing False for append means an existing file at fileName is truncated and
                ' rewritten, not extended.
                sw = New IO.StreamWriter(fileName, False)
                sw.WriteLine(fhead.GetLine)
                sw.WriteLine(dhead.GetLine)
                sw.WriteLine(Device.Address.CAbbr.GetPackageHeader)
                For Each target As Device.Address.CAbbr In oAbbrCollection
                    ' Only entries flagged Deleted are written. A collection with none still
                    ' produces the headers and @End, an empty table and True.
                    If (target.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                        sw.WriteLine(normalizedForPackageData(target.GetPackageDataRecord))
                        ' cnt is raised before the store, so the keys are 1-based record
                        ' positions. For example, a non-Deleted entry followed by Deleted entries
                        ' numbered 5 and 9 gives the table {1: 5, 2: 9}, matching the order of the
                        ' records in the file.
                        cnt += 1
                        htIDTable(cnt) = target.AbbrNo
                    End If
                Next
                ' @End closes the record section. It is written only when every record was
                ' written, because an exception jumps straight to the catch.
                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                ' The file may be left partly written, without @End; the Finally block still
                ' closes it.
                Return False
            Finally
                ' Closing runs on both success and failure. An exception from Close itself is
                ' discarded, so it cannot replace the Boolean result already chosen.
                If sw Is Nothing = False Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' 削除グループアドレス帳個別パッケージデータ作成メソッド
        ''' </summary>
        Public Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                                                 ByVal oGroupAbbrCollection As Device.Address.CGroupAbbrCollection, _
                                                                 ByRef htIDTable As Hashtable) As Boolean
            ' Same file layout, overwrite behaviour and table rules as
            ' MakeAbbrPackageDataForDelete, but with a GroupAbbr data header and the CGroupAbbr
            ' column header.
            Dim sw As IO.StreamWriter = Nothing
            Dim cnt As Integer = 0

            Try
                Dim fhead As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim dhead As New DataHeader(CCommon.DataTypeEnum.GroupAbbr)
                htIDTable = New Hashtable
                sw = New IO.StreamWriter(fileName, False)
                sw.WriteLine(fhead.GetLine)
                sw.WriteLine(dhead.GetLine)
                sw.WriteLine(Device.Address.CGroupAbbr.GetPackageHeader)
                For Each target As Device.Address.CGroupAbbr In oGroupAbbrCollection
                    If (target.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                        sw.WriteLine(normalizedForPackageData(target.GetPackageDataRecord))
                        cnt += 1
                        ' The table maps each 1-based record position to GroupAbbrNo, so the
                        ' second deleted group written is stored under key 2.
                        htIDTable(cnt) = target.GroupAbbrNo
                    End If
                Next
                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False
            Finally
                If sw Is Nothing = False Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' 削除プログラムNo.キー個別パッケージデータ作成メソッド
        ''' </summary>
        Public Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                                               ByVal oProgramKeyCollection As Device.Address.CProgramKeyCollection, _
                                                               ByRef htIDTable As Hashtable) As Boolean
            ' Same file layout, overwrite behaviour and table rules as
            ' MakeAbbrPackageDataForDelete, but with a ProgramKey data header and the CProgramKey
            ' column header.
            Dim sw As IO.StreamWriter = Nothing
            Dim cnt As Integer = 0

            Try
                Dim fhead As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim dhead As New DataHeader(CCommon.DataTypeEnum.ProgramKey)
                htIDTable = New Hashtable
                sw = New IO.StreamWriter(fileName, False)
                sw.WriteLine(fhead.GetLine)
                sw.WriteLine(dhead.GetLine)
                sw.WriteLine(Device.Address.CProgramKey.GetPackageHeader)
                For Each target As Device.Address.CProgramKey In oProgramKeyCollection
                    If (target.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                        sw.WriteLine(normalizedForPackageData(target.GetPackageDataRecord))
                        cnt += 1
                        ' The table maps each record position to KeyNo. For example, the third
                        ' deleted key written is stored under 3, whatever its place in the whole
                        ' collection.
                        htIDTable(cnt) = target.KeyNo
                    End If
                Next
                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False
            Finally
                If sw Is Nothing = False Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If
            End Try
        End Function

#End Region


    End Class

End Namespace
