' Shared functions that turn XML reply messages into data objects handed back through ByRef
' parameters: user authentication, authentication device and card settings, TSI configuration,
' common paper handling, fax, and file list stamps. Each call loads the message string into its
' own XmlDocument, finds the setting element with a descendant XPath, and deserializes that
' element's OuterXml with XmlSerializer. Some functions then patch the result with values read by
' hand through XPath and reset edit flags. A namespace manager with prefix "m" is built each time,
' but every XPath here is unprefixed, so it never changes what a query matches. No state is shared
' between calls; SetTsi and SetFileListStamp turn exceptions into False, while the others let them
' reach the caller.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Framework.Webservice
Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DataObjectV2Enums = DRADEVIO.bt.psa.v4.DataObjectV2.Common.Enums
Imports DataObjectV2 = DRADEVIO.bt.psa.v4.DataObjectV2
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.DataObjectInterface.Common
Imports System.Security.Cryptography
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO

Imports System.Linq

Namespace Utility
Partial Public Class CMessageUtility


#Region "Common"

#Region "[813]CCU003_ユーザ認証設定"
    ''
    ''ユーザー認証設定
    ''
    Public Shared Function SetAuthentication(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef AuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
        Dim XmlNodes As XmlNodeList
        Dim XmlNode_Recv As XmlNode
        Dim xmlSettingDoc As XmlDocument
        Dim address As DataObjectV71.Device.UserAuth.Parameter.CAddressRange

        'XMLドキュメント設定
        Dim xmlDoc As New System.Xml.XmlDocument
        ' LoadXml throws XmlException on malformed text, and nothing in this function catches it,
        ' so a bad message goes straight to the caller.
        xmlDoc.LoadXml(xmlMessage)

        Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
        '名前空間の追加 
        ns.AddNamespace("m", MessageNamespace)

        Dim XmlNode As XmlNode
        ' Takes the first AuthSetting element anywhere in the message. If there is none, XmlNode
        ' is Nothing and the OuterXml call on the next statement throws NullReferenceException.
        XmlNode = xmlDoc.SelectSingleNode("//AuthSetting")


        'XMLデシリアライズ
        Dim serializer As New XmlSerializer(GetType(DataObjectV71.Device.UserAuth.CAuthSetting))
        Dim AuthSettingObj As Object = serializer.Deserialize(New StringReader(XmlNode.OuterXml))


        'XMLデータをオブジェクト格納
        If AuthSettingObj IsNot Nothing Then
            ' The caller's object is replaced by the deserialized one, not merged with it. The
            ' edit flags on the root and on each sub-setting below are then forced to Registered,
            ' whatever the XML carried.
            AuthSetting = CType(AuthSettingObj, DataObjectV71.Device.UserAuth.CAuthSetting)
            '編集フラグ初期化↓
            With AuthSetting
                .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                .ServerEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                .ExtensionServerEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                .JobExecutionEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                .AuthDataSearch.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                .StrengthenAuthSetting.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                .ServerGroupSetting.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            End With


            ' The IP range list that the serializer produced is cleared and rebuilt here from the
            ' AddressRange elements, read by hand with XPath.
            XmlNodes = xmlDoc.SelectNodes("//AuthSetting/CommonMode/IPAddressRangeSettings/IPAddressRangeList/AddressRange")
            AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList.Clear()

            For Each XmlNode_Recv In XmlNodes
                xmlSettingDoc = New System.Xml.XmlDocument
                ' Each AddressRange is copied into its own small document, so the
                ' "//AddressRange/..." queries below see only this entry and not the first match
                ' in the whole message.
                xmlSettingDoc.LoadXml(XmlNode_Recv.OuterXml)
                address = New DataObjectV71.Device.UserAuth.Parameter.CAddressRange

                ''Index取得
                XmlNode = xmlSettingDoc.SelectSingleNode("//AddressRange/Index/text()")
                ' Index, StartAddress and EndAddress are each optional. A missing element leaves
                ' the default value of the new CAddressRange.
                If (XmlNode IsNot Nothing) Then
                    address.Index = XmlNode.Value
                End If

                ''StartAddress取得
                XmlNode = xmlSettingDoc.SelectSingleNode("//AddressRange/StartAddress/text()")
                If (XmlNode IsNot Nothing) Then
                    address.StartAddress = XmlNode.Value
                End If

                ''EndAddress取得
                XmlNode = xmlSettingDoc.SelectSingleNode("//AddressRange/EndAddress/text()")
                If (XmlNode IsNot Nothing) Then
                    address.EndAddress = XmlNode.Value
                End If

                ' A copy is stored, so the list does not hold the address object built in this
                ' pass of the loop.
                AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList.Add(address.Copy())

            Next

            '認証サーバーのエンティティ情報の編集フラグを設定する
            '単一系
            For idx_server As Integer = 0 To AuthSetting.ServerGroupSetting.AuthenticationServerInfoList.Count - 1
                If True = (AuthSetting.ServerGroupSetting.AuthenticationServerInfoList(idx_server).IsEntryInfo) Then
                    AuthSetting.ServerGroupSetting.AuthenticationServerInfoList(idx_server).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next
            '冗長化系
            For idx_serverGaroup As Integer = 0 To AuthSetting.ServerGroupSetting.ServerGroupInfoList.Count - 1
                If True = (AuthSetting.ServerGroupSetting.ServerGroupInfoList(idx_serverGaroup).IsEntryInfo) Then
                    AuthSetting.ServerGroupSetting.ServerGroupInfoList(idx_serverGaroup).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            'ICC認証
            For idx_iccServerGaroup As Integer = 0 To AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Count - 1
                If True = (AuthSetting.ServerGroupSetting.IccServerGroupInfoList(idx_iccServerGaroup).IsEntryInfo) Then
                    AuthSetting.ServerGroupSetting.IccServerGroupInfoList(idx_iccServerGaroup).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next
            For idx_iccServerGaroupServer As Integer = 0 To AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Count - 1
                If True = (AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(idx_iccServerGaroupServer).IsEntryInfo) Then
                    AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(idx_iccServerGaroupServer).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            'ログイン認証
            For idx_iccServerGaroup As Integer = 0 To AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Count - 1
                If True = (AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(idx_iccServerGaroup).IsEntryInfo) Then
                    AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(idx_iccServerGaroup).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next
            For idx_iccServerGaroupServer As Integer = 0 To AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Count - 1
                If True = (AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(idx_iccServerGaroupServer).IsEntryInfo) Then
                    AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(idx_iccServerGaroupServer).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            '180413 非サーバ認証機能設定があいまい指定可能によって、処理変更 Start
            With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                ' AddressManualInput is optional. When it is absent, the
                ' IsEnableAddressManualInput flag is cleared instead of a value being written.
                Dim ManualInputNode As XmlNode = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()"))
                If (ManualInputNode IsNot Nothing) Then
                    .EnableAddressManualInput = ManualInputNode.Value
                Else
                    .IsEnableAddressManualInput = False
                End If
                ' Box, Fax, WebBrowser, MobilePrint, UsbRead, FileUpload and FileDownload are read
                ' only when present; otherwise the deserialized value stays.
                XmlNode = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()", ns))
                If (XmlNode IsNot Nothing) Then
                    .EnableBox = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()")).Value
                End If
                ' Copy, Print, PrintSend, Scan and ScanToUsb are read with no presence check. If
                ' any of these elements is missing, .Value throws NullReferenceException and the
                ' whole function fails.
                .EnableCopy = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()")).Value
                XmlNode = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()", ns))
                If (XmlNode IsNot Nothing) Then
                    .EnableFaxSend = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()")).Value
                End If
                .EnablePrint = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()")).Value
                .EnablePrintSend = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()")).Value
                .EnableScan = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()")).Value
                ' The "2" properties are filled from the same source elements as the first set, so
                ' both sets end up with the same values. For example, Copy text "On" sets both
                ' EnableCopy and EnableCopy2 to "On".
                .EnableCopy2 = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()")).Value
                XmlNode = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()", ns))
                If (XmlNode IsNot Nothing) Then
                    .EnableFaxSend2 = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()")).Value
                End If
                .EnablePrint2 = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()")).Value
                .EnablePrintSend2 = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()")).Value
                .EnableScan2 = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()")).Value
                .EnableScanToUsb = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()")).Value
                XmlNode = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()", ns))
                If (XmlNode IsNot Nothing) Then
                    .EnableWebBrowser = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()")).Value
                End If
                XmlNode = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()"))
                If (XmlNode IsNot Nothing) Then
                    .EnableMobilePrint = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()")).Value
                End If
                XmlNode = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()", ns))
                If (XmlNode IsNot Nothing) Then
                    .EnableUsbRead = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()")).Value
                End If

                XmlNode = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileUpload/text()", ns))
                If (XmlNode IsNot Nothing) Then
                    .EnableFileUpload = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileUpload/text()")).Value
                End If

                XmlNode = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileDownload/text()", ns))
                If (XmlNode IsNot Nothing) Then
                    .EnableFileDownload = (xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileDownload/text()")).Value
                End If

                ' This runs only after every FunctionLimit value above has been assigned, so it
                ' receives the fully populated ServerSetting.
                SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting)
            End With

            '認証キャッシュ機能が存在しない場合の対応
            If AuthSetting.AuthMode.AuthCasheFunction.ToUpper.Equals("NONE") Then
                AuthSetting.AuthMode.AuthCasheFunction = "Disable"
            End If

            ' True means the AuthSetting element was deserialized and patched. Failures before
            ' this point surface as exceptions, not as False.
            Return True
        Else
            Return False
        End If

    End Function
#End Region

#Region "[814]CCU008_ICカード設定雛形送信"
    ''
    ''DeviceAuthの取得
    ''
    Public Shared Function SetAuthDevice(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef AuthDeviceSetting As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                            ByVal cardType As String) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim ns As XmlNamespaceManager
        Dim XmlNode As XmlNode
        Dim Nodes As XmlNodeList
        Dim Node As XmlNode
        Dim xmlSettingDoc As XmlDocument
        Dim cardTypes As Parameter.CEnableCardType
        Dim DiscriminationCodeDoc As XmlDocument
        Dim DiscriminationCodes As Parameter.CDiscriminationCodeinf

        'XMLドキュメント設定
        xmlDoc.LoadXml(xmlMessage)
        ns = New XmlNamespaceManager(xmlDoc.NameTable)
        '名前空間の追加 
        ns.AddNamespace("m", MessageNamespace)

        ' If there is no AuthDevice element, the OuterXml call below throws
        ' NullReferenceException.
        XmlNode = xmlDoc.SelectSingleNode("//AuthDevice")

        'XMLデシリアライズ
        Dim serializer As New XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting))
        Dim AuthDeviceSettingObj As Object = serializer.Deserialize(New StringReader(XmlNode.OuterXml))

        'XMLデータをオブジェクト格納

        If AuthDeviceSettingObj IsNot Nothing Then
            AuthDeviceSetting = CType(AuthDeviceSettingObj, DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting)
            ' Card types are post-processed only when DeviceAuthMethod is exactly "CardAuth". The
            ' comparison is case-sensitive.
            If (AuthDeviceSetting.DeviceAuthMethod = "CardAuth") Then
                ' Each EnableCardType element is appended to the list that came out of
                ' deserialization. The list is not cleared first.
                Nodes = xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")
                For Each Node In Nodes
                    xmlSettingDoc = New System.Xml.XmlDocument
                    xmlSettingDoc.LoadXml(Node.OuterXml)
                    cardTypes = New Parameter.CEnableCardType
                    ' An EnableCardType element without CardType text makes .Value throw here.
                    cardTypes.CardType = xmlSettingDoc.SelectSingleNode("//EnableCardType/CardType/text()").Value
                    AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(cardTypes.Copy())
                Next
                '変更型サーバー対応
                If AuthDeviceSetting.IsCard() AndAlso AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count > 0 Then
                    Dim flgAndroid As Boolean = False
                    Dim flgMifare As Boolean = False
                    '機器は単数Mifareであっても複数であっても単数のCardTypeを返す
                    'よってここで条件にフィットした場合、ApplicationBaseに設定するCardAuthSetting.CardType1(表示上単数のカード種別)はMifareに設定する
                    'そしてそのMifareに対し、複数サーバ選択時は設定されたカード種別はここでは判定に加えていない
                    For Each card As Parameter.CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                        ' This pass only records whether Mifare and Android both appear in the
                        ' list. Other types do not affect the flags.
                        If (card.CardType = "Mifare") Then
                            flgMifare = True
                        ElseIf (card.CardType = "Android") Then
                            flgAndroid = True
                        End If
                    Next
                    ' When both appear, each one fills its empty slot: an empty CardType becomes
                    ' "Mifare" and an empty CardType2 becomes "Android". Non-empty slots are kept.
                    If flgMifare AndAlso flgAndroid Then
                        If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                            AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"
                        End If
                        If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                            AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                        End If
                    Else
                        ' Without that pair, the first type that is neither Mifare nor Android
                        ' fills an empty CardType, and any Mifare or Android goes to CardType2.
                        ' For example, list {Ssfc, Mifare} with both slots empty gives CardType
                        ' "Ssfc" and CardType2 "Mifare".
                        For Each card As Parameter.CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) AndAlso card.CardType <> "Mifare" AndAlso card.CardType <> "Android" Then
                                AuthDeviceSetting.CardAuthSetting.CardType = card.CardType
                            End If
                            If (card.CardType = "Mifare") Then
                                AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
                            ElseIf (card.CardType = "Android") Then
                                AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                            End If
                            If ("Ssfc").Equals(card.CardType) Then
                                ' Or evaluates both sides. CompanyCode is reset to empty when it
                                ' is already null or empty, or when MultiCardTypeSelectEnable is
                                ' "On" in any letter case.
                                If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode) Or _
                                AuthDeviceSetting.CardAuthSetting.MultiCardTypeSelectEnable.ToUpper.Equals("On".ToUpper) Then
                                    AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode = String.Empty
                                End If
                                ' Discrimination codes are read from the whole message and
                                ' appended for each Ssfc entry in the enabled list. A
                                ' DiscriminationCode element without text makes .Value throw.
                                Nodes = xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
                                For Each Node In Nodes
                                    DiscriminationCodeDoc = New System.Xml.XmlDocument
                                    DiscriminationCodeDoc.LoadXml(Node.OuterXml)
                                    DiscriminationCodes = New Parameter.CDiscriminationCodeinf
                                    DiscriminationCodes.DiscriminationCode = DiscriminationCodeDoc.SelectSingleNode("//DiscriminationCode/text()").Value
                                    AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(DiscriminationCodes)
                                Next
                            End If
                        Next
                    End If
                    ' CardType2 is moved into an empty CardType. For example, list {Mifare} with
                    ' both slots empty leaves CardType2 "Mifare", so this step gives CardType
                    ' "Mifare" and CardType2 empty.
                    If Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso
                       String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                        AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
                        AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                    ElseIf Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso
                    AuthDeviceSetting.CardAuthSetting.CardType.Equals(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                        AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                    End If
                End If
            End If
            ' True is returned for any deserialized AuthDevice, whether or not the card
            ' post-processing ran.
            Return True
        Else
            Return False
        End If

    End Function

#End Region

#Region "[831]SST003_TSI情報設定"
    ' ''
    ' ''TSI情報取得
    ' ''
    Public Shared Function SetTsi(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef Tsi As DataObjectV71.Device.AdminSetting.Permanent.CTsi) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim ns As XmlNamespaceManager
        Dim Nodes As XmlNodeList
        Dim TsiSetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiSetting
        Dim iIndex As Integer
        Dim iIndex2 As Integer
        Dim XmlNode As XmlNode
        Dim NodesTsiList As XmlNodeList

        'XMLドキュメント設定
        xmlDoc.LoadXml(xmlMessage)
        ns = New XmlNamespaceManager(xmlDoc.NameTable)
        '名前空間の追加 
        ns.AddNamespace("m", MessageNamespace)

        ' If TsiConfiguration is absent, the If below is skipped and the function returns True
        ' with Tsi unchanged. Tsi is never reassigned, so the caller must pass an existing object.
        XmlNode = xmlDoc.SelectSingleNode("//TsiConfiguration")

        ' Every failure inside this block, such as a missing required element or a deserialization
        ' error, ends in Return False. Changes already made to Tsi stay in place.
        Try
            iIndex = 0
            iIndex2 = 0

            If XmlNode IsNot Nothing Then
                ' Enable and NotExistSpecifiedBox are required and throw when absent.
                ' PrintAfterReceived is optional and is read as InnerText.
                Tsi.Enable = xmlDoc.SelectSingleNode("//TsiConfiguration/Enable/text()", ns).Value 'BooleanType
                Tsi.NotExistSpecifiedBox = xmlDoc.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", ns).Value 'Enum
                XmlNode = xmlDoc.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", ns)
                If XmlNode IsNot Nothing Then Tsi.PrintAfterReceived = XmlNode.InnerText

                XmlNode = xmlDoc.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", ns)
                If XmlNode IsNot Nothing Then
                    ' These "//TsiConfiguration2/..." paths match anywhere in the document, not
                    ' only under the TsiConfiguration element found above.
                    Tsi.TsiConfiguration2.Enable = xmlDoc.SelectSingleNode("//TsiConfiguration2/Enable/text()", ns).Value
                    Tsi.TsiConfiguration2.NotExistSpecifiedBox = xmlDoc.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", ns).Value
                    ' Inside TsiConfiguration2, PrintAfterReceived is required, unlike at the top
                    ' level. A missing element throws and the function returns False.
                    Tsi.TsiConfiguration2.PrintAfterReceived = xmlDoc.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", ns).Value

                    NodesTsiList = xmlDoc.SelectNodes("//TsiConfiguration2/TsiList/Tsi")
                    ' The TsiConfiguration2 list is replaced with a new empty collection, so only
                    ' entries from this message remain.
                    Tsi.TsiConfiguration2.TsiList = Nothing
                    Tsi.TsiConfiguration2.TsiList = New Parameter.CTsiCollection()

                    For Each TsiNode As XmlNode In NodesTsiList
                        TsiSetting = New Parameter.CTsiSetting

                        ' Destination and Index are required. A Tsi element lacking either throws,
                        ' and the function returns False.
                        TsiSetting.Destination = TsiNode.SelectSingleNode("Destination", ns).InnerText
                        TsiSetting.Index = TsiNode.SelectSingleNode("Index", ns).InnerText
                        XmlNode = TsiNode.SelectSingleNode("TsiInfo/text()", ns)
                        If XmlNode IsNot Nothing Then
                            TsiSetting.TsiInfo = XmlNode.Value
                        End If

                        ''XMLデシリアライズ
                        Dim tsiXmlSerializer As New XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                        ' The Tsi element's children are wrapped in a CTsiSetting root so the
                        ' serializer accepts them. When it returns an object, that object replaces
                        ' the one filled by hand above.
                        Dim TsiObj As Object = tsiXmlSerializer.Deserialize(New StringReader("<CTsiSetting>" & TsiNode.InnerXml & "</CTsiSetting>"))

                        If TsiObj IsNot Nothing Then
                            TsiSetting = CType(TsiObj, DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                        End If

                        ' A copy is added, so the list does not share the object with this loop.
                        Tsi.TsiConfiguration2.TsiList.Add(TsiSetting.Copy())

                        iIndex2 += 1
                    Next
                End If

                ' This path needs TsiList as a direct child of TsiConfiguration, so entries under
                ' TsiConfiguration2 are not picked up here.
                Nodes = xmlDoc.SelectNodes("//TsiConfiguration/TsiList/Tsi")
                ' The main list is rebuilt from scratch, just like the TsiConfiguration2 list
                ' above, with the same per-entry rules.
                Tsi.TsiList = Nothing
                Tsi.TsiList = New Parameter.CTsiCollection()

                For Each TsiNode As XmlNode In Nodes
                    TsiSetting = New Parameter.CTsiSetting
                    TsiSetting.Destination = TsiNode.SelectSingleNode("Destination", ns).InnerText
                    TsiSetting.Index = TsiNode.SelectSingleNode("Index", ns).InnerText
                    XmlNode = TsiNode.SelectSingleNode("TsiInfo/text()", ns)
                    If XmlNode IsNot Nothing Then
                        TsiSetting.TsiInfo = XmlNode.Value
                    End If

                    ''XMLデシリアライズ
                    Dim tsiXmlSerializer As New XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                    ' When the serializer returns an object, it takes precedence over the values
                    ' read by hand, as in the loop above.
                    Dim TsiObj As Object = tsiXmlSerializer.Deserialize(New StringReader("<CTsiSetting>" & TsiNode.InnerXml & "</CTsiSetting>"))

                    If TsiObj IsNot Nothing Then
                        TsiSetting = CType(TsiObj, DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                    End If

                    Tsi.TsiList.Add(TsiSetting.Copy())

                    iIndex = iIndex + 1
                Next
            End If
            ' True is also returned when no TsiConfiguration element was found.
            Return True
        Catch ex As Exception
            XmlNode = Nothing
            Return False
        End Try
    End Function
#End Region

#Region "[900]CCP003_共通給紙設定取得"
    ''CCP003_共通給紙設定取得/CCP004_共通給紙設定変更/メッセージ設定ファイル読込
    Public Shared Function SetCommonPaperHandling(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef CommonPaperHandling As DataObjectV71.Device.AdminSetting.Permanent.CCommonPaperHandling) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim ns As XmlNamespaceManager
        Dim XmlNode As XmlNode

        'XMLドキュメント設定
        xmlDoc.LoadXml(xmlMessage)
        ns = New XmlNamespaceManager(xmlDoc.NameTable)
        '名前空間の追加 
        ns.AddNamespace("m", MessageNamespace)

        ' A missing CommonPaperHandling element makes the OuterXml call below throw. Nothing here
        ' catches it.
        XmlNode = xmlDoc.SelectSingleNode("//CommonPaperHandling")

        'XMLデシリアライズ
        Dim serializer As New XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.CCommonPaperHandling))
        Dim CommonPaperHandlingObj As Object = serializer.Deserialize(New StringReader(XmlNode.OuterXml))

        'XMLデータをオブジェクト格納
        If CommonPaperHandlingObj IsNot Nothing Then
            ' The caller's object is replaced wholesale by the deserialized one, with no further
            ' adjustment.
            CommonPaperHandling = CType(CommonPaperHandlingObj, DataObjectV71.Device.AdminSetting.Permanent.CCommonPaperHandling)
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "[1000]"
    '[1050]FAX設定取得
    ''CCF003_FAX設定取得・CCF004_FAX設定変更
    ''メッセージ設定ファイル読込
    Public Shared Function SetFax(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef fax As DataObjectV71.Device.AdminSetting.Permanent.CPermanentFax) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim ns As XmlNamespaceManager
        Dim XmlNode As XmlNode

        'XMLドキュメント設定
        xmlDoc.LoadXml(xmlMessage)
        ns = New XmlNamespaceManager(xmlDoc.NameTable)
        '名前空間の追加 
        ns.AddNamespace("m", MessageNamespace)

        ' Takes the first Fax element anywhere in the message. If there is none, the OuterXml call
        ' throws to the caller.
        XmlNode = xmlDoc.SelectSingleNode("//Fax")

        'XMLデシリアライズ
        Dim serializer As New XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.CPermanentFax))
        Dim faxObj As Object = serializer.Deserialize(New StringReader(XmlNode.OuterXml))

        'XMLデータをオブジェクト格納
        If faxObj IsNot Nothing Then
            ' As with paper handling, the deserialized object replaces the caller's reference
            ' unchanged.
            fax = CType(faxObj, DataObjectV71.Device.AdminSetting.Permanent.CPermanentFax)
            Return True
        Else
            Return False
        End If

    End Function

    '[1301]ファイル一覧表示スタンプ設定取得
    '[1302]ファイル一覧表示スタンプのレジストファイルID取得
    ''CFL002_ファイル一覧表示スタンプ設定取得・CFL004_ファイル一覧表示スタンプのレジストファイルID取得
    ''メッセージ設定ファイル読込
    Public Shared Function SetFileListStamp(ByVal xmlMessage As String,
                                            ByVal MessageNamespace As String,
                                            ByRef FileListStamp As DataObjectV71.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim XmlNode As XmlNode
        Dim XmlNodes As XmlNodeList
        Dim idx_Stamp As Integer = 0

        'XMLドキュメント設定
        xmlDoc.LoadXml(xmlMessage)
        ' The namespace manager is built but not passed to any query in this function.
        Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
        '名前空間の追加 
        ns.AddNamespace("m", MessageNamespace)

        Try

            ' Every Stamp element under any StampList is collected. If none is found, the list is
            ' simply left empty and True is returned.
            XmlNodes = xmlDoc.SelectNodes("//StampList/Stamp")
            ' Clearing first means the list reflects only this message. FileListStamp must already
            ' exist, or this throws and the function returns False.
            FileListStamp.RegistFileStampList.Clear()

            For Each XmlNode_Recv As XmlNode In XmlNodes
                XmlNode = XmlNode_Recv

                'XMLデシリアライズ
                Dim registFile As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
                Dim serializer As New XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp))
                ' Each Stamp element is deserialized on its own. Malformed content throws and is
                ' caught below.
                Dim registFileObj As Object = serializer.Deserialize(New StringReader(XmlNode.OuterXml))

                'XMLデータをオブジェクト格納
                If registFileObj IsNot Nothing Then
                    registFile = CType(registFileObj, DataObjectV71.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp)
                Else
                    ' Returning here leaves the stamps added so far in the list, so the caller
                    ' sees a partly rebuilt list along with False.
                    Return False
                End If

                ' A copy is stored for each stamp, so the list does not share the deserialized
                ' object.
                FileListStamp.RegistFileStampList.Add(registFile.Copy())

                idx_Stamp += 1
            Next

            Return True

        Catch ex As Exception
            ' Any exception, from the Clear call through deserialization, is turned into False
            ' here.
            XmlNode = Nothing
            Return False
        End Try


    End Function

#End Region

#End Region

#Region "Public - Method - 内部処理"


#End Region

End Class
End Namespace
