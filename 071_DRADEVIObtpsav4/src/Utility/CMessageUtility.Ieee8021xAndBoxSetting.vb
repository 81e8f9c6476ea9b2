' Converts between device XML messages and data objects, and writes package files that list
' address-book entries marked for deletion. Each Set method loads the caller's string into an
' XmlDocument, returns False when its root element is absent, then copies the text of the child
' elements it finds into the object the caller passes in. Child elements that are absent leave the
' existing field values unchanged. The Get methods go the other way: they serialize a data object
' or build a fragment by hand. The three Make…ForDelete methods write header lines, one record per
' entry marked Deleted and an "@End" line, and they fill a table that maps each record's position
' to the entry's number. Every member is Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports System.Text
Imports System.IO
Imports System.Xml

Namespace Utility
    Partial Public Class CMessageUtility

#Region "メソッド(public)"

#Region "SetAddress"

#Region "SetAddress#1_Public"

#Region "SetEnableFunctionInfo2 送信メッセージを設定"
        ''' <summary>
        ''' 送信メッセージを設定する
        ''' </summary>
        ''' <param name="xmlMessage">[in]電文を含む文字列</param>
        ''' <param name="MessageNamespace">[in]XmlNamespace</param>
        ''' <param name="EnableFunctionInfo">[out]住所録アドレス情報の集合</param>
        ''' <returns>True:成功/False:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As Device.AdminInfo.CEnableFunctionInfo2) As Boolean

            'XMLデータをXmlDocumentオブジェクトへロード
            Dim xmlDoc As New XmlDocument
            ' Setting XmlResolver to Nothing before LoadXml stops the document from resolving
            ' external DTDs or entities. LoadXml runs before any Try, here and in every other Set
            ' method, so malformed or empty input throws XmlException to the caller instead of
            ' returning False.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを作成
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            'XmlNamespaceManagerオブジェクトへ名前空間情報を追加
            nsmgr.AddNamespace("m", MessageNamespace)

            'データがない場合、return false;
            Dim oTargetNode As XmlNode = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", nsmgr)
            ' Only this root query uses the "m" prefix. The later paths have no prefix, so they
            ' match only elements in no namespace. DeviceSerialNumber must then have text, because
            ' its .Value is read without a check and nothing here catches the exception.
            If oTargetNode Is Nothing Then
                Return False
            End If

            '各要素を設定
            EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value

            ' The property starts as a fresh instance. A message with no FunctionBitStatus
            ' elements therefore leaves it empty instead of keeping the caller's earlier value.
            EnableFunctionInfo.FunctionBitStatus = New Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus()
            Dim intCount As Integer = 0
            Dim Node As Xml.XmlNode
            Dim FunctionBitStatus As Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            ' The "//" path visits every FunctionBitStatus element in document order, wherever it
            ' sits, not only those below the root node found above.
            For Each Node In xmlDoc.SelectNodes("//FunctionBitStatus")
                ' A new object for each element keeps one element's values from carrying over into
                ' the next.
                FunctionBitStatus = New Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus()
                ' Both values are read from this FunctionBitStatus only. One without a FunctionCode
                ' or WaitReboot text makes the .Value access throw out of this method, because
                ' there is no Try here.
                FunctionBitStatus.FunctionCode = Node.SelectSingleNode("FunctionCode/text()").Value
                FunctionBitStatus.WaitReboot = Node.SelectSingleNode("WaitReboot/text()").Value

                ' Each pass replaces the property with the Copy() of the current element's object,
                ' so after the loop it holds the last element's values. For example, elements with
                ' FunctionCode "A" then "B" leave FunctionCode "B".
                EnableFunctionInfo.FunctionBitStatus = FunctionBitStatus.Copy()
                intCount += 1
            Next

            ' Once the root exists there is no False path left: the method either returns True
            ' here or throws.
            Return True
        End Function
#End Region

#Region " SetDeviceNetworkSetting Ieee8021x : Xml -> DataObject "
        ''' <summary>
        ''' SetDeviceNetworkSetting Ieee8021x : Xml -> DataObject
        ''' </summary>
        ''' <param name="xmlMessage">[IN]Xml文字列</param>
        ''' <param name="MessageNamespace">[IN]XmlNamespace</param>
        ''' <param name="DeviceNetworkSetting">[OUT]設定対象のDataObject</param>
        ''' <returns>True:成功, False:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetIeee8021xSettingEnable( _
                ByVal xmlMessage As String, _
                ByVal MessageNamespace As String, _
                ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting _
            ) As Boolean

            'XMLデータをXmlDocumentオブジェクトへロード
            Dim xmlDoc As New XmlDocument
            ' Loading works as in SetEnableFunctionInfo2, again outside the Try, so only failures
            ' after loading are turned into False.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを作成
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            'XmlNamespaceManagerオブジェクトへ名前空間情報を追加
            nsmgr.AddNamespace("m", MessageNamespace)

            '各ノードのSelect
            Dim oTargetNode As XmlNode
            Try
                ' This check and every read below use unprefixed "//" paths, so they match
                ' unqualified elements at any depth, and nsmgr is never consulted.
                oTargetNode = xmlDoc.SelectSingleNode("//Ieee8021x")
                If oTargetNode Is Nothing Then
                    Return False
                End If

                ' "//Enable/text()" takes the first Enable text in document order, and that
                ' includes ClientCertificate/Enable, so the message has to place the Ieee8021x
                ' Enable first. A missing Enable throws on .Value, and the Catch returns False
                ' before any field has been changed.
                DeviceNetworkSetting.Ieee8021x.Enable = xmlDoc.SelectSingleNode("//Enable/text()").Value
                ' Each optional field is tested on its text node before it is read. An absent or
                ' empty element leaves the existing value in DeviceNetworkSetting as it was rather
                ' than clearing it.
                If xmlDoc.SelectSingleNode("//Supplicant/UserID/text()") IsNot Nothing Then
                    ' Writing into Supplicant and its nested EapTtls, ClientCertificate and
                    ' ServerCertificate objects requires them to exist already. If one is Nothing,
                    ' the assignment throws, the Catch returns False, and fields assigned before
                    ' that point stay changed.
                    DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/UserID/text()"))
                End If
                If xmlDoc.SelectSingleNode("//Supplicant/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/Password/text()"))
                End If
                If xmlDoc.SelectSingleNode("//Supplicant/EapType/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/EapType/text()"))
                End If
                ' The EapTtls and certificate paths are not anchored under Supplicant, so the
                ' first matching element anywhere in the message supplies these values.
                If xmlDoc.SelectSingleNode("//EapTtls/UserID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = isNullStr(xmlDoc.SelectSingleNode("//EapTtls/UserID/text()"))
                End If
                If xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = isNullStr(xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()"))
                End If
                If xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()"))
                End If
                If xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = isNullStr(xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()"))
                End If
                If xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()"))
                End If
                If xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()"))
                End If
                If xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()"))
                End If
                If xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()"))
                End If
                ' LanStop is the only field here assigned without a presence test. isNullStr
                ' receives whatever SelectSingleNode returns, Nothing included, and its result
                ' always overwrites the previous value.
                DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr(xmlDoc.SelectSingleNode("//LanStop/text()"))

                Return True
            Catch ex As Exception
                oTargetNode = Nothing
                Return False
            End Try
        End Function
#End Region

#Region " SetDeviceNetworkSetting CertificateVerification : Xml -> DataObject "
        ''' <summary>
        ''' SetDeviceNetworkSetting CertificateVerification : Xml -> DataObject
        ''' </summary>
        ''' <param name="xmlMessage">[IN]Xml文字列</param>
        ''' <param name="MessageNamespace">[IN]XmlNamespace</param>
        ''' <param name="DeviceNetworkSetting">[OUT]設定対象のDataObject</param>
        ''' <returns>True:成功, False:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetCertificateVerificationSettingEnable( _
                ByVal xmlMessage As String, _
                ByVal MessageNamespace As String, _
                ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting _
            ) As Boolean

            'XMLデータをXmlDocumentオブジェクトへロード
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを作成
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            'XmlNamespaceManagerオブジェクトへ名前空間情報を追加
            nsmgr.AddNamespace("m", MessageNamespace)

            '各ノードのSelect
            Dim oTargetNode As XmlNode
            Try
                ' The root is located with an unprefixed path at any depth, the same way as in the
                ' Ieee8021x reader.
                oTargetNode = xmlDoc.SelectSingleNode("//CertificateVerificationSetting")
                If oTargetNode Is Nothing Then
                    Return False
                End If

                ' Enable is read under CertificateVerificationSetting, and a missing one ends in
                ' the Catch with False.
                DeviceNetworkSetting.CertificateVerification.Enable = xmlDoc.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value
                ' TimeOut and ServiceAddress are anchored under CertificateVerificationSetting,
                ' while the Proxy paths below match a Proxy element anywhere in the document.
                If xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
                End If
                If xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
                End If
                ' CertificateVerification.Proxy must already exist when any Proxy text is present;
                ' otherwise the Catch returns False with the earlier fields already written.
                If xmlDoc.SelectSingleNode("//Proxy/ServerAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.ServerAddress = isNullStr(xmlDoc.SelectSingleNode("//Proxy/ServerAddress/text()"))
                End If
                If xmlDoc.SelectSingleNode("//Proxy/PortNo/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.PortNo = isNullStr(xmlDoc.SelectSingleNode("//Proxy/PortNo/text()"))
                End If
                If xmlDoc.SelectSingleNode("//Proxy/UserName/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.UserName = isNullStr(xmlDoc.SelectSingleNode("//Proxy/UserName/text()"))
                End If
                If xmlDoc.SelectSingleNode("//Proxy/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.Password = isNullStr(xmlDoc.SelectSingleNode("//Proxy/Password/text()"))
                End If
                If xmlDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.AddressNotUsed = isNullStr(xmlDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()"))
                End If

                Return True
            Catch ex As Exception
                oTargetNode = Nothing
                Return False
            End Try
        End Function
#End Region

#End Region

#End Region

#Region "GetSettingList"

#Region "GetSettingList#1_Public"

#Region "GetDeviceNetworkSetting Ieee8021x : DataObject -> Xml"
        ''' <summary>
        ''' GetDeviceNetworkSetting Ieee8021x : DataObject -> Xml
        ''' </summary>
        ''' <param name="target">[IN]変換対象のDataObject</param>
        ''' <param name="MessageNamespace">[IN]メッセージのXMLタグ属性</param>
        ''' <returns>変換後のXMLデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Ieee8021x( _
            ByVal target As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String

            Try
                ' target.Ieee8021x is passed together with its declared type and the namespace. If
                ' target itself is Nothing, the member access throws here, inside the Try.
                Dim value As String = CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(DataObjectV422.Device.AdminSetting.Network.CIeee8021x), MessageNamespace)
                Return value
            Catch ex As Exception
            End Try

            ' Every failure, including one raised inside the serializer, is swallowed and reported
            ' as Nothing, so callers must test for Nothing before using the result.
            Return Nothing
        End Function
#End Region

#Region "GetDeviceNetworkSetting CertificateVerification : DataObject -> Xml"
        ''' <summary>
        ''' GetDeviceNetworkSetting CertificateVerification : DataObject -> Xml
        ''' </summary>
        ''' <param name="target">[IN]変換対象のDataObject</param>
        ''' <param name="MessageNamespace">[IN]メッセージのXMLタグ属性</param>
        ''' <returns>変換後のXMLデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_CertificateVerification( _
            ByVal target As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String) As String

            Try
                ' The type argument must describe the member being serialized, here
                ' CertificateVerification with CCertificateVerification, just as the Ieee8021x
                ' variant pairs its own member and type.
                Dim value As String = CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(DataObjectV422.Device.AdminSetting.Network.CCertificateVerification), MessageNamespace)
                Return value
            Catch ex As Exception
            End Try

            ' As in the Ieee8021x variant, Nothing is the only signal that serialization failed.
            Return Nothing
        End Function
#End Region

#End Region

#End Region

#Region "SetSettingList"

#Region "SetSettingList#1_Public"

#Region "SetSettingList Permanent : Xml -> DataObject"
        ''' <summary>
        ''' SetSettingList Permanent : Xml -> DataObject
        ''' </summary>
        ''' <param name="xmlMessage">[IN]Xml文字列</param>
        ''' <param name="MessageNamespace">[IN]XmlNamespace</param>
        ''' <param name="Box">[OUT]設定対象のDataObject</param>
        ''' <returns>True:成功, False:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetBoxPermanentSetting( _
                ByVal xmlMessage As String, _
                ByVal MessageNamespace As String, _
                ByRef Box As DataObjectV422.Device.AdminSetting.Permanent.CBox) As Boolean

            'XMLデータをXmlDocumentオブジェクトへロード
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを作成
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            'XmlNamespaceManagerオブジェクトへ名前空間情報を追加
            nsmgr.AddNamespace("m", MessageNamespace)

            '各ノードのSelect
            Dim oTargetNode As XmlNode
            Try
                ' The Box root is found without a namespace, so the XML produced by
                ' GetPermanentSettingBoxMessage passes this check.
                oTargetNode = xmlDoc.SelectSingleNode("//Box")
                If oTargetNode Is Nothing Then
                    Return False
                End If

                '要素に404エラーが設定された機種かチェック
                oTargetNode = xmlDoc.SelectSingleNode("//UsbList/ScanToUsb")
                ' Unlike the other readers, the guard here tests the element rather than its text.
                ' An empty ScanToUsb element still reaches isNullStr with Nothing, and the result
                ' replaces the field; only a missing element leaves the field unchanged.
                If oTargetNode IsNot Nothing Then
                    ' Passing nsmgr changes nothing for these unprefixed paths. Box.UsbList must
                    ' already exist, or the Catch returns False.
                    Box.UsbList.ScanToUsb = isNullStr(xmlDoc.SelectSingleNode("//UsbList/ScanToUsb/text()", nsmgr))
                End If

                oTargetNode = xmlDoc.SelectSingleNode("//UsbList/UsbPrint")
                ' UsbPrint follows the same rule: the element's presence, not its text, decides
                ' whether the field is overwritten.
                If oTargetNode IsNot Nothing Then
                    Box.UsbList.UsbPrint = isNullStr(xmlDoc.SelectSingleNode("//UsbList/UsbPrint/text()", nsmgr))
                End If

                oTargetNode = xmlDoc.SelectSingleNode("//UsbList/UsbToBox")
                ' UsbToBox is handled the same way, and any of the three can be absent
                ' independently without affecting the others.
                If oTargetNode IsNot Nothing Then
                    Box.UsbList.UsbToBox = isNullStr(xmlDoc.SelectSingleNode("//UsbList/UsbToBox/text()", nsmgr))
                End If

                Return True
            Catch ex As Exception
                oTargetNode = Nothing
                Return False
            End Try
        End Function
#End Region

#Region "GetPermanentSettingBoxMessage"
        ''' <summary>
        ''' Xmlメッセージを作成する(Permanent上書き用)
        ''' </summary>
        ''' <param name="Box">[IN]BOXセッティング</param>
        ''' <param name="MessageNamespace">[IN]XmlNamespace</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingBoxMessage( _
            ByVal Box As DataObjectV422.Device.AdminSetting.Permanent.CBox, _
            ByVal MessageNamespace As String) As String

            'Xmlデータ作成
            Dim strBuilder As New StringBuilder
            ' The fragment is assembled by hand as Box containing UsbList, with no XML declaration
            ' and no namespace. Its element names match the paths SetBoxPermanentSetting reads.
            strBuilder.Append("<Box><UsbList>")
            ' Each value passes through ToSafeHtml before it is placed between its tags. All three
            ' elements are written in this fixed order even when a value is empty, and a Nothing
            ' Box or UsbList throws to the caller because there is no Try.
            strBuilder.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
            strBuilder.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
            strBuilder.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
            strBuilder.Append("</UsbList></Box>")
            Return strBuilder.ToString()
        End Function
#End Region

#End Region

#End Region

#Region "SetDetailInfoList"

#Region "#SetDetailInfoList DetailInfo SystemConnection : Xml -> DataObject"

        ''' <summary>
        ''' Reads a SystemConnection element into the caller's object. It returns False when the
        ''' element is missing or a later read throws, and it updates only the fields whose text is
        ''' present.
        ''' </summary>
        Public Shared Function SetSystemConnectionSetting( _
                ByVal xmlMessage As String, _
                ByVal MessageNamespace As String, _
                ByRef SystemConnection As DataObjectV422.Device.AdminSetting.DetailInfo.CSystemConnection) As Boolean

            'XMLデータをXmlDocumentオブジェクトへロード
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを作成
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            'XmlNamespaceManagerオブジェクトへ名前空間情報を追加
            nsmgr.AddNamespace("m", MessageNamespace)

            '各ノードのSelect
            Dim oTargetNode As XmlNode
            Try
                oTargetNode = xmlDoc.SelectSingleNode("//SystemConnection")
                If oTargetNode Is Nothing Then
                    Return False
                End If

                ' Both paths are anchored under SystemConnection, so matching elements elsewhere
                ' in the message are ignored, and absent text keeps the prior value.
                If xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") IsNot Nothing Then
                    SystemConnection.PrefixSuffix = isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
                End If

                If xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()") IsNot Nothing Then
                    SystemConnection.MobilePrint = isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
                End If
                Return True

            Catch ex As Exception
                '例外発生(想定してない)
                oTargetNode = Nothing
                Return False
            End Try

        End Function

#End Region

#End Region

#Region "SetNetworkSettingList"

#Region "SetNetworkSettingList Bmlinks : Xml -> DataObject"
        ''' <summary>
        ''' SetNetworkSettingList Bmlinks : Xml -> DataObject
        ''' </summary>
        ''' <param name="xmlMessage">[IN]Xml文字列</param>
        ''' <param name="MessageNamespace">[IN]XmlNamespace</param>
        ''' <param name="Bmlinks">[OUT]設定対象のDataObject</param>
        ''' <returns>True:成功, False:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetBmlinksSetting( _
                ByVal xmlMessage As String, _
                ByVal MessageNamespace As String, _
                ByRef Bmlinks As DataObjectV422.Device.AdminSetting.Network.CBmlinksSetting) As Boolean

            'XMLデータをXmlDocumentオブジェクトへロード
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを作成
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            'XmlNamespaceManagerオブジェクトへ名前空間情報を追加
            nsmgr.AddNamespace("m", MessageNamespace)

            '各ノードのSelect
            Dim oTargetNode As XmlNode
            Try
                ' BmlinksSetting is the root this reader requires; without it, False is returned
                ' and Bmlinks is left untouched.
                oTargetNode = xmlDoc.SelectSingleNode("//BmlinksSetting")
                If oTargetNode Is Nothing Then
                    Return False
                End If

                ' Each of the twelve scalar fields is copied only when its text exists directly
                ' under BmlinksSetting, so a partial message updates just the fields it carries.
                If xmlDoc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") IsNot Nothing Then
                    Bmlinks.EnableBmlinks = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
                End If
                If xmlDoc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") IsNot Nothing Then
                    Bmlinks.EnablePrintSsl = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
                End If
                If xmlDoc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") IsNot Nothing Then
                    Bmlinks.SoapPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
                End If
                If xmlDoc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") IsNot Nothing Then
                    Bmlinks.TiffPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
                End If
                If xmlDoc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") IsNot Nothing Then
                    Bmlinks.SoapSslPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
                End If
                If xmlDoc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") IsNot Nothing Then
                    Bmlinks.TiffSslPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
                End If
                If xmlDoc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") IsNot Nothing Then
                    Bmlinks.ClientRequestTimeOut = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
                End If
                If xmlDoc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") IsNot Nothing Then
                    Bmlinks.ClientResponseTimeOut = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
                End If
                If xmlDoc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") IsNot Nothing Then
                    Bmlinks.AdvertiseCacheMaxAge = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
                End If
                If xmlDoc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") IsNot Nothing Then
                    Bmlinks.PrintServiceName = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
                End If
                If xmlDoc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") IsNot Nothing Then
                    Bmlinks.FriendlyName = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
                End If
                If xmlDoc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") IsNot Nothing Then
                    Bmlinks.EnableNotification = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
                End If

                ' SetupInfo is optional as a whole and is found anywhere in the document, not only
                ' under BmlinksSetting. Bmlinks.SetupInfo is touched only when this element
                ' exists, so it needs to be non-Nothing only in that case.
                oTargetNode = xmlDoc.SelectSingleNode("//SetupInfo")
                If oTargetNode IsNot Nothing Then
                    ' Inside SetupInfo, each of the six location fields again needs its own text
                    ' node; missing ones keep their previous values.
                    If xmlDoc.SelectSingleNode("//SetupInfo/Country/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Country = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Country/text()"))
                    End If
                    If xmlDoc.SelectSingleNode("//SetupInfo/Organization/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Organization = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Organization/text()"))
                    End If
                    If xmlDoc.SelectSingleNode("//SetupInfo/Branch/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Branch = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Branch/text()"))
                    End If
                    If xmlDoc.SelectSingleNode("//SetupInfo/Building/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Building = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Building/text()"))
                    End If
                    If xmlDoc.SelectSingleNode("//SetupInfo/Floor/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Floor = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Floor/text()"))
                    End If
                    If xmlDoc.SelectSingleNode("//SetupInfo/Block/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Block = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Block/text()"))
                    End If
                End If

                Return True
            Catch ex As Exception
                oTargetNode = Nothing
                Return False
            End Try
        End Function
#End Region

#Region "SetNetworkSettingList Ssdp : Xml -> DataObject"
        ''' <summary>
        ''' SetNetworkSettingList Ssdp : Xml -> DataObject
        ''' </summary>
        ''' <param name="xmlMessage">[IN]Xml文字列</param>
        ''' <param name="MessageNamespace">[IN]XmlNamespace</param>
        ''' <param name="Ssdp">[OUT]設定対象のDataObject</param>
        ''' <returns>True:成功, False:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String, _
                                              ByRef Ssdp As DataObjectV422.Device.AdminSetting.Network.CSsdpSetting) As Boolean

            'XMLデータをXmlDocumentオブジェクトへロード
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを作成
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            'XmlNamespaceManagerオブジェクトへ名前空間情報を追加
            nsmgr.AddNamespace("m", MessageNamespace)

            '各ノードのSelect
            Dim oTargetNode As XmlNode
            Try
                ' The SsdpSetting root decides between returning False and reading the two fields
                ' below.
                oTargetNode = xmlDoc.SelectSingleNode("//SsdpSetting")
                If oTargetNode Is Nothing Then
                    Return False
                End If

                ' EnableSsdp and MulticastTtlValue are read independently, so either can be absent
                ' without affecting the other.
                If xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") IsNot Nothing Then
                    Ssdp.EnableSsdp = isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
                End If
                If xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") IsNot Nothing Then
                    Ssdp.MulticastTtlValue = isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
                End If

                Return True
            Catch ex As Exception
                oTargetNode = Nothing
                Return False
            End Try
        End Function
#End Region

#End Region

#Region "UTF-8 for DeviceAddress"
        ''' <summary>
        ''' Writes a package file that lists only the abbreviated-dial entries flagged Deleted.
        ''' htIDTable maps each written record's 1-based position to its AbbrNo, so a position can
        ''' later be traced back to the entry it came from.
        ''' </summary>
        Public Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
            ' The writer is declared outside the Try so that Finally can close it on every path.
            Dim sw As StreamWriter = Nothing
            Dim idx As Integer = 0
            Try
                Dim fileHeader As New Utility.PackageData.FileHeader(OapMajor, OapMinor, productName)
                Dim dataHeader As New Utility.PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)
                ' htIDTable is replaced before the file is opened. If a later step fails, the
                ' caller gets a partly filled table along with False; a failure in the header
                ' constructors leaves the caller's table untouched.
                htIDTable = New Hashtable
                ' Passing False for append overwrites any existing file. A StreamWriter built
                ' without an encoding writes UTF-8 without a byte order mark.
                sw = New StreamWriter(fileName, False)
                ' The file layout is fixed: the file header, the data-type header, the column
                ' header for CAbbr records, one line per deleted entry, then the "@End"
                ' terminator.
                sw.WriteLine(fileHeader.GetLine)
                sw.WriteLine(dataHeader.GetLine)
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr.GetPackageHeader)

                For Each item As Device.Address.CAbbr In oAbbrCollection
                    ' Entries with any other EditFlag are skipped and do not consume an index, so
                    ' record positions stay contiguous.
                    If item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        sw.WriteLine(normalizedForPackageData(item.GetPackageDataRecord))
                        ' idx is raised before it is stored, so keys start at 1. For deleted
                        ' entries with AbbrNo 5 and 9, separated by an unflagged one, the table
                        ' becomes {1: 5, 2: 9}, and the records appear on those positions in the
                        ' same order.
                        idx += 1
                        htIDTable(idx) = item.AbbrNo
                    End If
                Next
                ' "@End" is written even when nothing is flagged Deleted. That case yields three
                ' header lines plus "@End", an empty table and True.
                sw.WriteLine("@End")
                Return True
            Catch ex As Exception
                ' Any exception from file creation, header building or record formatting yields
                ' False, and lines already written may remain in the file.
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        ' Close flushes the buffered lines. An exception from it is swallowed, so
                        ' the value already chosen by Return stands.
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Follows the same layout and index rules as MakeAbbrPackageDataForDelete, but for group
        ''' entries: the data-type header is GroupAbbr and the table maps positions to GroupAbbrNo.
        ''' </summary>
        Public Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
            Dim sw As StreamWriter = Nothing
            Dim idx As Integer = 0
            Try

                Dim fileHeader As New Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeader As New Utility.PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)
                htIDTable = New Hashtable
                sw = New StreamWriter(fileName, False)
                sw.WriteLine(fileHeader.GetLine)
                sw.WriteLine(dataHeader.GetLine)
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr.GetPackageHeader)

                For Each item As Device.Address.CGroupAbbr In oGroupAbbrCollection
                    If item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        sw.WriteLine(normalizedForPackageData(item.GetPackageDataRecord))
                        idx += 1
                        ' Keys again start at 1 and count only Deleted group entries. For example,
                        ' a single deleted group with GroupAbbrNo 3 gives {1: 3}.
                        htIDTable(idx) = item.GroupAbbrNo
                    End If
                Next
                sw.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' Follows the same layout and index rules for program keys: the data-type header is
        ''' ProgramKey, and the table maps positions to KeyNo.
        ''' </summary>
        Public Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
            Dim sw As StreamWriter = Nothing
            Dim idx As Integer = 0
            Try

                Dim fileHeader As New Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeader As New Utility.PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)
                htIDTable = New Hashtable
                sw = New StreamWriter(fileName, False)
                sw.WriteLine(fileHeader.GetLine)
                sw.WriteLine(dataHeader.GetLine)
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey.GetPackageHeader)

                For Each item As Device.Address.CProgramKey In oProgramKeyCollection
                    If item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        sw.WriteLine(normalizedForPackageData(item.GetPackageDataRecord))
                        idx += 1
                        ' Each deleted program key's KeyNo is stored under the position of its
                        ' record, counting from 1 in collection order.
                        htIDTable(idx) = item.KeyNo
                    End If
                Next
                sw.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        ' Closing flushes the file as in the other writers, and a failure here
                        ' does not change the returned value.
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If
            End Try
        End Function
#End Region

#End Region

    End Class
End Namespace
