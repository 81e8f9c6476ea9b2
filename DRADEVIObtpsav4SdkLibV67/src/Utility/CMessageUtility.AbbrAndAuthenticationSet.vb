' Turns device XML messages into data objects for address-book entries, boxes and
' user-authentication settings. Abbr, GroupAbbr, ProgramKey, AuthSetting and AuthDevice are built
' with XmlSerializer, then adjusted by hand. Edit flags are set to Registered, and some parts,
' such as IP address ranges, function limits and enabled card types, are read again with XPath.
' SetProgramKeyList calls SetProgramKey for each ProgramKey element and replaces the collection
' entry with the same KeyNo. SetBox reads BoxInfo with XPath only. Each method returns its object
' through a ByRef parameter.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter


Namespace Utility

    Partial Public Class CMessageUtility

#Region "Addressパラメータ取得"
        ''' <summary>
        ''' ProgramKeyListをセットする
        ''' </summary>
        ''' <param name="xmlMessage">[IN] ProgramKey要素のXMLデータ</param>
        ''' <param name="MessageNamespace">[IN] ネームスペース文字列</param>
        ''' <param name="ProgramKeyCollection">[IN/OUT] セットするProgramKeyコレクション</param>
        ''' <returns>Integer  :  取得件数</returns>
        ''' <remarks>外部設定IFは「SetXmlToAbbreviatedTable」参照</remarks>
        Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                         ByRef ProgramKeyCollection As CProgramKeyCollection, ByVal isCompactXPS As Boolean, ByVal isHdd As Boolean) As Integer

            'XMLドキュメント作成
            Dim xmlDoc As New XmlDocument
            ' Loading resolves no external resources such as DTDs, because no resolver is
            ' available.
            xmlDoc.XmlResolver = Nothing
            ' Keeps whitespace text nodes, so each ProgramKey's OuterXml reaches SetProgramKey
            ' with its original spacing.
            xmlDoc.PreserveWhitespace = True
            ' LoadXml runs before the Try, so malformed XML raises an XmlException to the caller
            ' even when ProgramKeyCollection is Nothing.
            xmlDoc.LoadXml(xmlMessage)

            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            'コレクション要素数チェック
            If ProgramKeyCollection Is Nothing Then
                ' With no collection to update, nothing is deserialized and the count is 0.
                Return 0
            End If

            Dim node As XmlNode

            Try
                '「ProgramKey」ノード取得
                Dim programKeyList As XmlNodeList


                ' The unprefixed name matches ProgramKey elements in no namespace, at any depth,
                ' in document order.
                programKeyList = xmlDoc.SelectNodes("//ProgramKey")

                Dim abbr As CProgramKey
                For Each node In programKeyList
                    abbr = New CProgramKey
                    ' Each element is parsed again on its own. SetProgramKey's Boolean result is
                    ' not checked, and the two flags decide whether the CompactXps and Xps formats
                    ' become Pdf.
                    SetProgramKey(node.OuterXml, MessageNamespace, abbr, isCompactXPS, isHdd)

                    'プログラムキーコレクションの中から「SetProgramKey」で設定した要素と
                    '一致するデータを検索して置換する
                    For lp As Integer = 0 To ProgramKeyCollection.Count - 1
                        ' Matching uses KeyNo only and stops at the first hit. A key with no match
                        ' in the collection is discarded, so the collection never changes size.
                        If abbr.KeyNo = ProgramKeyCollection.Item(lp).KeyNo Then
                            ' The matched key passes through ChgDecimalpoint before it replaces
                            ' the entry; unmatched keys skip this step.
                            ChgDecimalpoint(abbr)
                            '一致する場合は置換
                            ProgramKeyCollection.Item(lp) = DirectCast(abbr.Copy, CProgramKey)
                            Exit For
                        End If
                    Next

                Next
                ' Returns the number of ProgramKey elements found, not the number of entries
                ' replaced: three elements with two KeyNo matches still return 3.
                Return programKeyList.Count

            Catch ex As Exception

                'エラー発生時
                node = Nothing
                ' Any failure returns 0, but entries replaced before the failure stay replaced in
                ' the collection.
                Return 0

            End Try

        End Function

        ''' <summary>
        ''' Boxから設定するメッセージを取得する
        ''' </summary>
        ''' <param name="xmlMessage">[IN] BoxInfo要素のXMLデータ</param>
        ''' <param name="MessageNamespace">[IN] ネームスペース文字列</param>
        ''' <param name="box">[OUT] セットするBox情報</param>
        ''' <returns>Boolean  :  取得結果</returns>
        Public Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                 ByRef box As CBoxInfo) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            ' LoadXml runs outside the Try, so malformed XML throws to the caller.
            xmlDoc.LoadXml(xmlMessage)

            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim root As XmlNode

            Try
                ' Without a BoxInfo element the method returns False, and box is not touched.
                root = xmlDoc.SelectSingleNode("//BoxInfo")

                If Not root Is Nothing Then
                    ' These five values are required. A missing text node makes .Value throw; the
                    ' Catch swallows it and the method returns False, possibly with box partly
                    ' filled.
                    box.BoxID = xmlDoc.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                    box.ComInf.BoxAttribute.Attribute = xmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                    box.ComInf.BoxAttribute.BoxType = xmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                    box.ComInf.BoxName = xmlDoc.SelectSingleNode("//BoxInfo/Name/text()").Value
                    box.SearchKey = xmlDoc.SelectSingleNode("//BoxInfo/SearchKey/text()").Value
                    '拡張タグ領域にて存在するがOptionalにつき、取得時に存在チェックする
                    root = xmlDoc.SelectSingleNode("//BoxInfo/UserName")
                    ' An empty UserName or TrackID element has no text node and is skipped, as an
                    ' empty ServerName is, keeping the previous value in box.
                    If root IsNot Nothing AndAlso xmlDoc.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                        box.CreateInf.UserName = xmlDoc.SelectSingleNode("//BoxInfo/UserName/text()").Value
                    End If
                    root = xmlDoc.SelectSingleNode("//BoxInfo/ServerName")
                    If root IsNot Nothing AndAlso xmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()") IsNot Nothing Then
                        box.ServerName = xmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                    End If
                    root = xmlDoc.SelectSingleNode("//BoxInfo/TrackID")
                    If root IsNot Nothing AndAlso xmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                        box.TrackID = xmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                    End If
                    ' The last three optional fields test only the text node, which treats a
                    ' missing element and an empty one alike.
                    If xmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()") IsNot Nothing Then
                        box.CreateInf.CreatorName = xmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                    End If
                    If xmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()") IsNot Nothing Then
                        box.ValidPassword = xmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                    End If
                    If xmlDoc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()") IsNot Nothing Then
                        box.GenFormatAutoCnv = xmlDoc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()").Value
                    End If
                Else
                    Return False
                End If

                ' The Finally block still runs before True is returned.
                Return True
            Catch ex As Exception
                'エラー発生時
                root = Nothing
            Finally
                root = Nothing
                xmlDoc = Nothing
                nsMgr = Nothing
            End Try

            ' Reached only after the Catch, when a required value was missing or an assignment
            ' failed.
            Return False
        End Function

        ''' <summary>
        ''' Abbrから設定するメッセージを取得する
        ''' </summary>
        ''' <param name="xmlMessage">[IN] Abbr要素のXMLデータ</param>
        ''' <param name="MessageNamespace">[IN] ネームスペース文字列</param>
        ''' <param name="abbr">[OUT] 取得したAddress情報</param>
        ''' <returns>Boolean  :  取得結果</returns>
        ''' <remarks>外部設定IFは「SetXmlToAbbreviatedTable」参照</remarks>
        Public Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                 ByRef Abbr As CAbbr) As Boolean

            'シリアライザーの生成
            Dim ser As XmlSerializer
            Dim msgData As Object

            'XMLドキュメント作成
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.PreserveWhitespace = True
            xmlDoc.LoadXml(xmlMessage)

            'デシリアライズ処理
            Dim xmlrdr As System.Xml.XmlReader = New System.Xml.XmlNodeReader(xmlDoc.DocumentElement)
            ' The serializer reads from the parsed document's root element, so the root must be
            ' the element XmlSerializer expects for CAbbr. Otherwise Deserialize throws, and
            ' nothing here catches it.
            ser = New XmlSerializer(GetType(CAbbr))
            msgData = ser.Deserialize(xmlrdr)
            If Not (msgData Is Nothing) Then
                Abbr = DirectCast(msgData, CAbbr)
                ' Every deserialized entry is marked Registered here, as the GroupAbbr and
                ' ProgramKey results are below.
                Abbr.EditFlag = CEnumDefine.EEditFlag.Registered
                Return True
            End If
            ' False only when Deserialize yields Nothing; on success the caller's Abbr reference
            ' is replaced by the new object.
            Return False
        End Function

        ''' <summary>
        ''' GroupAbbrから設定するメッセージを取得する
        ''' </summary>
        ''' <param name="xmlMessage">[IN] GroupAbbr要素のXMLデータ</param>
        ''' <param name="MessageNamespace">[IN] ネームスペース文字列</param>
        ''' <param name="GroupAbbr">[OUT] 取得したAddress情報</param>
        ''' <returns>Boolean  :  取得結果</returns>
        ''' <remarks>外部設定IFは「SetXmlToAbbreviatedTable」参照</remarks>
        Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                 ByRef GroupAbbr As CGroupAbbr) As Boolean

            'シリアライザーの生成
            Dim ser As XmlSerializer
            Dim msgData As Object

            'デシリアライズ処理
            ser = New XmlSerializer(GetType(CGroupAbbr))
            ' Unlike SetAbbr, the string goes straight to the serializer through a StringReader.
            ' No XmlDocument is built, so this method applies no XmlResolver or whitespace
            ' setting.
            msgData = ser.Deserialize(New StringReader(xmlMessage))
            If Not (msgData Is Nothing) Then
                GroupAbbr = DirectCast(msgData, CGroupAbbr)
                GroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' ProgramKeyから設定するメッセージを取得する
        ''' </summary>
        ''' <param name="xmlMessage">[IN] ProgramKey要素のXMLデータ</param>
        ''' <param name="MessageNamespace">[IN] ネームスペース文字列</param>
        ''' <param name="ProgramKey">[OUT] ProgramKey情報</param>
        ''' <returns>Boolean  :  取得結果</returns>
        ''' <remarks>外部設定IFは「SetXmlToAbbreviatedTable」参照</remarks>
        Public Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                         ByRef ProgramKey As CProgramKey, Optional ByVal isCompactXPS As Boolean = True, Optional ByVal IsHdd As Boolean = True) As Boolean

            'シリアライザーの生成
            Dim ser As XmlSerializer
            Dim msgData As Object

            'XMLドキュメント作成
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.PreserveWhitespace = True
            xmlDoc.LoadXml(xmlMessage)

            'デシリアライズ処理
            Dim xmlrdr As System.Xml.XmlReader = New System.Xml.XmlNodeReader(xmlDoc.DocumentElement)
            ser = New XmlSerializer(GetType(CProgramKey))
            msgData = ser.Deserialize(xmlrdr)
            If Not (msgData Is Nothing) Then

                ' The caller's ProgramKey reference is replaced by the new object, and the two
                ' checks below may then rewrite its scan file format.
                ProgramKey = DirectCast(msgData, CProgramKey)
                ' When isCompactXPS is False, a CompactXps format becomes Pdf.
                If Not isCompactXPS Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "CompactXps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                ' When IsHdd is False, only an exact Xps format becomes Pdf. With isCompactXPS
                ' True and IsHdd False, Xps turns into Pdf while CompactXps is kept. Both flags
                ' default to True, which leaves the format as received.
                If Not IsHdd Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "Xps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                ProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered
                Return True
            End If
            Return False

        End Function

#End Region

#Region "UserAuth・Deviceパラメータ取得"
        ''' <summary>
        ''' Userauthentication Setting を取得する
        ''' </summary>
        ''' <param name="xmlMessage">[IN] Userauthentication Setting要素のXMLデータ</param>
        ''' <param name="MessageNamespace">[IN] ネームスペース文字列</param>
        ''' <param name="AuthSetting">[OUT] Userauthentication Setting情報</param>
        ''' <returns>Boolean  :  取得結果</returns>
        ''' <remarks>外部設定IFは「ConvertToServerFunctionSetting」参照</remarks>
        Public Shared Function SetAuthentication(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                             ByRef AuthSetting As CAuthSetting) As Boolean

            'XMLドキュメント作成
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            ' Without an AuthSetting element, root is Nothing and the next line throws. The method
            ' has no Try, so every failure here reaches the caller.
            Dim root As XmlNode = xmlDoc.SelectSingleNode("//AuthSetting")
            Dim ser As New XmlSerializer(GetType(CAuthSetting))
            ' Only the AuthSetting subtree is deserialized, so the message may wrap it in other
            ' elements.
            Dim msgData As Object = ser.Deserialize(New StringReader(root.OuterXml))

            If Not IsNothing(msgData) Then
                AuthSetting = DirectCast(msgData, CAuthSetting)
                ' Sets the main edit flag to Registered, along with the flags for the server,
                ' extension server, job execution, data search and strengthened-authentication
                ' parts.
                AuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered
                AuthSetting.ServerEditFlag = CEnumDefine.EEditFlag.Registered
                AuthSetting.ExtensionServerEditFlag = CEnumDefine.EEditFlag.Registered
                AuthSetting.JobExecutionEditFlag = CEnumDefine.EEditFlag.Registered
                AuthSetting.AuthDataSearch.EditFlag = CEnumDefine.EEditFlag.Registered
                AuthSetting.StrengthenAuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered
                ' IP address ranges are rebuilt from the XML by hand: the list is cleared, then
                ' one CAddressRange is added for each AddressRange element, in document order.
                Dim rootRange As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//AuthSetting/CommonMode/IPAddressRangeSettings/IPAddressRangeList/AddressRange")
                Dim xmlDocTemp As XmlDocument
                Dim nodeTemp As XmlNode
                Dim address As CAddressRange
                Dim nodeAddressValue As XmlNode
                With AuthSetting.CommonMode.IPAddressRangeSettings
                    .IPAddressRangeList.Clear()
                End With
                For Each nodeTemp In rootRange
                    ' Each range is loaded into its own document so the //AddressRange queries
                    ' below see only this range; on the full document they would always return the
                    ' first range.
                    xmlDocTemp = New XmlDocument
                    xmlDocTemp.LoadXml(nodeTemp.OuterXml)
                    address = New CAddressRange
                    nodeAddressValue = xmlDocTemp.SelectSingleNode("//AddressRange/Index/text()")
                    ' A missing Index, StartAddress or EndAddress leaves that field at the
                    ' CAddressRange default.
                    If Not nodeAddressValue Is Nothing Then
                        address.Index = nodeAddressValue.Value
                    End If
                    nodeAddressValue = xmlDocTemp.SelectSingleNode("//AddressRange/StartAddress/text()")
                    If Not nodeAddressValue Is Nothing Then
                        address.StartAddress = nodeAddressValue.Value
                    End If
                    nodeAddressValue = xmlDocTemp.SelectSingleNode("//AddressRange/EndAddress/text()")
                    If Not nodeAddressValue Is Nothing Then
                        address.EndAddress = nodeAddressValue.Value
                    End If
                    With AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList
                        .Add(address.Copy)
                    End With
                Next
                ' Entries whose IsEntryInfo is False keep the edit flag the serializer gave them.
                For cnt As Integer = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(cnt).IsEntryInfo = True Then    'UIモデル登録された場合のみ編集対象
                        AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(cnt).EditFlag = CEnumDefine.EEditFlag.Registered
                    End If
                Next
                Dim csfl As CFunctionLimit = AuthSetting.AuthMode.ServerSetting.FunctionLimit
                ' AddressManualInput is optional. When its text is present it sets
                ' EnableAddressManualInput; otherwise IsEnableAddressManualInput is set to False
                ' and EnableAddressManualInput is left alone.
                Dim cnode As XmlNode = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                If Not cnode Is Nothing Then
                    csfl.EnableAddressManualInput = cnode.Value
                Else
                    csfl.IsEnableAddressManualInput = False
                End If
                ' The remaining FunctionLimit values are required. A missing text node throws out
                ' of the method after the flags and ranges above have already been written.
                csfl.EnableBox = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                csfl.EnableCopy = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                csfl.EnableFaxSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                csfl.EnablePrint = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                csfl.EnablePrintSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                csfl.EnableScan = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                ' Copy, Fax, Print, PrintSend and Scan are each read a second time into the
                ' properties ending in 2, so both sets start with equal values.
                csfl.EnableCopy2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                csfl.EnableFaxSend2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                csfl.EnablePrint2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                csfl.EnablePrintSend2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                csfl.EnableScan2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                csfl.EnableScanToUsb = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                csfl.EnableWebBrowser = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value
                csfl.EnableMobilePrint = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value
                csfl.EnableUsbRead = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value
                csfl.EnableFileUpload = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileUpload/text()").Value
                csfl.EnableFileDownload = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileDownload/text()").Value
                ' Runs after every FunctionLimit value has been assigned, so it works on the
                ' completed ServerSetting.
                SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting)

                ' The comparison is on the upper-cased value, so None, none and NONE all become
                ' Disable; any other value is kept as received.
                If AuthSetting.AuthMode.AuthCasheFunction.ToUpper().Equals("NONE") Then
                    AuthSetting.AuthMode.AuthCasheFunction = "Disable"
                End If

                Return True
            End If

            ' False only when Deserialize yields Nothing.
            Return False

        End Function

        ''' <summary>
        ''' Authdeviceを取得する
        ''' </summary>
        ''' <param name="xmlMessage">[IN] Authdevice要素のXMLデータ</param>
        ''' <param name="MessageNamespace">[IN] ネームスペース文字列</param>
        ''' <param name="AuthDeviceSetting">[OUT] Authdevice情報</param>
        ''' <returns>Boolean  :  取得結果</returns>
        Public Shared Function SetAuthDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                             ByRef AuthDeviceSetting As CAuthDeviceSetting, ByVal cardType As String) As Boolean

            'XMLドキュメント作成
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            ' As in SetAuthentication, a missing AuthDevice element makes the next line throw, and
            ' nothing here catches it.
            Dim root As XmlNode = xmlDoc.SelectSingleNode("//AuthDevice")
            Dim ser As New XmlSerializer(GetType(CAuthDeviceSetting))
            Dim msgData As Object = ser.Deserialize(New StringReader(root.OuterXml))
            If Not IsNothing(msgData) Then
                AuthDeviceSetting = DirectCast(msgData, CAuthDeviceSetting)
                Dim xmlDocTemp As XmlDocument
                Dim nodeTemp As XmlNode
                Dim authDevice As CEnableCardType

                '認証デバイスがカード認証以外の場合、パラメータは不要なので設定しない
                If AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                    ' Each EnableCardType element is added to the list with only its CardType; a
                    ' missing CardType text throws.
                    Dim nodeTempList As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")
                    For Each nodeTemp In nodeTempList
                        xmlDocTemp = New XmlDocument
                        xmlDocTemp.LoadXml(nodeTemp.OuterXml)
                        authDevice = New CEnableCardType
                        authDevice.CardType = xmlDocTemp.SelectSingleNode("//EnableCardType/CardType/text()").Value
                        AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(authDevice.Copy)
                    Next

                    '有効カードタイプ編集
                    '詳細設定有効時のみ処理
                    If AuthDeviceSetting.IsCard AndAlso AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count > 0 Then

                        ' Records whether the two card types tracked by these flags are listed,
                        ' because those two are assigned differently from all other types below.
                        Dim hasMifare As Boolean = False
                        Dim hasAndroid As Boolean = False
                        For Each enableCardTypeData As CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                            If enableCardTypeData.CardType = "Mifare" Then hasMifare = True
                            If enableCardTypeData.CardType = "Android" Then hasAndroid = True
                        Next

                        '優先Mifare、標準Android
                        'MifareとAndroidがセットされている場合、
                        '「有効カードタイプリスト」の中からMifareとAndroidを取り出し設定
                        If hasMifare AndAlso hasAndroid Then
                            ' Only empty slots are filled, so values already set by the serializer
                            ' are kept. With both tracked types listed and nothing set, CardType
                            ' and CardType2 receive the two literals below, in that order.
                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                                AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"
                            End If
                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                                AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                            End If
                        Else

                            For Each cardTypeData As CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList

                                'カードタイプ未設定ならリストの先頭を設定
                                '自装置、SSFCカード以外のカードタイプが１つ有る場合
                                If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) AndAlso Not (cardTypeData.CardType = "Mifare" OrElse cardTypeData.CardType = "Android") Then
                                    AuthDeviceSetting.CardAuthSetting.CardType = cardTypeData.CardType
                                End If

                                If cardTypeData.CardType = "Mifare" Then      'カードタイプ2 優先
                                    AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
                                ElseIf cardTypeData.CardType = "Android" Then 'カードタイプ2 標準
                                    AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                                End If

                                'SSFC設定
                                If "Ssfc".Equals(cardTypeData.CardType) Then
                                    ' A company code that is Nothing becomes an empty string.
                                    If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode) Then
                                        AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode = String.Empty
                                    End If
                                    ' Discrimination codes are read from the whole message, not
                                    ' from this list entry, and each is added as a new
                                    ' CDiscriminationCodeinf; a missing text node throws.
                                    Dim ssfcDiscriminationCodes As XmlNodeList = xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
                                    For Each nodeDiscriminationCode As XmlNode In ssfcDiscriminationCodes
                                        Dim ssfcDiscriminationCodeXmlDoc As New XmlDocument
                                        ssfcDiscriminationCodeXmlDoc.LoadXml(nodeDiscriminationCode.OuterXml)
                                        Dim ssfcDiscriminationCodeObject As New CDiscriminationCodeinf
                                        ssfcDiscriminationCodeObject.DiscriminationCode = ssfcDiscriminationCodeXmlDoc.SelectSingleNode("//DiscriminationCode/text()").Value
                                        AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(ssfcDiscriminationCodeObject)
                                    Next
                                End If
                            Next

                        End If

                        'Infoで詳細設定無効の場合、リストに値はセットされない
                        If Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                            AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
                            AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                        ElseIf Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso _
                            AuthDeviceSetting.CardAuthSetting.CardType.Equals(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                            ' This branch is reached only when CardType is non-empty, so the
                            ' Equals call above never runs on Nothing.
                            AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                        End If

                    End If

                End If

                ' Returned whenever deserialization succeeds, whatever the authentication method;
                ' only CardAuth triggers the card-type handling above.
                Return True
            End If

            ' False only when Deserialize yields Nothing.
            Return False

        End Function

#End Region

    End Class

End Namespace
