' Turns device and user data objects into XML message text for the device, and reads values back
' out of reply messages. Each Get…Message method copies its input where it changes anything,
' blanks the members a given case must not send, serializes the copy through CXmlSerializeUtility,
' then patches the text: it adds ArraySize counts, rewrites empty elements, or removes or renames
' wrapper tags. The user, device and track builders return an empty string when anything throws,
' while the network-setting builders return Nothing. The two extraction methods load a reply into
' an XmlDocument and pull out one node.
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Xml

Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent

Namespace Utility
    ''' <summary>
    '''     メッセージユーティリティのクラスです。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Partial Public Class CMessageUtility

#Region "Public Method"
        ''' <summary>
        ''' 認証ユーザー情報設定のメッセージを取得します。
        ''' </summary>
        ''' <param name="AuthUserSetting">認証ユーザー情報</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>認証ユーザー情報設定のメッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthUserSettingMessage( _
                ByVal AuthUserSetting As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, _
                ByVal MessageNamespace As String, _
                ByVal HasTrack As Boolean, _
                ByVal IsDelPassword As Boolean _
            ) As String
            ' Copy() runs outside the Try, so a Nothing AuthUserSetting throws to the caller
            ' instead of returning "". Every later change is made on the copy, so the caller's
            ' object is left as it was.
            Dim cDev As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting = _
                AuthUserSetting.Copy()
            Try
                'パブリックユーザー(Public)の場合パスワードを毎回入力しないに設定する仕様
                If cDev.UserType.Equals("Public") Then
                    ' Public users get OverWritePassword "false" and no track data, whatever the
                    ' caller set.
                    cDev.OverWritePassword = "false"
                    cDev.TrackID = Nothing
                    cDev.TrackName = Nothing
                Else
                    If cDev.TrackID = "" Then
                        cDev.TrackID = Nothing
                    End If

                    ' This branch also clears TrackID, so after this If/Else block TrackID is
                    ' Nothing for every user type and only TrackName can survive.
                    cDev.TrackID = Nothing
                End If

                'トラック情報1～3がない場合、生成しない
                If HasTrack = False Then
                    ' With no track data at all, TrackName is cleared too, including for
                    ' non-public users.
                    cDev.TrackID = Nothing
                    cDev.TrackName = Nothing
                End If

                ' An empty password stays as empty text unless IsDelPassword is True, in which
                ' case it becomes Nothing. A non-empty password is sent unchanged either way.
                If cDev.Password = "" Then
                    If IsDelPassword Then
                        cDev.Password = Nothing
                    End If
                End If

                '印刷制限関連はONの時のみ送信する
                If cDev.BoxNumberLimit.IsLimitOn = False Then
                    ' Each of the four limit blocks follows the same rule: when IsLimitOn is False
                    ' its Limit is set to Nothing, so only active limits carry a value. If any of
                    ' these sub-objects is Nothing, the access throws and the method returns "".
                    cDev.BoxNumberLimit.Limit = Nothing
                End If
                If cDev.BwPrint.IsLimitOn = False Then
                    cDev.BwPrint.Limit = Nothing
                End If
                If cDev.ColorPrint.IsLimitOn = False Then
                    cDev.ColorPrint.Limit = Nothing
                End If
                If cDev.TotalPrint.IsLimitOn = False Then
                   cDev.TotalPrint.Limit = Nothing
                End If

                ' The Public check uses "Public".Equals(...), so a Nothing UserType falls into the
                ' Else branch here. The earlier cDev.UserType.Equals call would already have
                ' thrown on Nothing, though.
                If "Public".Equals(cDev.UserType) Then
                    cDev.IconID = Nothing
                    cDev.AuthNo = Nothing
                Else
                    '機能制限もPublicの場合はスキップする
                    cDev.FunctionLimit.EnablePrintColorJobLimit = Nothing
                End If

                'IconID長が０の場合はnullを設定
                If cDev.IconID IsNot Nothing AndAlso cDev.IconID.Length = 0 Then
                    ' After this, IconID is either Nothing or non-empty. For Public users it is
                    ' already Nothing from the block above.
                    cDev.IconID = Nothing
                End If

                ' CardAuthData and BiometricAuthData are Nothing on every successful path, so the
                ' user message never carries card or biometric data.
                If Not cDev.CardAuthData Is Nothing Then
                    cDev.CardAuthData = Nothing
                End If

                If Not cDev.BiometricAuthData Is Nothing Then
                    cDev.BiometricAuthData = Nothing
                End If

                ' The serialized text is post-processed as a plain string below, so the fix-ups
                ' depend on the exact tag spelling the serializer produces.
                Dim message As String = CXmlSerializeUtility.GetSerializedXml( _
                    cDev, _
                    GetType(DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting), _
                    MessageNamespace)

                ' The element count is inserted as text just before the first <ReferLicenceGroup>
                ' tag. For example, with 3 entries in ReferGroupList, "<ReferLicenceGroup>"
                ' becomes "<ArraySize>3</ArraySize><ReferLicenceGroup>". If the tag is absent,
                ' IndexOf gives -1 and nothing is inserted.
                Dim index As Integer = message.IndexOf("<ReferLicenceGroup>")
                If (index > 0) Then
                    message = message.Insert(index, _
                          String.Format("<ArraySize>{0}</ArraySize>", cDev.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
                End If

                'Declare Empty to Null
                message = message.Replace("<TrackName />", "<TrackName></TrackName>")

                ' Before returning, a self-closing <TrackName /> has been rewritten as an explicit
                ' open/close pair, so an empty TrackName still appears as a pair of tags.
                Return message
            Catch ex As Exception
                ' Any exception, such as a Nothing sub-object in the copy or a serialization
                ' failure, turns into an empty string. Callers must treat "" as failure.
                Return ""
            Finally
            End Try
        End Function
        ''' <summary>
        ''' 本体認証情報のメッセージを取得します。
        ''' </summary>
        ''' <param name="AuthDeviceSetting">本体認証情報</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>本体認証情報のメッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthDeviceSettingMessage( _
                ByVal AuthDeviceSetting As DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                ByVal MessageNamespace As String _
            ) As String
            Dim sw As StringWriter = New StringWriter
            ' The device setting is copied before any member is set to Nothing, so the caller's
            ' CAuthDeviceSetting keeps its card and biometric settings.
            Dim cDev As DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting = _
                AuthDeviceSetting.Copy()

            Try
                '本体認証種別により、不要な要素をNULL化
                '(削除対象の要素をNULL化)
                Select Case CInt(cDev.AuthDataType)
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType              '0: その他
                        '本体認証方式=その他
                        'カード認証 = 使用しない・バイオメトリクス認証・携帯電話認証
                        cDev.CardAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType           '1:カード認証
                        '本体認証方式 = カード認証
                        'バイオメトリクス認証 = バイオメトリクス認証情報－「使用しない」、
                        '携帯電話認証 = 携帯電話認証情報－「使用しない」、使用することは固定
                        cDev.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType        '2:カード認証＆パスワード
                        '本体認証方式       = カードとパスワード認証
                        'バイオメトリクス認証 = バイオメトリクス認証情報－「使用しない」、
                        '携帯電話認証        = 携帯電話認証情報－「使用しない」、使用することは固定
                        cDev.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric     '4:バイオメトリクス
                        '本体認証方式 = バイオメトリクス認証
                        'カード認証 = カード認証方式 = 「使用しない」
                        'バイオメトリクス認証 = ユーザーID1(バイオメトリクス)
                        cDev.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple    '10:カード&バイオメトリクス
                        '本体認証方式 = カード＆バイオメトリクス認証
                        'カード認証 = カード認証方式 = 「使用しない」
                        cDev.BiometricAuthSetting = Nothing

                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType          '3:カードのみ
                        '本体認証方式 = カードのみ認証
                        'バイオメトリクス認証 = バイオメトリクス認証情報－「使用しない」
                        cDev.BiometricAuthSetting = Nothing
                        cDev.CardAuthSetting = Nothing

                        'エクストラカード８も要素[CardType2]をハードコード
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType, _
                         CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        'カード認証方式 = カード種別(特殊カード)1～8
                        'カードバイオメトリクス認証 = バイオメトリクス認証情報－「使用しない」
                        cDev.BiometricAuthSetting = Nothing
                        cDev.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType         '5:認証種別_特殊カード3
                        'カード認証方式 = カード種別(特殊カード)1～6
                        'バイオメトリクス認証 = バイオメトリクス認証情報－「使用しない」
                        cDev.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType         '6:認証種別_特殊カード4
                        'カード認証方式 = カード種別(特殊カード)1～6
                        'バイオメトリクス認証 = バイオメトリクス認証情報－「使用しない」
                        cDev.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType         '7:認証種別_特殊カード5
                        'カード認証方式 = カード種別(特殊カード)1～6
                        'バイオメトリクス認証 = バイオメトリクス認証情報－「使用しない」
                        cDev.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType         '8:認証種別_特殊カード6
                        'カード認証方式 = カード種別(特殊カード)1～6
                        'バイオメトリクス認証 = バイオメトリクス認証情報－「使用しない」
                        cDev.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType    '9:認証種別_特殊カード自動"自動"
                        'カード認証方式 = カード種別
                        'カード属性認証情報="使用する "
                        'バイオメトリクス認証=バイオメトリクス認証情報="使用しない"
                        cDev.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType         '12: ユーザーID_カード
                        cDev.BiometricAuthSetting = Nothing
                        cDev.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple     '11:カード&バイオメトリクスとパスワード
                        'カード&バイオメトリクス認証 + パスワード認証
                        'カード認証方式="使用しない"
                        cDev.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric        '15: 最初に設定可能なオプション認証
                        cDev.BiometricAuthSetting = Nothing
                    ' Other types only change the copy when the card setting reports an extra card
                    ' type; otherwise nothing is cleared here. A Nothing CardAuthSetting throws
                    ' and the method returns "".
                    Case Else
                        'その他（サードパーティーカードの場合）はバイオメトリクス認証情報にnull送信
                        'カード認証方式=カード種別がサードパーティーの場合は、カード属性認証情報にnull送信
                        If cDev.CardAuthSetting.IsExtraCardType() Then
                            ' For those card types, both the biometric setting and the card
                            ' attribute setting are removed from the message.
                            cDev.BiometricAuthSetting = Nothing
                            cDev.CardAuthSetting.CardAuthAttributeSetting = Nothing
                        End If
                End Select

                '本体認証方式='使用しない'場合、コマンドでは「CardAuthSetting」要素は返送されてこない
                '使用しない以外の場合の対応が以下
                'これは、機種依存によるもの。[bt-Ts]標準とするものではない
                If cDev.AuthDataType <> CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType Then
                    'CardType2が空の場合はNULL送信を行う
                    If cDev.CardAuthSetting.CardType2 Is Nothing OrElse _
                       cDev.CardAuthSetting.CardType2.Length = 0 Then

                        ' An empty CardType2 is turned into Nothing, so an empty string and a
                        ' missing value are handled the same way.
                        cDev.CardAuthSetting.CardType2 = Nothing
                    End If

                    'カード種別専用(usbDeviceIdentification)はカード種別＝サードパーティーの場合のみメッセージ生成
                    'EnumのNameが指定値と一致すればサードパーティー
                    If Not "ExtraCardType_117".Equals(cDev.CardAuthSetting.CardType) Then
                        ' UsbDeviceIdentification survives only when CardType is exactly
                        ' "ExtraCardType_117". For any other CardType, including Nothing, it is
                        ' cleared.
                        cDev.CardAuthSetting.UsbDeviceIdentification = Nothing
                    End If
                End If

                ' Serialization happens after all the clearing above, so members set to Nothing on
                ' the copy are handled by the serializer's rules for Nothing values.
                Dim message As String = CXmlSerializeUtility.GetSerializedXml( _
                    cDev, _
                    GetType(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting), _
                    MessageNamespace)

                '「DiscriminationCodeList」の要素数を取得し[ArraySize]を挿入
                '「CDiscriminationCodeinf」タグは削除する
                If cDev.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType Then
                    ' The count defaults to 0 and stays 0 when any level of
                    ' CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList is
                    ' Nothing. That includes the case where a Select branch above cleared
                    ' CardAuthAttributeSetting.
                    Dim arraySize As Integer = 0
                    If Not cDev.CardAuthSetting.CardAuthAttributeSetting Is Nothing Then
                        If Not cDev.CardAuthSetting.CardAuthAttributeSetting.Ssfc Is Nothing Then
                            If Not cDev.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList Is Nothing Then
                                arraySize = cDev.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                            End If
                        End If
                    End If

                    ' For example, with 2 codes the opening tag becomes
                    ' "<DiscriminationCodeList><ArraySize>2</ArraySize>", so the count comes
                    ' before the list items.
                    Dim tagS As String = "<DiscriminationCodeList>" & _
                                         "<ArraySize>" & arraySize & "</ArraySize>"

                    ' Replace acts on every exact "<DiscriminationCodeList>" opening tag. A
                    ' self-closing or attributed form is not matched and gets no ArraySize.
                    message = message.Replace("<DiscriminationCodeList>", tagS)

                    'Objectタグの削除
                    message = message.Replace("<CDiscriminationCodeinf>", "")
                    ' Removing both CDiscriminationCodeinf tags leaves each item's child elements
                    ' directly inside DiscriminationCodeList.
                    message = message.Replace("</CDiscriminationCodeinf>", "")
                End If


                ' The ArraySize and tag patching applies only to the one AuthDataType compared
                ' above. For every other type, the serializer output is returned after the
                ' object-level clearing alone.
                Return message
            Catch ex As Exception
                ' Any failure, including a Nothing CardAuthSetting in the branches that touch it,
                ' returns "".
                Return ""
            Finally
                ' The writer is closed on every exit path, including the failure return.
                If Not sw Is Nothing Then
                    sw.Close()
                End If
            End Try
        End Function

        ''' <summary>
        ''' カードデータ転送情報(設定登録用)のメッセージを取得します。
        ''' </summary>
        ''' <param name="TrackSetting">カードデータ転送情報設定(設定登録用)</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>本体認証情報のメッセージ</returns>
        ''' <remarks>トラック情報設定の際,機能制限情報が不要な要素を削除するためのStatic関数</remarks>
        Public Shared Function GetTrackSettingMessage( _
                ByVal TrackSetting As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting, _
                ByVal MessageNamespace As String _
            ) As String
            ' The track setting is copied so that the limit clearing and the FunctionLimit
            ' overwrites below do not change the caller's object.
            Dim tmp As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting = TrackSetting.Copy()

            Try
                '印刷制限関連はONの時のみ送信する
                If tmp.BoxNumberLimit.IsLimitOn = False Then
                    ' As in GetAuthUserSettingMessage, a limit's value is sent only when IsLimitOn
                    ' is True.
                    tmp.BoxNumberLimit.Limit = Nothing
                End If
                If tmp.BwPrint.IsLimitOn = False Then
                    tmp.BwPrint.Limit = Nothing
                End If
                If tmp.ColorPrint.IsLimitOn = False Then
                    tmp.ColorPrint.Limit = Nothing
                End If
                If tmp.TotalPrint.IsLimitOn = False Then
                    tmp.TotalPrint.Limit = Nothing
                End If

                '機能制限関連の値を別要素からコピー
                With tmp.FunctionLimit
                    '印刷可
                    .EnablePrint = .EnablePrint2
                    '印刷・送信
                    .EnablePrintSend = .EnablePrintSend2
                    'スキャン
                    .EnableScan = .EnableScan2
                    'コピー
                    .EnableCopy = .EnableCopy2
                    'ファックス送信
                    .EnableFaxSend = .EnableFaxSend2
                End With

                Dim message As String
                ' By this point each FunctionLimit Enable* value has been overwritten with its "2"
                ' counterpart, so the message carries the "2" values under the primary names. The
                ' Return below requires the serialized text to start with "<CTrackSetting" and end
                ' with "</CTrackSetting>". For example, "<CTrackSetting
                ' a=\"x\"><B/></CTrackSetting>" becomes "<Track a=\"x\"><B/></Track>".
                message = CXmlSerializeUtility.GetSerializedXml( _
                            tmp, GetType(DataObjectV62.Device.UserAuth.Parameter.CTrackSetting), _
                            MessageNamespace)

                ' The message's element is Track, the name V6.2's CTrackSetting does not give itself.
                Return "<Track" & message.Substring("<CTrackSetting".Length, message.Length - "<CTrackSetting".Length - "</CTrackSetting>".Length) & "</Track>"

            Catch excpt As Exception
                ' If the serialized text does not fit that shape, the Substring can throw, and the
                ' method returns "" as for any other failure.
                Return ""

            End Try

        End Function

        ''' <summary>
        ''' メッセージよりBoxID(String)を取得します。
        ''' </summary>
        ''' <param name="xmlMessage">メッセージ</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>メッセージのBoxID(String)</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ExtractBoxID( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String) As String

            ' LoadXml runs outside the Try, so a malformed message throws to the caller. Only the
            ' lookup itself is guarded.
            Dim resultDoc As XmlDocument = New XmlDocument
            Dim resultMgr As XmlNamespaceManager

            ' XmlDocument にメッセージをセット
            resultDoc.XmlResolver = Nothing
            ' XmlResolver is set to Nothing before loading, so the document does not resolve
            ' external resources while parsing.
            resultDoc.LoadXml(xmlMessage)

            '名前空間
            resultMgr = New XmlNamespaceManager(resultDoc.NameTable)
            resultMgr.AddNamespace("m", MessageNamespace)

            Dim boxIdNode As XmlNode

            ' The XPath has no prefix, so it matches a BoxID element in no namespace, anywhere in
            ' the document. The first match's text node is used.
            Try
                '設定データノードの取得
                boxIdNode = resultDoc.SelectSingleNode("//BoxID/text()")
            Catch ex As Exception
                ' A failed query is handled the same way as a missing node.
                boxIdNode = Nothing
            End Try
            '存在しない場合
            If boxIdNode Is Nothing Then
                ' A missing BoxID, or a BoxID with no text child, gives an empty string rather
                ' than Nothing.
                Return ""
            End If

            ' Value of a text node is its character data, so the result is the BoxID text exactly
            ' as written in the message.
            Return boxIdNode.Value

        End Function


        ''' <summary>
        ''' メッセージよりDevRptSetPackageDataResult を取得します。
        ''' </summary>
        ''' <param name="xmlMessage">メッセージ</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>登録結果のインスタンス</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function SetDevRptSetPackageDataResult( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String _
            ) As Message.CDevRptSetPackageDataResult

            ' As in ExtractBoxID, parse errors from LoadXml are not caught here and reach the
            ' caller.
            Dim resultDoc As XmlDocument = New XmlDocument
            Dim resultMgr As XmlNamespaceManager

            ' XmlDocument にメッセージをセット
            resultDoc.XmlResolver = Nothing
            resultDoc.LoadXml(xmlMessage)

            '名前空間
            resultMgr = New XmlNamespaceManager(resultDoc.NameTable)
            resultMgr.AddNamespace("m", MessageNamespace)

            Dim resultNode As XmlNode
            Dim DevRptSetPackageDataResult As Message.CDevRptSetPackageDataResult

            ' The result element is looked up with the "m" prefix bound to MessageNamespace, so it
            ' must sit in that namespace. Its OuterXml is then deserialized on its own.
            Try
                '設定データノードの取得
                resultNode = resultDoc.SelectSingleNode( _
                                            "//m:DevRptSetPackageDataResult", _
                                            resultMgr)

                DevRptSetPackageDataResult = DirectCast( _
                                            CXmlSerializeUtility.GetDeserializedObject( _
                                                resultNode.OuterXml, _
                                                GetType(Message.CDevRptSetPackageDataResult), _
                                                MessageNamespace), Message.CDevRptSetPackageDataResult)
                Return DevRptSetPackageDataResult

            Catch ex As Exception
                ' If the element is missing, resultNode is Nothing and OuterXml throws. That case,
                ' and any deserialization failure, returns Nothing.
                resultNode = Nothing
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' アドレス情報のBox名称をユーザーボックス情報のBox名称に置き換えます。
        ''' </summary>
        ''' <param name="abbrlist">アドレス情報</param>
        ''' <param name="boxlist">ユーザーBOX情報</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Sub SetBoxNameToAbbr( _
            ByVal abbrlist As DataObjectV62.Device.Address.CAbbrCollection, _
            ByVal boxlist As DataObjectV62.Device.Box.CUserBoxList)
            ' If either list is Nothing, the method returns without changing any entry.
            If abbrlist Is Nothing Then
                Return
            Else
                If boxlist Is Nothing Then
                    Return
                End If
            End If
            ' The table maps each BoxID to its box name. If two boxes share a BoxID, the later one
            ' in boxlist wins.
            Dim hash As New Hashtable
            Dim boxinfo As DataObjectV62.Device.Box.CBoxInfo
            For Each boxinfo In boxlist
                hash(boxinfo.BoxID) = boxinfo.Name
            Next boxinfo


            Dim abbr As DataObjectV62.Device.Address.CAbbr
            For Each abbr In abbrlist
                ' Only entries that report box send mode, and whose BoxID appears in the table,
                ' are changed. The rename is made in place on the abbr objects of abbrlist.
                ' Entries with other modes, or with unknown BoxIDs, keep their existing Name.
                If abbr.IsSendModeTypeBox() AndAlso hash.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    abbr.SendConfiguration.AddressInfo.BoxMode.Name = _
                        Convert.ToString(hash(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
                End If
            Next

        End Sub
#End Region
#Region "Private Method"
        ''' <summary>
        ''' Returns the node's Value, or an empty string when the node itself is Nothing.
        ''' </summary>
        Private Shared Function isNullStr(ByVal node As XmlNode) As String
            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If
        End Function

        ''' <summary>
        ''' Removes the first complete element with the given tag name from the text. If there is no
        ''' opening tag, it instead removes every self-closing form of that tag. Matching is purely
        ''' textual, so an opening tag with attributes is not found.
        ''' </summary>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            Dim tagPosition As Integer = 0
            Dim tagEndPosition As Integer = 0
            Dim EndTag As String = ""

            ' A bare name is wrapped into an opening tag, for example "Foo" becomes "<Foo>", the
            ' closing tag "</Foo>", and the empty form "<Foo />". A value that already starts with
            ' "<" is used as given.
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" + deleteTag + ">"
            End If

            tagPosition = xmlString.IndexOf(deleteTag)
            EndTag = deleteTag
            EndTag = EndTag.Insert(1, "/")
            ' The end position points just past the first closing tag. For example, in
            ' "<a><Foo>x</Foo></a>", "<Foo>" is at 3 and "</Foo>" at 9, so the end is 15.
            tagEndPosition = xmlString.IndexOf(EndTag) + EndTag.Length
            ' The open-tag search decides the branch. The end position computed above is used only
            ' when the opening tag was found.
            If tagPosition = -1 Then
                '通常タグがない場合のみ
                Dim tempTag As String = deleteTag
                ' The " /" goes before the final ">", turning "<Foo>" into "<Foo />".
                tempTag = tempTag.Insert(tempTag.Length - 1, " /")

                '空タグが存在する場合のみ削除する
                If xmlString.IndexOf(tempTag) >= 0 Then
                    ' Replace removes every self-closing occurrence, not just the first.
                    xmlString = xmlString.Replace(tempTag, "")
                End If


                Return xmlString
            Else
                ' Continuing the example, Remove(3, 12) deletes "<Foo>x</Foo>" and leaves
                ' "<a></a>".
                xmlString = xmlString.Remove(tagPosition, tagEndPosition - tagPosition)
            End If

            Return xmlString
        End Function

        ''' <summary>
        ''' Works like delTag, but puts repString where the removed element was. It has no fallback
        ''' for the self-closing form.
        ''' </summary>
        Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
            Dim tagPosition As Integer = 0
            Dim tagEndPosition As Integer = 0
            Dim EndTag As String = ""

            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" + deleteTag + ">"
            End If

            tagPosition = xmlString.IndexOf(deleteTag)
            EndTag = deleteTag
            EndTag = EndTag.Insert(1, "/")
            tagEndPosition = xmlString.IndexOf(EndTag) + EndTag.Length
            ' With no opening tag, the text is returned unchanged.
            If tagPosition = -1 Then
                Return xmlString
            Else
                xmlString = xmlString.Remove(tagPosition, tagEndPosition - tagPosition)
                ' The replacement is inserted at the position of the old opening tag. For example,
                ' replacing "Foo" in "<a><Foo>x</Foo></a>" with "<B/>" gives "<a><B/></a>".
                xmlString = xmlString.Insert(tagPosition, repString)
            End If

            Return xmlString
        End Function

#End Region

#Region "CDeviceNetworkSetting"

        ''' <summary>
        ''' Appletalk設定 設定メッセージを取得します。
        ''' </summary>
        ''' <param name="target">Appletalk設定</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>Appletalk設定 設定メッセージ(成功した場合は以下 失敗した場合はNothing)</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Appletalk( _
                ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
                ByVal MessageNamespace As String _
                ) As String
            ' Serializes only the AppleTalk member of the network setting, with no
            ' post-processing. A Nothing target throws and is reported as Nothing.
            Try
                'XmlSerializeUtilityでシリアライズしたものへの変換処理
                Dim res As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.AppleTalk, _
                    GetType(DataObjectV62.Device.AdminSetting.Network.CAppleTalk), _
                    MessageNamespace)

                '処理結果
                Return res

            Catch ex As Exception
                ' Network-setting builders signal failure with Nothing, unlike the user and device
                ' builders above, which return "".
                Return Nothing
            Finally
            End Try

        End Function

        ''' <summary>
        ''' Bonjour設定 設定メッセージを取得します。
        ''' </summary>
        ''' <param name="target">Bonjour設定</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>Bonjour設定 設定メッセージ(成功した場合は以下 失敗した場合はNothing)</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Bonjour( _
                ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
                ByVal MessageNamespace As String _
                ) As String
            ' Same pattern as the AppleTalk builder, applied to the Bonjour member.
            Try

                'XmlSerializeUtilityでシリアライズしたものへの変換処理
                Dim res As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.Bonjour, _
                    GetType(DataObjectV62.Device.AdminSetting.Network.CBonjour), _
                    MessageNamespace)

                '処理結果
                Return res

            Catch ex As Exception
                ' Any exception, including a Nothing target, returns Nothing.
                Return Nothing
            Finally
            End Try

        End Function


        ''' <summary>
        ''' IPフィルタリング設定 設定メッセージを取得します。
        ''' </summary>
        ''' <param name="target">IPフィルタリング設定</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>IPフィルタリング設定 設定メッセージ(成功した場合は以下 失敗した場合はNothing)</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Filtering( _
                ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
                ByVal MessageNamespace As String _
                ) As String
            ' The IP filtering message is built in three steps: serialize the IPFiltering member,
            ' add an ArraySize child to each address list through the DOM, then return the inner
            ' XML of the Filtering element.
            Dim nodes As XmlNodeList
            Dim result As String
            Dim xmlDoc As New XmlDocument
            Dim newNode As XmlElement
            Dim parentNode As XmlNode
            Try
                result = CXmlSerializeUtility.GetSerializedXml(target.IPFiltering, _
                    GetType(DataObjectV62.Device.AdminSetting.Network.CIPFiltering), _
                    MessageNamespace)

                'DOMオブジェクトに文字列を読み込む
                xmlDoc.LoadXml(result)

                '名前空間解決オブジェクトを作成する
                Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)

                'デフォルトの名前空間を追加する
                nsMgr.AddNamespace("m", MessageNamespace)

                ' Errors in this inner block are swallowed. If any step throws, including a
                ' missing Filtering element, result still holds the full serialized text from
                ' above and is returned as is.
                Try
                    '許可IPアドレス設定一覧
                    nodes = xmlDoc.SelectNodes("//Admission/AddressRangeList/AddressRange")
                    ' For each of the four lists, ArraySize becomes the first child of the first
                    ' matched range's parent. For example, two AddressRange entries under
                    ' Admission give "<AddressRangeList><ArraySize>2</ArraySize><AddressRange>…".
                    ' An empty list gets no ArraySize.
                    If nodes.Count > 0 Then
                        parentNode = nodes(0).ParentNode
                        newNode = xmlDoc.CreateElement("ArraySize")
                        newNode.InnerText = nodes.Count.ToString
                        parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    End If

                    '拒否IPアドレス設定一覧
                    nodes = xmlDoc.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                    If nodes.Count > 0 Then
                        parentNode = nodes(0).ParentNode
                        newNode = xmlDoc.CreateElement("ArraySize")
                        newNode.InnerText = nodes.Count.ToString
                        parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    End If

                    '許可IPv6アドレス設定一覧
                    nodes = xmlDoc.SelectNodes("//IPv6Admission/AddressRangeList/AddressRange")
                    If nodes.Count > 0 Then
                        parentNode = nodes(0).ParentNode
                        newNode = xmlDoc.CreateElement("ArraySize")
                        newNode.InnerText = nodes.Count.ToString
                        parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    End If

                    '拒否IPv6アドレス設定一覧
                    nodes = xmlDoc.SelectNodes("//IPv6Rejection/AddressRangeList/AddressRange")
                    If nodes.Count > 0 Then
                        parentNode = nodes(0).ParentNode
                        newNode = xmlDoc.CreateElement("ArraySize")
                        newNode.InnerText = nodes.Count.ToString
                        parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    End If

                    ' Only the contents of Filtering are returned, without the Filtering tags
                    ' themselves.
                    result = xmlDoc.SelectSingleNode("//Filtering").InnerXml
                Catch ex As Exception
                End Try

                '処理結果
                Return result

            Catch ex As Exception
                ' Only failures in serialization or LoadXml reach this point, and they return
                ' Nothing.
                Return Nothing
            Finally
                nodes = Nothing
                parentNode = Nothing
                xmlDoc = Nothing
            End Try

        End Function

        ''' <summary>
        ''' FTPクライアント設定 設定メッセージを取得します。
        ''' </summary>
        ''' <param name="target">FTPクライアント設定</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>FTPクライアント設定 設定メッセージ(成功した場合は以下 失敗した場合はNothing)</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_FtpClient( _
                ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
                ByVal MessageNamespace As String _
                ) As String
            ' Serializes the FtpClient member unchanged.
            Try
                'XmlSerializeUtilityでシリアライズしたものへの変換処理
                Dim res As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.FtpClient, _
                    GetType(DataObjectV62.Device.AdminSetting.Network.CFtpClient), _
                    MessageNamespace)

                '処理結果
                Return res

            Catch ex As Exception
                ' Returns Nothing on any exception.
                Return Nothing
            Finally
            End Try

        End Function

        ''' <summary>
        ''' FTPサーバー設定 設定メッセージを取得します。
        ''' </summary>
        ''' <param name="target">FTPサーバー設定</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>FTPサーバー設定 設定メッセージ(成功した場合は以下 失敗した場合はNothing)</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Ftpd( _
                ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
                ByVal MessageNamespace As String _
                ) As String
            ' Serializes the Ftpd member unchanged.
            Try
                'XmlSerializeUtilityでシリアライズしたものへの変換処理
                Dim res As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.Ftpd, _
                    GetType(DataObjectV62.Device.AdminSetting.Network.CFtpd), _
                    MessageNamespace)

                '処理結果
                Return res

            Catch ex As Exception
                ' Returns Nothing on any exception.
                Return Nothing
            Finally
            End Try

        End Function

        ''' <summary>
        ''' IPP印刷 設定メッセージを取得します。
        ''' </summary>
        ''' <param name="target">IPP印刷設定</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>IPP印刷設定 設定メッセージ(成功した場合は以下 失敗した場合はNothing)</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Ipp( _
                ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
                ByVal MessageNamespace As String _
                ) As String
            ' Like the filtering builder: serialize the Ipp member, give each populated list an
            ' ArraySize first child, and return the inner XML of Ipp.
            Dim nodes As XmlNodeList
            Dim result As String
            Dim xmlDoc As New XmlDocument
            Dim newNode As XmlElement
            Dim parentNode As XmlNode
            Try
                'XmlSerializeUtilityでシリアライズしたものへの変換処理
                result = CXmlSerializeUtility.GetSerializedXml(target.Ipp, _
                    GetType(DataObjectV62.Device.AdminSetting.Network.CIpp), _
                    MessageNamespace)

                'DOMオブジェクトに文字列を読み込む
                xmlDoc.LoadXml(result)

                '名前空間解決オブジェクトを作成する
                Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)

                'デフォルトの名前空間を追加する
                nsMgr.AddNamespace("m", MessageNamespace)

                Try
                    'プリンタURL一覧
                    nodes = xmlDoc.SelectNodes("//PrinterUriList/PrinterUri")
                    ' For example, three PrinterUri entries give
                    ' "<PrinterUriList><ArraySize>3</ArraySize><PrinterUri>…". OperationList is
                    ' treated the same way just below.
                    If nodes.Count > 0 Then
                        parentNode = nodes(0).ParentNode
                        newNode = xmlDoc.CreateElement("ArraySize")
                        newNode.InnerText = nodes.Count.ToString
                        parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    End If

                    '動作ステータス一覧
                    nodes = xmlDoc.SelectNodes("//OperationList/Operation")
                    If nodes.Count > 0 Then
                        parentNode = nodes(0).ParentNode
                        newNode = xmlDoc.CreateElement("ArraySize")
                        newNode.InnerText = nodes.Count.ToString
                        parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    End If

                    ' If this lookup or an insertion throws, the inner Catch keeps result as the
                    ' unmodified serialized text.
                    result = xmlDoc.SelectSingleNode("//Ipp").InnerXml
                Catch ex As Exception
                End Try


                '処理結果
                Return result

            Catch ex As Exception
                ' Serialization or parse failures return Nothing.
                Return Nothing
            Finally
                nodes = Nothing
                parentNode = Nothing
                xmlDoc = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Http設定 設定メッセージを取得します。
        ''' </summary>
        ''' <param name="target">Http設定</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>Http設定 設定メッセージ(成功した場合は以下 失敗した場合はNothing)</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Http( _
                ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
                ByVal MessageNamespace As String _
                ) As String
            Dim nodes As XmlNodeList
            Dim result As String
            Dim tgtDevNwSet As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting
            Dim xmlDoc As New XmlDocument
            ' The network setting is copied so that clearing or setting the password fields does
            ' not change the caller's object.
            tgtDevNwSet = target.Copy()
            Dim newNode As XmlElement
            Dim parentNode As XmlNode
            Try
                'IsCounterPasswordWrite = False の場合、全てNULLにする
                If Not tgtDevNwSet.Http.WebDavServerSetting.IsCounterPasswordWrite Then
                    ' Unless IsCounterPasswordWrite is True, both counter password fields are
                    ' cleared.
                    tgtDevNwSet.Http.WebDavServerSetting.CounterPassword = Nothing
                    tgtDevNwSet.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
                End If

                ' This check runs after the clearing above, so when it is True,
                ' CurrentCounterPassword is set to INITIAL_COUNTER_PASSWORD even if
                ' IsCounterPasswordWrite was False.
                If tgtDevNwSet.Http.WebDavServerSetting.IsInitialPasswordCheck Then
                    '初期パスワードセット
                    tgtDevNwSet.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
                End If
                'schemaに無い要素なので＝Nullとする。
                tgtDevNwSet.Http.WebDavServerSetting.InitialPasswordCheck = Nothing

                'XmlSerializeUtilityでシリアライズしたものへの変換処理
                result = CXmlSerializeUtility.GetSerializedXml(tgtDevNwSet.Http, _
                    GetType(DataObjectV62.Device.AdminSetting.Network.CHttp), _
                    MessageNamespace)

                'DOMオブジェクトに文字列を読み込む
                xmlDoc.LoadXml(result)

                '名前空間解決オブジェクトを作成する
                Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)

                'デフォルトの名前空間を追加する
                nsMgr.AddNamespace("m", MessageNamespace)

                ' Errors here are swallowed. On failure, result keeps the full serialized Http
                ' text, and the empty-tag rewrites below still apply to it.
                Try
                    'ポートナンバー一覧
                    nodes = xmlDoc.SelectNodes("//Port")
                    ' "//Port" matches Port elements anywhere in the document, and the total count
                    ' is inserted as the first child of the first match's parent.
                    If nodes.Count > 0 Then
                        parentNode = nodes(0).ParentNode
                        newNode = xmlDoc.CreateElement("ArraySize")
                        newNode.InnerText = nodes.Count.ToString
                        parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    End If

                    ' Only the contents of the Http element are returned.
                    result = xmlDoc.SelectSingleNode("//Http").InnerXml
                Catch ex As Exception
                End Try

                'Declare Empty to Null
                result = result.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
                ' Both password elements, when empty, are written as explicit open/close pairs
                ' rather than self-closing tags.
                result = result.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")

                '処理結果
                Return result

            Catch ex As Exception
                ' Failures in copying, serialization or parsing return Nothing.
                Return Nothing
            Finally
                nodes = Nothing
                parentNode = Nothing
                xmlDoc = Nothing
            End Try

        End Function


#End Region

    End Class

End Namespace
