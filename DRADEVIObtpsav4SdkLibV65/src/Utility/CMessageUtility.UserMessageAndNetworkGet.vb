' The class turns device-setting data objects into XML message strings and reads a few values back
' out of reply XML. Each builder takes the setting, or its Copy(), and clears the fields the
' message should not carry by setting them to Nothing. It then serializes through
' CXmlSerializeUtility.GetSerializedXml with the message namespace and patches the result: it
' inserts ArraySize elements ahead of list items, expands self-closing tags into start/end pairs,
' or renames the root element. The user, device and track builders return "" on any exception, and
' the network builders return Nothing. The readers parse reply text with XmlDocument, and
' SetBoxNameToAbbr copies box names into address-book entries by matching box ID.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Linq
Imports System.Xml
Imports System.Xml.XPath
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.OAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter

Namespace Utility

    Partial Public Class CMessageUtility

    ''' <summary>
    ''' GetDeviceNetworkSetting_Http sends this value as CurrentCounterPassword whenever the WebDAV
    ''' initial-password-check flag is set.
    ''' </summary>
    Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"

#Region "Public Overloads Function GetAuthUserSettingMessage(ByVal AuthUserSetting As CAuthUserSetting, ByVal MessageNamespace As String, ByVal HasTrack As Boolean, ByVal IsDelPassword As Boolean) As String"
    ''' <summary>
    ''' サービスへ送るXMLメッセージより不要なタグを削除します.
    ''' </summary>
    ''' <param name="AuthUserSetting">デバイスへ送るユーザー認証設定です。</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース名です。</param>
    ''' <param name="IsDelPassword">パスワードを送らない場合は、True。</param>
    ''' <param name="HasTrack">トラック対応機能を使用していない場合は、True。</param>
    ''' <returns>String  XMLメッセージ。</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As CAuthUserSetting, _
                                                               ByVal MessageNamespace As String, _
                                                               ByVal HasTrack As Boolean, _
                                                               ByVal IsDelPassword As Boolean) As String
        ' The copy is taken before the Try, so a Nothing AuthUserSetting throws to the caller
        ' instead of producing "". All the clearing below is done on target.
        Dim target As CAuthUserSetting = AuthUserSetting.Copy()
        Try

            ' A Public user always gets OverWritePassword "false" and no track. UserType.Equals is
            ' called on the value itself, so a Nothing UserType throws here and the method returns
            ' "".
            If target.UserType.Equals("Public") Then
                target.OverWritePassword = "false"
                target.TrackID = Nothing
                target.TrackName = Nothing
            Else
                If target.TrackID = "" Then
                    target.TrackID = Nothing
                End If
                target.TrackID = Nothing
            End If

            ' By this point TrackID is Nothing for every user type. TrackName survives only for a
            ' non-Public user when HasTrack is True.
            If HasTrack = False Then
                target.TrackID = Nothing
                target.TrackName = Nothing
            End If

            ' VB string comparison treats Nothing and "" alike, so this branch also runs for a
            ' Nothing password. Only an empty password is dropped, and only when IsDelPassword is
            ' True; otherwise an empty password is kept as "".
            If target.Password = "" Then
                If IsDelPassword = True Then
                    target.Password = Nothing
                End If
            End If

            '個別制限・MFP1010 Level2追加対応 #2689
            If target.BoxNumberLimit.IsLimitOn = False Then
                ' A limit value is sent only while its limit is switched on. The same rule is
                ' applied to the print limits below, and each limit object must be non-Nothing or
                ' the method returns "".
                target.BoxNumberLimit.Limit = Nothing
            End If

            If target.BwPrint.IsLimitOn = False Then
                target.BwPrint.Limit = Nothing
            End If

            If target.ColorPrint.IsLimitOn = False Then
                target.ColorPrint.Limit = Nothing
            End If

            If target.TotalPrint.IsLimitOn = False Then
                target.TotalPrint.Limit = Nothing
            End If

            If "Public".Equals(target.UserType) Then
                ' Public users never send IconID or AuthNo, and every other user drops
                ' EnablePrintColorJobLimit instead. "Public".Equals tolerates a Nothing UserType,
                ' which then takes the Else branch.
                target.IconID = Nothing
                target.AuthNo = Nothing
            Else
                target.FunctionLimit.EnablePrintColorJobLimit = Nothing
            End If

            'UPDATE START 20151030 iconの扱い改善
            If target.IconID IsNot Nothing Then
                ' An empty IconID is turned into Nothing, so an empty icon and a missing icon
                ' reach serialization in the same form.
                If target.IconID.Length = 0 Then
                    target.IconID = Nothing
                End If
            End If
            'UPDATE END 20151030

            'ADD START 20160115 空データ送信対応
            If target.CardAuthData IsNot Nothing Then
                ' Card authentication data is cleared whenever present, so this message never
                ' carries it.
                target.CardAuthData = Nothing
            End If
            'ADD END 20160115 空データ送信対応

            If target.BiometricAuthData IsNot Nothing Then
                ' Biometric data is likewise always cleared before serialization.
                target.BiometricAuthData = Nothing
            End If

            '' シリアル化
            Dim xmlString As String = CXmlSerializeUtility.GetSerializedXml( _
                                                            target, GetType(CAuthUserSetting), _
                                                            MessageNamespace)

            ' itemtype 20120611 ReferGroupList の直前に配列サイズタグ追加
            Dim LicenceLevel As Integer = xmlString.IndexOf("<ReferLicenceGroup>")
            ' ArraySize is a text insert placed just before the first <ReferLicenceGroup>, with
            ' IndexOf returning -1 when the tag is absent. For example, with three groups the text
            ' becomes "<ArraySize>3</ArraySize><ReferLicenceGroup>...". If ReferLicence or any
            ' link down to ReferGroupList is Nothing, Count throws and "" is returned.
            If LicenceLevel > 0 Then
                xmlString = xmlString.Insert(LicenceLevel, String.Format("<ArraySize>{0}</ArraySize>", target.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
            End If

            ' itemtype 20140725 空のTrackNameタグを開始・終了タグ形式にする
            xmlString = xmlString.Replace("<TrackName />", "<TrackName></TrackName>")

            Return xmlString

        Catch ex As Exception
            ' Callers must read "" as a failure: serialization errors and Nothing members reached
            ' above both end here.
            Return ""
        Finally
        End Try
    End Function
#End Region

#Region "Public Overloads Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As CAuthDeviceSetting, ByVal MessageNamespace As String) As String"
    ''' <summary>
    ''' サービスへ送るXMLメッセージより不要なタグを削除します.
    ''' </summary>
    ''' <param name="AuthDeviceSetting">デバイスへ送る認証装置設定です。</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース名です。</param>
    ''' <returns>String  XMLメッセージ。</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As CAuthDeviceSetting, _
                                                                 ByVal MessageNamespace As String) As String
        Dim writer As New StringWriter()

        ' As with the user setting, the copy is outside the Try, so a Nothing argument throws to
        ' the caller.
        Dim target As CAuthDeviceSetting = AuthDeviceSetting.Copy()

        Try
            ' VB runs only the first Case whose value matches. None therefore clears
            ' CardAuthSetting only, while Biometric and ExtraCardType clear BiometricAuthSetting.
            ' Mifare, Felica and FcfGeneral also drop the card attribute setting, and any other
            ' type falls to Case Else.
            Select Case target.AuthDataType
                Case CAuthDeviceSetting.AuthDataTypeEnum.None
                    target.CardAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    target.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    target.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    target.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    target.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.None
                    target.BiometricAuthSetting = Nothing
                    target.CardAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare, CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    target.BiometricAuthSetting = Nothing
                    target.CardAuthSetting.CardAuthAttributeSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    target.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    target.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    target.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    target.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    target.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    target.BiometricAuthSetting = Nothing
                    target.CardAuthSetting.CardAuthAttributeSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    target.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    target.BiometricAuthSetting = Nothing
                Case Else
                    ' Other types depend on IsExtraCardType(). A Nothing CardAuthSetting here
                    ' throws, and the method returns "".
                    If target.CardAuthSetting.IsExtraCardType() Then
                        target.BiometricAuthSetting = Nothing
                        target.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    End If
            End Select

            ' For every type except None, CardAuthSetting must exist; None skips this block
            ' because its CardAuthSetting was cleared above. A Nothing or zero-length CardType2 is
            ' normalized to Nothing.
            If target.AuthDataType <> CAuthDeviceSetting.AuthDataTypeEnum.None Then
                If target.CardAuthSetting.CardType2 Is Nothing OrElse target.CardAuthSetting.CardType2.Length = 0 Then
                    target.CardAuthSetting.CardType2 = Nothing
                End If

                '#9998 MFP1010 レベル3 START
                ' #10039 複数指定対応時に、追加予定の CardAuthSetting 下の「UsbDeviceIdentification」は、CardTypeが「ExtraCardType_117」の場合にのみ有効（他では常にNULLで返す）
                If (Not "ExtraCardType_117".Equals(target.CardAuthSetting.CardType)) Then
                    ' The literal is the receiver of Equals, so a Nothing CardType also counts as
                    ' a mismatch and clears the field.
                    target.CardAuthSetting.UsbDeviceIdentification = Nothing
                End If
                '#9998 MFP1010 レベル3 END

            End If

            ' シリアル化
            Dim xmlString As String = CXmlSerializeUtility.GetSerializedXml( _
                target, GetType(CAuthDeviceSetting), MessageNamespace)

            ' For ExtraCardType, the serialized DiscriminationCodeList is rewritten as an array.
            ' ArraySize goes first and each CDiscriminationCodeinf wrapper is stripped so the code
            ' fields sit directly in the list. With two codes, the list starts
            ' "<DiscriminationCodeList><ArraySize>2</ArraySize>" followed by both codes' child
            ' elements. Replace acts on every occurrence in the string.
            If target.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType Then

                ' [DiscriminationCodeList]を配列形式に修正
                ' itemtype collection行数取得の前に、Ssfc及び配下項目の存在チェックを行う
                Dim size As Integer = 0
                ' AndAlso stops at the first Nothing in the chain, and size stays 0 in that case.
                ' An absent list is still sent with ArraySize 0 if the tag appears in the text.
                If Not target.CardAuthSetting.CardAuthAttributeSetting Is Nothing AndAlso
                    Not target.CardAuthSetting.CardAuthAttributeSetting.Ssfc Is Nothing AndAlso
                    Not target.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList Is Nothing Then
                    ' itemtype 配列サイズを配列の要素数取得に変更
                    size = target.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                End If
                Dim arraySize As String = "<DiscriminationCodeList><ArraySize>" & size & "</ArraySize>"
                xmlString = xmlString.Replace("<DiscriminationCodeList>", arraySize)
                xmlString = xmlString.Replace("<CDiscriminationCodeinf>", "")
                xmlString = xmlString.Replace("</CDiscriminationCodeinf>", "")

            End If
            ' The patched text is returned as is, with no re-parse to check that it is
            ' well-formed.
            Return xmlString

        Catch ex As Exception
            Return ""
        Finally
            If writer IsNot Nothing Then
                writer.Close()
            End If
        End Try

    End Function
#End Region

#Region "GetTrackSettingMessage"

    Public Overloads Shared Function GetTrackSettingMessage(TrackSetting As CTrackSetting,
                                                    MessageNamespace As String) As String
        ' The copy is outside the Try, so a Nothing TrackSetting throws instead of returning "".
        Dim target As CTrackSetting = TrackSetting.Copy()
        Try

            ' Limit values survive only for limits that are switched on, matching the user-setting
            ' builder.
            If target.BoxNumberLimit.IsLimitOn = False Then
                target.BoxNumberLimit.Limit = Nothing
            End If

            If target.BwPrint.IsLimitOn = False Then
                target.BwPrint.Limit = Nothing
            End If

            If target.ColorPrint.IsLimitOn = False Then
                target.ColorPrint.Limit = Nothing
            End If

            If target.TotalPrint.IsLimitOn = False Then
                target.TotalPrint.Limit = Nothing
            End If

            ' The values held in the ...2 properties overwrite the plain flags on the copy, so the
            ' plain flags are what gets sent. The caller's object is not touched.
            With target.FunctionLimit
                .EnablePrint = .EnablePrint2
                .EnablePrintSend = .EnablePrintSend2
                .EnableScan = .EnableScan2
                .EnableCopy = .EnableCopy2
                .EnableFaxSend = .EnableFaxSend2
            End With

            ' シリアル化
            Dim xmlString As String = CXmlSerializeUtility.GetSerializedXml(
                                                target, GetType(CTrackSetting), MessageNamespace)
            ' The message's element is Track, the name V6.5's CTrackSetting does not give itself.
            Return "<Track" & xmlString.Substring("<CTrackSetting".Length, xmlString.Length - "<CTrackSetting".Length - "</CTrackSetting>".Length) & "</Track>"
        Catch ex As Exception
            ' "" also results when the serialized text is shorter than the two CTrackSetting tags
            ' the Substring removes. That swap keeps everything after "<CTrackSetting", attributes
            ' included, and puts it under a Track element.
            Return ""
        Finally
        End Try

    End Function

#End Region

#Region "Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String"


    ''' <summary>
    ''' LoadXml runs outside the Try, so malformed XML throws to the caller. The XPath has no prefix
    ''' and no namespace manager, so it matches only a BoxID element in no namespace, taking the
    ''' first in document order.
    ''' </summary>
    Public Shared Function ExtractBoxID(ByVal xmlMessage As String, _
       ByVal MessageNamespace As String) As String

        Dim _doc As New XmlDocument()
        _doc.LoadXml(xmlMessage)

        Dim _nsmgr As New XmlNamespaceManager(_doc.NameTable)
        _nsmgr.AddNamespace("m", MessageNamespace)

        Dim Node As XmlNode
        Try
            Node = _doc.SelectSingleNode("//BoxID/text()")
        Catch ex As Exception
            Node = Nothing
        End Try

        If Node Is Nothing Then
            ' "" covers both a missing BoxID element and a BoxID with no text child, for example
            ' "<BoxID />".
            Return ""
        End If

        Return Node.Value
    End Function

#End Region

    ' itemtype 20140903 ログ取得(ファイル削除) 追加

#Region "Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult"

    ''' <summary>
    ''' The reply is parsed, and the first DevRptSetPackageDataResult element in MessageNamespace,
    ''' found through the "m" prefix, is deserialized on its own. LoadXml is outside the Try, so
    ''' malformed XML throws to the caller.
    ''' </summary>
    Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String,
                                                     ByVal MessageNamespace As String) _
                As Message.CDevRptSetPackageDataResult

        Dim _msg As New XmlDocument()
        _msg.LoadXml(xmlMessage)

        Dim _nsmgr As New XmlNamespaceManager(_msg.NameTable)
        _nsmgr.AddNamespace("m", MessageNamespace)

        Dim _node As XmlNode
        Dim target As Message.CDevRptSetPackageDataResult
        Try
            _node = _msg.SelectSingleNode("//m:DevRptSetPackageDataResult", _nsmgr)
            target = CType(CXmlSerializeUtility.GetDeserializedObject(
                    _node.OuterXml, GetType(Message.CDevRptSetPackageDataResult),
                    MessageNamespace), Message.CDevRptSetPackageDataResult)
        Catch ex As Exception
            _node = Nothing
            ' When the element is absent, _node is Nothing and OuterXml throws, so a missing
            ' element and a failed deserialization both return Nothing.
            target = Nothing
        End Try

        Return target

    End Function

#End Region

    ' itemtype 20141001 WINC そのほか改善項目 BoxNameをアドレス帳のアカウントコードにセット
#Region "Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As DataObjectV65.Device.Address.CAbbrCollection, ByVal boxlist As DataObjectV65.Device.Box.CUserBoxList)"
    ''' <summary>
    ''' Entries in abbrlist are changed in place, and nothing is returned. A Nothing list on either
    ''' side leaves everything unchanged.
    ''' </summary>
    Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As DataObjectV65.Device.Address.CAbbrCollection, _
                                        ByVal boxlist As DataObjectV65.Device.Box.CUserBoxList)

        If abbrlist Is Nothing OrElse boxlist Is Nothing Then
            Return
        End If

        Dim boxtable As New Hashtable()
        For Each aboxinfo As DataObjectV65.Device.Box.CBoxInfo In boxlist
            ' The table maps BoxID to box Name. Assigning through Item overwrites, so with
            ' duplicate BoxIDs the last box in the list wins.
            boxtable.Item(aboxinfo.BoxID) = aboxinfo.Name
        Next

        For Each abbr As DataObjectV65.Device.Address.CAbbr In abbrlist
            ' Only box-mode destinations whose BoxID is in the table are renamed, and every other
            ' entry is left as it was. Convert.ToString turns a Nothing name into "".
            If abbr.IsSendModeTypeBox() AndAlso boxtable.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(boxtable.Item(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
            End If

        Next

    End Sub
#End Region
#Region "Private Shared Function isNullStr(byval as system.xml.xmlnode) as string"
    ''' <summary>
    ''' Returns "" for a missing node, otherwise the node's Value, which is itself Nothing for
    ''' element nodes.
    ''' </summary>
    Private Shared Function isNullStr(ByVal node As System.Xml.XmlNode) As String
        If node Is Nothing Then
            Return ""
        Else
            Return node.Value
        End If
    End Function

#End Region

#Region "Private Shared Function delTag(ByVal xmlString As String, byval deleteTag as String) as string"
    ''' <summary>
    ''' Removes the first element of a tag name by plain text search, from its opening tag through
    ''' the end of the first closing tag. For "&lt;a&gt;&lt;Foo&gt;1&lt;/Foo&gt;&lt;/a&gt;" and
    ''' "Foo": point1 = 3 and point2 = 9 + 6 = 15, so 12 characters go and "&lt;a&gt;&lt;/a&gt;"
    ''' remains. deleteTag must be non-empty, and if it starts with "&lt;" it must already be the
    ''' full "&lt;Foo&gt;".
    ''' </summary>
    Private Shared Function delTag(ByVal xmlString As String, _
                                        ByVal deleteTag As String) As String
        Dim point1 As Integer = 0
        Dim point2 As Integer = 0
        Dim point3 As String = ""
        If deleteTag.Substring(0, 1) <> "<" Then deleteTag = "<" & deleteTag & ">"
        point1 = xmlString.IndexOf(deleteTag)
        point3 = deleteTag
        point3 = point3.Insert(1, "/")
        point2 = xmlString.IndexOf(point3) + point3.Length
        If (point1 = -1) Then
            ' With no opening tag, every self-closing form such as "<Foo />" is removed instead.
            ' Only the exact spelling with one space before "/>" is matched.
            Dim emptyTag As String = deleteTag
            emptyTag = emptyTag.Insert(emptyTag.Length - 1, " /")
            If xmlString.IndexOf(emptyTag) >= 0 Then xmlString = xmlString.Replace(emptyTag, "")
            Return xmlString
        Else
            xmlString = xmlString.Remove(point1, point2 - point1)
            Return xmlString
        End If
    End Function

#End Region

#Region "Private Shared Function replaceTag(ByVal xmlString As String, byval deleteTag as String, ByVal repString As String) as string"
    ''' <summary>
    ''' Works like delTag, but puts repString where the removed element began. It has no
    ''' self-closing fallback, so when the opening tag is missing the text comes back unchanged.
    ''' </summary>
    Private Shared Function replaceTag(ByVal xmlString As String, _
                                        ByVal deleteTag As String, ByVal repString As String) As String
        Dim point1 As Integer = 0
        Dim point2 As Integer = 0
        Dim point3 As String = ""
        If deleteTag.Substring(0, 1) <> "<" Then deleteTag = "<" & deleteTag & ">"
        point1 = xmlString.IndexOf(deleteTag)
        point3 = deleteTag
        point3 = point3.Insert(1, "/")
        point2 = xmlString.IndexOf(point3) + point3.Length
        If (point1 = -1) Then
            Return xmlString
        Else
            xmlString = xmlString.Remove(point1, point2 - point1)
            xmlString = xmlString.Insert(point1, repString)
            Return xmlString
        End If
    End Function

#End Region
#Region "Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String"
    ''' <summary>
    ''' Only the Bonjour part is serialized, and the result is returned unpatched. Any failure,
    ''' including a Nothing target, returns Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ''-----------------------------------------------------------------
            '' デバイスへ送るメッセージを生成する
            ''-----------------------------------------------------------------
            '' シリアル化
            Dim xmlString As String = CXmlSerializeUtility.GetSerializedXml( _
                                            target.Bonjour, GetType(DataObjectV65.Device.AdminSetting.Network.CBonjour), MessageNamespace)

            Return xmlString
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region
#Region "Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String"
    ''' <summary>
    ''' The IP-filtering settings are serialized, loaded into a DOM, and given ArraySize counts for
    ''' each address-range list. The contents of the Filtering element are returned without its own
    ''' tags.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim _xmlDoc As New System.Xml.XmlDocument()
        Dim _xmlNsmgr As System.Xml.XmlNamespaceManager
        Dim _nodelist As System.Xml.XmlNodeList
        Dim _element As System.Xml.XmlElement

        Dim _node As System.Xml.XmlNode
        Dim values As String
        Try
            ''-------------------------------------------------------------------------------------------------
            '' デバイスへ送るメッセージを生成する
            ''-------------------------------------------------------------------------------------------------
            '' 【itemtype 20120521】
            '' シリアル化
            '' 配列要素に配列サイズをタグとして追加
            values = CXmlSerializeUtility.GetSerializedXml( _
                                            target.IPFiltering, GetType(DataObjectV65.Device.AdminSetting.Network.CIPFiltering), MessageNamespace)

            ' 生成したシリアル化結果を読み込む
            _xmlDoc.LoadXml(values)
            _xmlNsmgr = New System.Xml.XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' The count goes in as the first child of the AddressRangeList. With two ranges
                ' under Admission this gives
                ' "<AddressRangeList><ArraySize>2</ArraySize><AddressRange>...". The unprefixed
                ' XPath matches only elements in no namespace, and if several lists match, the
                ' total lands in the first one's parent.
                _nodelist = _xmlDoc.SelectNodes("//Admission/AddressRangeList/AddressRange")
                If (_nodelist.Count > 0) Then
                    _node = _nodelist(0).ParentNode
                    _element = _xmlDoc.CreateElement("ArraySize")
                    _element.InnerText = _nodelist.Count.ToString()
                    _node.InsertBefore(_element, _node.FirstChild)
                End If

                ' The same ArraySize step is repeated for the Rejection list and, below, for the
                ' IPv6 admission and rejection lists. Each list is counted separately.
                _nodelist = _xmlDoc.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                If (_nodelist.Count > 0) Then
                    _node = _nodelist(0).ParentNode
                    _element = _xmlDoc.CreateElement("ArraySize")
                    _element.InnerText = _nodelist.Count.ToString()
                    _node.InsertBefore(_element, _node.FirstChild)
                End If

                _nodelist = _xmlDoc.SelectNodes("//IPv6Admission/AddressRangeList/AddressRange")
                If (_nodelist.Count > 0) Then
                    _node = _nodelist(0).ParentNode
                    _element = _xmlDoc.CreateElement("ArraySize")
                    _element.InnerText = _nodelist.Count.ToString()
                    _node.InsertBefore(_element, _node.FirstChild)
                End If

                _nodelist = _xmlDoc.SelectNodes("//IPv6Rejection/AddressRangeList/AddressRange")
                If (_nodelist.Count > 0) Then
                    _node = _nodelist(0).ParentNode
                    _element = _xmlDoc.CreateElement("ArraySize")
                    _element.InnerText = _nodelist.Count.ToString()
                    _node.InsertBefore(_element, _node.FirstChild)
                End If

                '' シリアル化
                values = _xmlDoc.SelectSingleNode("//Filtering").InnerXml

            Catch ex As Exception
            End Try

            ' If anything in the inner Try throws, including a missing Filtering element, values
            ' still holds the raw serialization, which is returned without ArraySize patches. Only
            ' a LoadXml failure returns Nothing.
            Return values

        Catch ex As Exception
            Return Nothing
        Finally
            _nodelist = Nothing
            _node = Nothing
            _xmlDoc = Nothing
        End Try
    End Function
#End Region
#Region "Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String"
    ''' <summary>
    ''' Only the FTP client part is serialized, with no patching; Nothing is returned on failure.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ''-----------------------------------------------------------------
            '' デバイスへ送るメッセージを生成する
            ''-----------------------------------------------------------------
            '' シリアル化
            Dim xmlString As String = CXmlSerializeUtility.GetSerializedXml( _
                                            target.FtpClient, GetType(DataObjectV65.Device.AdminSetting.Network.CFtpClient), MessageNamespace)

            Return xmlString
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region
#Region "Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String"
    ''' <summary>
    ''' Only the FTP server part is serialized, with no patching; Nothing is returned on failure.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ''-----------------------------------------------------------------
            '' デバイスへ送るメッセージを生成する
            ''-----------------------------------------------------------------
            '' シリアル化
            Dim xmlString As String = CXmlSerializeUtility.GetSerializedXml( _
                                            target.Ftpd, GetType(DataObjectV65.Device.AdminSetting.Network.CFtpd), MessageNamespace)

            Return xmlString
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region
#Region "Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String"
    ''' <summary>
    ''' The IPP settings are serialized, and ArraySize counts go in front of the printer URI and
    ''' operation lists. The contents of the Ipp element are returned.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim _xmlDoc As New System.Xml.XmlDocument()
        Dim _xmlNsmgr As System.Xml.XmlNamespaceManager
        Dim _nodelist As System.Xml.XmlNodeList
        Dim _element As System.Xml.XmlElement

        Dim _node As System.Xml.XmlNode
        Dim values As String
        Try
            ''-------------------------------------------------------------------------------------------------
            '' デバイスへ送るメッセージを生成する
            ''-------------------------------------------------------------------------------------------------
            '' 【itemtype 20120521】
            '' シリアル化
            '' 配列要素に配列サイズをタグとして追加
            values = CXmlSerializeUtility.GetSerializedXml( _
                                            target.Ipp, GetType(DataObjectV65.Device.AdminSetting.Network.CIpp), MessageNamespace)

            ' 生成したシリアル化結果を読み込む
            _xmlDoc.LoadXml(values)
            _xmlNsmgr = New System.Xml.XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' Counts every PrinterUri under any PrinterUriList and inserts the total as the
                ' first child of the first list found.
                _nodelist = _xmlDoc.SelectNodes("//PrinterUriList/PrinterUri")
                If (_nodelist.Count > 0) Then
                    _node = _nodelist(0).ParentNode
                    _element = _xmlDoc.CreateElement("ArraySize")
                    _element.InnerText = _nodelist.Count.ToString()
                    _node.InsertBefore(_element, _node.FirstChild)
                End If

                _nodelist = _xmlDoc.SelectNodes("//OperationList/Operation")
                If (_nodelist.Count > 0) Then
                    _node = _nodelist(0).ParentNode
                    _element = _xmlDoc.CreateElement("ArraySize")
                    _element.InnerText = _nodelist.Count.ToString()
                    _node.InsertBefore(_element, _node.FirstChild)
                End If

                '' シリアル化
                values = _xmlDoc.SelectSingleNode("//Ipp").InnerXml

            Catch ex As Exception
            End Try

            ' As in the filtering builder, an inner failure returns the unpatched serialization,
            ' and only an outer failure returns Nothing.
            Return values

        Catch ex As Exception
            Return Nothing
        Finally
            _nodelist = Nothing
            _node = Nothing
            _xmlDoc = Nothing
        End Try
    End Function
#End Region
#Region "Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String"
    Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim _xmlDoc As New System.Xml.XmlDocument()
        Dim _xmlNsmgr As System.Xml.XmlNamespaceManager
        Dim _nodelist As System.Xml.XmlNodeList
        Dim _element As System.Xml.XmlElement

        Dim _node As System.Xml.XmlNode
        Dim values As String

        ' 設定する前に設定値を書き換えたいので、値のコピーをとる
        Dim editHttpSetting As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()

        Try
            ' #8854 カウンターパスワード入力で空文字を許可する修正
            If (editHttpSetting.Http.WebDavServerSetting.IsCounterPasswordWrite = False) Then
                editHttpSetting.Http.WebDavServerSetting.CounterPassword = Nothing
                editHttpSetting.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
            End If

            ' #10471 [A4サイズ対応] カウンターパスワードの初期値チェックの鍵がついている場合の対応
            If (editHttpSetting.Http.WebDavServerSetting.IsInitialPasswordCheck) Then
                ' This runs after the clearing above, so when the initial-check flag is set the
                ' current counter password is the fixed initial value, even if writing is off.
                editHttpSetting.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
            End If

            ' #9058 InitialPasswordCheck はデバイスへ送らない
            editHttpSetting.Http.WebDavServerSetting.InitialPasswordCheck = Nothing

            ''-------------------------------------------------------------------------------------------------
            '' デバイスへ送るメッセージを生成する
            ''-------------------------------------------------------------------------------------------------
            '' 【itemtype 20120521】
            '' シリアル化
            '' 配列要素に配列サイズをタグとして追加
            values = CXmlSerializeUtility.GetSerializedXml( _
                                            editHttpSetting.Http, GetType(DataObjectV65.Device.AdminSetting.Network.CHttp), MessageNamespace)

            ' 生成したシリアル化結果を読み込む
            _xmlDoc.LoadXml(values)
            _xmlNsmgr = New System.Xml.XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' "//Port" matches Port elements at any depth. All of them are counted, and
                ' ArraySize goes in as the first child of the first one's parent.
                _nodelist = _xmlDoc.SelectNodes("//Port")
                If (_nodelist.Count > 0) Then
                    _node = _nodelist(0).ParentNode
                    _element = _xmlDoc.CreateElement("ArraySize")
                    _element.InnerText = _nodelist.Count.ToString()
                    _node.InsertBefore(_element, _node.FirstChild)
                End If

                '' シリアル化
                values = _xmlDoc.SelectSingleNode("//Http").InnerXml
            Catch ex As Exception
            End Try

            ' An empty password is sent as an explicit start/end pair, for example
            ' "<CounterPassword></CounterPassword>". This also runs when the inner Try fell back
            ' to the raw serialization.
            values = values.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
            values = values.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")

            Return values

        Catch ex As Exception
            Return Nothing
        Finally
            _nodelist = Nothing
            _node = Nothing
            _xmlDoc = Nothing
        End Try
    End Function
#End Region

    End Class

End Namespace
