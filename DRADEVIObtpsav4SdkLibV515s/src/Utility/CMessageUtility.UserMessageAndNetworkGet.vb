' Turns device setting objects into XML message fragments and reads values back out of incoming
' XML messages. Each builder passes one object, or one sub-object, to
' CXmlSerializeUtility.GetSerializedXml with the caller's namespace, then edits the result for the
' receiver. It adds ArraySize elements with item counts, drops wrapper tags, or rewrites empty
' tags. The auth and track builders edit the object returned by Copy before serializing and return
' "" on any exception; the network builders return Nothing. All members are Shared and keep no
' state between calls, so they can be called in any order.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.Plugin
Imports DRADEVIO.bt.Plugin.CardInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Common
Imports DRADEVIO.bt.psa.v4.DataProviderV50

Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataProviderV50.CrudMessage.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.CrudMessage.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV50
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Network.Socket
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Network.Socket.Prokit
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectDefForV50

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.CrudMessage.CcProfile
Imports DRADEVIO.bt.psa.v4.DataObjectV421.CrudMessage.LoginfoGroup

Namespace Utility
    Partial Public Class CMessageUtility

#Region "SSPサービスで使用するメッセージ"

        '20160523 機能限定１＆２対応 Start
        ''' <summary>
        ''' 認証デバイス設定通知
        ''' </summary>
        Public Overloads Shared Function GetAuthDeviceSettingMessage(
            ByVal AuthDeviceSetting As v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting,
            ByVal MessageNamespace As String) As String

            Dim writer As New StringWriter
            ' All pruning below is done on ads, the object Copy returned, and the XML is produced
            ' from ads rather than from the AuthDeviceSetting argument.
            Dim ads = AuthDeviceSetting.Copy
            Try
                'シリアライズ前に無効なタグを削除する
                Select Case ads.AuthDataType

                    ' The auth data type decides which sub-settings are set to Nothing so they
                    ' stay out of the message; types without a Case here keep both CardAuthSetting
                    ' and BiometricAuthSetting.
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        '59005:ｶｰﾄﾞ認証DBﾃﾞｰﾀの1件目を使用
                        'カード認証
                        ads.CardAuthSetting = Nothing

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC
                        '59005:ｶｰﾄﾞ認証DBﾃﾞｰﾀの2件目を使用
                        '生体情報認証
                        ads.BiometricAuthSetting = Nothing

                    ' This is the only listed type that clears both sub-settings, so for it the
                    ' card-specific clean-up below finds CardAuthSetting already Nothing and
                    ' skips.
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        '59005:ｶｰﾄﾞ認証DBﾃﾞｰﾀの5件目を使用
                        'HID_ICCLASS80BIT_SSFC
                        '認証要素を取得するのはタッチパネルのみ、
                        '生体情報認証を設定できるのはカード認証とバイオメトリクス認証のみ
                        'タッチパネルでHID_SSFCならすべて削除して可
                        ads.BiometricAuthSetting = Nothing
                        ads.CardAuthSetting = Nothing

                    ' Only the biometric part is dropped here, so the card setting is still
                    ' serialized for this type.
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        '生体情報認証を設定できるのはカード認証とバイオメトリクス認証のみ
                        ads.BiometricAuthSetting = Nothing

                End Select

                ' A CardType2 that is present but empty (Length 0) is set to Nothing, so it is
                ' handled the same as one that was never set; the check is skipped when
                ' AuthDataType is 0 or no card setting remains.
                If ads.AuthDataType <> 0 AndAlso ads.CardAuthSetting IsNot Nothing Then

                    If ads.CardAuthSetting.CardType2 Is Nothing OrElse ads.CardAuthSetting.CardType2.Length = 0 Then
                        ads.CardAuthSetting.CardType2 = Nothing
                    End If
                End If

                Dim ret As String
                ' The serialized text is the base for the string edits below; any exception here
                ' or later is caught and turned into "".
                ret = CXmlSerializeUtility.GetSerializedXml(ads, GetType(Device.AdminSetting.Permanent.CAuthDeviceSetting), MessageNamespace)

                ''20110422 SDK PSA v4.1対応 Start
                '' DiscriminationCodeListに関してMFPの仕様は
                ''<DiscriminationCodeList>
                ''  <ArraySize>2</ArraySize>
                ''  <CDiscriminationCodeinf.Parameter> 
                ''    <DiscriminationCode>11</DiscriminationCode> 
                ''  </CDiscriminationCodeinf.Parameter> 
                ''  <CDiscriminationCodeinf.Parameter> 
                ''    <DiscriminationCode>255</DiscriminationCode> 
                ''  </CDiscriminationCodeinf.Parameter> 
                ''</DiscriminationCodeList>
                ''なので下記の様にNameを変える必要あり
                If ads.AuthDataType = 7 Then
                    ' listSize stays 0 when any object in the CardAuthAttributeSetting → Ssfc →
                    ' DiscriminationCodeList chain is Nothing, so the message then carries
                    ' ArraySize 0.
                    Dim listSize As Integer = 0
                    If ads.CardAuthSetting.CardAuthAttributeSetting IsNot Nothing AndAlso
                    ads.CardAuthSetting.CardAuthAttributeSetting.Ssfc IsNot Nothing AndAlso
                    ads.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList IsNot Nothing Then
                        listSize = ads.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                    End If

                    Dim replaceStr As String
                    ' Example: a list with 2 codes makes the opening tag read
                    ' "<DiscriminationCodeList><ArraySize>2</ArraySize>". Replace hits every
                    ' occurrence of the exact tag text, so a tag written with attributes would not
                    ' match.
                    replaceStr = "<DiscriminationCodeList><ArraySize>" & listSize & "</ArraySize>"
                    ret = ret.Replace("<DiscriminationCodeList>", replaceStr)
                    ' Removing the per-item wrapper tags leaves each item's child elements
                    ' directly under the list element, next to the new ArraySize.
                    ret = ret.Replace("<CDiscriminationCodeinf>", "")
                    ret = ret.Replace("</CDiscriminationCodeinf>", "")
                End If
                ''20110422 SDK PSA v4.1対応 End

                Return ret
            Catch ex As Exception
                ' Any failure, such as a Nothing object reached through CardAuthSetting, makes the
                ' caller receive an empty string rather than partial XML.
                Return ""
            Finally
                If writer IsNot Nothing Then
                    writer.Close()
                End If
            End Try
        End Function
        '20160523 機能限定１＆２対応 End

        '20160523 機能限定１＆２対応 Start
        ''' <summary>
        ''' トラック設定通知
        ''' </summary>
        Public Overloads Shared Function GetTrackSettingMessage(
            ByVal TrackSetting As Device.UserAuth.Parameter.CTrackSetting,
            ByVal MessageNamespace As String) As String

            ' Every change below is applied to ts, the result of Copy, and only ts is serialized.
            Dim ts = TrackSetting.Copy()
            Try
                Dim ret As String

                Try
                    '制限無しの場合、LimitはNullにすることでシリアライズ結果を空タグとする
                    If Not ts.BoxNumberLimit.IsLimitOn Then
                        ' Each of the four limit objects must be non-Nothing, because reading
                        ' IsLimitOn on a missing one throws and the method then returns "".
                        ts.BoxNumberLimit.Limit = Nothing
                    End If
                    If Not ts.BwPrint.IsLimitOn Then
                        ts.BwPrint.Limit = Nothing
                    End If
                    If Not ts.ColorPrint.IsLimitOn Then
                        ts.ColorPrint.Limit = Nothing
                    End If
                    If Not ts.TotalPrint.IsLimitOn Then
                        ts.TotalPrint.Limit = Nothing
                    End If

                    ' Each Enable flag is overwritten with its "2" counterpart, so whatever the
                    ' base flag held before is not sent; the serialized values come from the *2
                    ' properties.
                    With ts.FunctionLimit
                        ' SDKの号口というプロパティへJobProvider側から設定する。 2010.06.30.
                        .EnablePrint = .EnablePrint2
                        .EnablePrintSend = .EnablePrintSend2
                        .EnableScan = .EnableScan2
                        .EnableCopy = .EnableCopy2
                        .EnableFaxSend = .EnableFaxSend2
                    End With

                    ' Serialization happens only after the limits and flags are adjusted, so the
                    ' message reflects those edits.
                    ret = CXmlSerializeUtility.GetSerializedXml(ts, GetType(Device.UserAuth.Parameter.CTrackSetting), MessageNamespace)

                    Return ret
                Catch ex1 As Exception
                    ' The inner Catch is where every failure ends up; the outer Try has an empty
                    ' Finally and does not change the result.
                    Return ""
                End Try

            Finally

            End Try
        End Function
        '20160523 機能限定１＆２対応 End

        ''' <summary>
        ''' Boxを移動した際に通知されるメッセージからBoxIDを取り出す
        ''' </summary>
        Public Overloads Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            ' LoadXml runs outside the Try, so malformed xmlMessage throws to the caller instead
            ' of yielding "".
            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)
            Dim manager As New XmlNamespaceManager(document.NameTable)
            manager.AddNamespace("m", MessageNamespace)
            Dim boxIdNode As XmlNode
            Try
                'ns:BoxID/text()の形式で取得可能
                boxIdNode = document.SelectSingleNode("//BoxID/text()")
            Catch
                boxIdNode = Nothing
            End Try
            ' "" is returned when no BoxID exists or when BoxID has no text child, e.g. an empty
            ' <BoxID/>.
            If boxIdNode Is Nothing Then
                Return ""
            End If
            Return boxIdNode.Value
        End Function

        ''' <summary>
        ''' PSのSetDevRptSetPackageDataメッセージ更新用の情報を作成<br/> (変換されないケースは空のオブジェクトが返ります)
        ''' </summary>
        Public Overloads Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult
            ' LoadXml is outside the Try, so malformed input throws to the caller.
            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)
            Dim manager As New XmlNamespaceManager(document.NameTable)
            manager.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Dim info As Message.CDevRptSetPackageDataResult
            Try
                ' The element is looked up with the "m" prefix bound to MessageNamespace, so it
                ' must be in that namespace. A missing node leaves node as Nothing, and reading
                ' OuterXml then throws into the Catch.
                node = document.SelectSingleNode("//m:DevRptSetPackageDataResult", manager)
                info = CXmlSerializeUtility.GetDeserializedObject(node.OuterXml, GetType(Message.CDevRptSetPackageDataResult), MessageNamespace)
            Catch
                node = Nothing
                ' Both a missing node and a failed deserialization make the method return Nothing,
                ' not an empty object.
                info = Nothing
            End Try
            Return info
        End Function

        ''' <summary>
        ''' アドレス情報内Box名をBox情報で更新
        ''' </summary>
        ''' <param name="abbrlist">アドレス情報＝更新対象</param>
        ''' <param name="boxlist">更新に使用するBox情報</param>
        Public Overloads Shared Sub SetBoxNameToAbbr(ByVal abbrlist As Device.Address.CAbbrCollection, ByVal boxlist As Device.Box.CUserBoxList)
            ' If either list is Nothing, the method does nothing and leaves the abbreviations as
            ' they are.
            If abbrlist Is Nothing OrElse boxlist Is Nothing Then
                Return
            End If

            'テーブル作成
            Dim table As New Hashtable
            ' The table maps BoxID to box name; when two boxes share a BoxID, the later one
            ' overwrites the earlier.
            For Each box As Device.Box.CBoxInfo In boxlist
                table(box.BoxID) = box.Name
            Next
            '更新
            For Each abbr As Device.Address.CAbbr In abbrlist
                ' Only box-type send entries whose BoxID is in the table are renamed; for example,
                ' a box "5" named "Sales" sets Name to "Sales" on every such abbreviation pointing
                ' at box "5". All other entries keep their old name.
                If abbr.IsSendModeTypeBox() AndAlso (table.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) = True) Then
                    abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(table(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
                End If
            Next
        End Sub

        ''' <summary>
        ''' ノードの値を返す（Nothingの場合は空文字）
        ''' </summary>
        ''' <param name="node">対象ノード</param>
        Private Shared Function isNullStr(ByVal node As XmlNode) As String
            ' A missing node gives "" instead of a null reference, so callers can use the result
            ' directly.
            If node Is Nothing Then
                Return ""
            End If
            Return node.Value
        End Function

        ''' <summary>
        ''' 不要なタグを削除する
        ''' </summary>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            Dim strIdxStart As Integer = 0
            Dim strIdxEnd As Integer = 0
            Dim ret As String = ""

            ' A bare name such as "Tag" becomes "<Tag>", while a value starting with "<" is used
            ' as given. An empty deleteTag makes Substring throw.
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            ' The closing tag is made by putting "/" after "<", e.g. "<Tag>" becomes "</Tag>".
            ' Only the first opening tag and the first closing tag are used.
            strIdxStart = xmlString.IndexOf(deleteTag)
            ret = deleteTag
            ret = ret.Insert(1, "/")
            strIdxEnd = xmlString.IndexOf(ret) + ret.Length

            'タグが見つからないければ終了
            If strIdxStart = -1 Then
                Dim deleteTagEN As String

                deleteTagEN = deleteTag
                deleteTagEN = deleteTagEN.Insert(deleteTagEN.Length - 1, " /")

                If xmlString.IndexOf(deleteTagEN) >= 0 Then
                    '要素がない場合は単独タグとなる。単独タグの場合は、" />"で終わっている
                    '" />"と""></Tag>"は違うタグである。(デシリアライズでエラーになるため）
                    xmlString = xmlString.Replace(deleteTagEN, "")
                End If

                Return xmlString
            End If

            ' Example: "<a><Tag>x</Tag></a>" with "Tag" gives start 3 and end 9+6=15, so 12
            ' characters are removed and "<a></a>" remains.
            xmlString = xmlString.Remove(strIdxStart, strIdxEnd - strIdxStart)
            Return xmlString
        End Function

        ''' <summary>
        ''' 指定された xml string のタグ要素を置換する。
        ''' 
        ''' </summary>
        Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
            Dim strIdxStart As Integer = 0
            Dim strIdxEnd As Integer = 0
            Dim ret As String = ""

            ' The tag is normalised and the closing tag is found the same way as in delTag, but
            ' the self-closing form is not handled.
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            strIdxStart = xmlString.IndexOf(deleteTag)
            ret = deleteTag
            ret = ret.Insert(1, "/")
            strIdxEnd = xmlString.IndexOf(ret) + ret.Length

            'タグが見つからないければ終了
            If strIdxStart = -1 Then
                ' When the opening tag is not found, the input is returned unchanged and repString
                ' is not used.
                Return xmlString
            End If

            ' The first element, including its tags, is removed, and repString is inserted where
            ' it began. For example, "<a><T>x</T></a>" with "T" and "<U/>" becomes "<a><U/></a>".
            xmlString = xmlString.Remove(strIdxStart, strIdxEnd - strIdxStart)
            xmlString = xmlString.Insert(strIdxStart, repString)

            Return xmlString
        End Function
#End Region

        ' 20140612 ネットワーク設定メッセージの連携漏れ調査対応 Mod Start
#Region "ネットワーク設定"

        ' 20140612 ネットワーク設定メッセージの連携漏れ調査対応 Mod Start
        ''' <summary>
        ''' AppleTalk設定通知
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_Appletalk(
            ByVal target As Device.AdminSetting.CDeviceNetworkSetting,
            ByVal MessageNamespace As String
            ) As String

            Try
                Dim ret As String
                ' Only the AppleTalk sub-object is serialized, and it is sent unchanged; any
                ' exception, such as target being Nothing, gives Nothing.
                ret = CXmlSerializeUtility.GetSerializedXml(target.AppleTalk, GetType(Device.AdminSetting.Network.CAppleTalk), MessageNamespace)

                Return ret

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Bonjour設定通知
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_Bonjour(
            ByVal target As Device.AdminSetting.CDeviceNetworkSetting,
            ByVal MessageNamespace As String
            ) As String

            Try
                Dim ret As String
                ' Only the Bonjour sub-object is serialized, with no post-editing; any failure
                ' gives Nothing.
                ret = CXmlSerializeUtility.GetSerializedXml(target.Bonjour, GetType(Device.AdminSetting.Network.CBonjour), MessageNamespace)

                Return ret

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' IPアドレスフィルタ設定通知
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_Filtering(
            ByVal target As Device.AdminSetting.CDeviceNetworkSetting,
            ByVal MessageNamespace As String
            ) As String

            Dim document As New XmlDocument
            Dim manager As XmlNamespaceManager
            Dim nodeList As XmlNodeList
            Dim element As XmlElement
            Dim node As XmlNode

            Try
                Dim ret As String
                ' The serialized text is reloaded as a DOM so ArraySize elements can be inserted
                ' before the list items.
                ret = CXmlSerializeUtility.GetSerializedXml(target.IPFiltering, GetType(Device.AdminSetting.Network.CIPFiltering), MessageNamespace)

                document.LoadXml(ret)
                manager = New XmlNamespaceManager(document.NameTable)
                manager.AddNamespace("m", MessageNamespace)

                Try
                    '許可IPアドレス
                    nodeList = document.SelectNodes("//Admission/AddressRangeList/AddressRange")
                    ' Lists with no items get no ArraySize element. Otherwise, for example, three
                    ' AddressRange items give <ArraySize>3</ArraySize> as the first child of their
                    ' AddressRangeList.
                    If nodeList.Count > 0 Then
                        node = nodeList.Item(0).ParentNode
                        element = document.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString()
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    '拒否IPアドレス
                    nodeList = document.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                    If nodeList.Count > 0 Then
                        node = nodeList.Item(0).ParentNode
                        element = document.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString()
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    ' InnerXml returns only the children of Filtering, so the outer element itself
                    ' is left out. If this or an earlier step throws, the inner Catch keeps ret as
                    ' the full serialized text.
                    ret = document.SelectSingleNode("//Filtering").InnerXml

                Catch ex1 As Exception

                End Try

                Return ret

            Catch ex As Exception
                Return Nothing

            Finally
                nodeList = Nothing
                node = Nothing
                document = Nothing
            End Try
        End Function

        ''' <summary>
        ''' FTPクライアント設定通知
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_FtpClient(
            ByVal target As Device.AdminSetting.CDeviceNetworkSetting,
            ByVal MessageNamespace As String
            ) As String

            Try
                Dim ret As String
                ' Only the FTP client sub-object is serialized, with no editing; failures give
                ' Nothing.
                ret = CXmlSerializeUtility.GetSerializedXml(target.FtpClient, GetType(Device.AdminSetting.Network.CFtpClient), MessageNamespace)

                Return ret

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Ftpd設定通知
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ftpd(
            ByVal target As Device.AdminSetting.CDeviceNetworkSetting,
            ByVal MessageNamespace As String
            ) As String

            Try
                Dim ret As String
                ' Only the Ftpd sub-object is serialized as-is; failures give Nothing.
                ret = CXmlSerializeUtility.GetSerializedXml(target.Ftpd, GetType(Device.AdminSetting.Network.CFtpd), MessageNamespace)

                Return ret

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' IPP設定通知
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ipp(
            ByVal target As Device.AdminSetting.CDeviceNetworkSetting,
            ByVal MessageNamespace As String
            ) As String

            Dim document As New XmlDocument
            Dim manager As XmlNamespaceManager
            Dim nodeList As XmlNodeList
            Dim element As XmlElement
            Dim node As XmlNode

            Try
                Dim ret As String
                ret = CXmlSerializeUtility.GetSerializedXml(target.Ipp, GetType(Device.AdminSetting.Network.CIpp), MessageNamespace)

                document.LoadXml(ret)
                manager = New XmlNamespaceManager(document.NameTable)
                manager.AddNamespace("m", MessageNamespace)

                Try
                    'PrinterUri
                    nodeList = document.SelectNodes("//PrinterUriList/PrinterUri")
                    ' The count covers every PrinterUri in the document, but the ArraySize is
                    ' placed only under the parent of the first one.
                    If nodeList.Count > 0 Then
                        node = nodeList.Item(0).ParentNode
                        element = document.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString()
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'Operation
                    nodeList = document.SelectNodes("//OperationList/Operation")
                    ' Operation items are counted and labelled the same way; an empty list gets no
                    ' ArraySize.
                    If nodeList.Count > 0 Then
                        node = nodeList.Item(0).ParentNode
                        element = document.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString()
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    ' Only the content of the Ipp element is returned; if anything here throws,
                    ' ret keeps the unedited serialized text.
                    ret = document.SelectSingleNode("//Ipp").InnerXml

                Catch ex1 As Exception

                End Try

                Return ret

            Catch ex As Exception
                Return Nothing

            Finally
                nodeList = Nothing
                node = Nothing
                document = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Http設定通知
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_Http(
            ByVal target As Device.AdminSetting.CDeviceNetworkSetting,
            ByVal MessageNamespace As String
            ) As String

            Dim document As New XmlDocument
            ' The password edits below are made on setting, the result of Copy, and only
            ' setting.Http is serialized.
            Dim setting As Device.AdminSetting.CDeviceNetworkSetting = target.Copy()
            Dim manager As XmlNamespaceManager
            Dim nodeList As XmlNodeList
            Dim element As XmlElement
            Dim node As XmlNode

            Try
                Dim ret As String
                ' 20120706 ネットワーク設定連携_不要要素の通知抑止対応 MOD START
                If Not setting.Http.WebDavServerSetting.IsCounterPasswordWrite Then
                    ' 変更しない場合は、パスワード項目への入力なしを設定
                    setting.Http.WebDavServerSetting.CounterPassword = Nothing
                    ' When the password is not being written, both password values are cleared, so
                    ' their elements carry no value.
                    setting.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
                End If
                ' This check runs after the clearing above, so when IsInitialPasswordCheck is set,
                ' CurrentCounterPassword gets INITIAL_COUNTER_PASSWORD even when writing is off.
                If setting.Http.WebDavServerSetting.IsInitialPasswordCheck Then
                    ' 初期値の場合は、初期値を設定する
                    setting.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
                End If
                ' 照合フラグは、常に通知対象外
                setting.Http.WebDavServerSetting.InitialPasswordCheck = Nothing

                ' メッセージを生成
                ret = CXmlSerializeUtility.GetSerializedXml(setting.Http, GetType(Device.AdminSetting.Network.CHttp), MessageNamespace)
                ' 20120706 ネットワーク設定連携_不要要素の通知抑止対応 MOD END

                document.LoadXml(ret)
                manager = New XmlNamespaceManager(document.NameTable)
                manager.AddNamespace("m", MessageNamespace)

                Try
                    'Port
                    nodeList = document.SelectNodes("//Port")
                    ' "//Port" matches Port elements at any depth; all of them are counted into
                    ' one ArraySize placed under the first match's parent.
                    If nodeList.Count > 0 Then
                        node = nodeList.Item(0).ParentNode
                        element = document.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString()
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    ' Only the children of the Http element are returned; a failure inside this
                    ' inner Try leaves ret as the full serialized text.
                    ret = document.SelectSingleNode("//Http").InnerXml

                Catch ex1 As Exception

                End Try

                ' 20120706 ネットワーク設定連携_不要要素の通知抑止対応 MOD START
                'ADD-START パスワード未設定時に要素のみになるため暫定対応
                ret = ret.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
                ret = ret.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")
                'ADD-END
                ' 20120706 ネットワーク設定連携_不要要素の通知抑止対応 MOD END

                Return ret

            Catch ex As Exception
                Return Nothing

            Finally
                nodeList = Nothing
                node = Nothing
                document = Nothing
            End Try
        End Function

        ''' <summary>
        ''' LDAP設定通知
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ldap(
            ByVal target As Device.AdminSetting.CDeviceNetworkSetting,
            ByVal MessageNamespace As String
            ) As String

            Dim document As New XmlDocument
            Dim manager As XmlNamespaceManager
            Dim nodeList As XmlNodeList
            Dim element As XmlElement
            Dim node As XmlNode

            Try
                Dim ret As String
                ' Only the Ldap sub-object is serialized, then reloaded as a DOM so its Server
                ' list can be counted.
                ret = CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(Device.AdminSetting.Network.CLdap), MessageNamespace)

                document.LoadXml(ret)
                manager = New XmlNamespaceManager(document.NameTable)
                manager.AddNamespace("m", MessageNamespace)

                Try
                    'Server
                    nodeList = document.SelectNodes("//Server")
                    ' Every Server element in the document is counted into one ArraySize under the
                    ' first Server's parent; with no servers nothing is added.
                    If nodeList.Count > 0 Then
                        node = nodeList.Item(0).ParentNode
                        element = document.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString()
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    ret = document.SelectSingleNode("//Ldap").InnerXml
                Catch ex1 As Exception

                End Try

                ' AuthenticationUserList always gets ArraySize 1, whatever it holds, and every
                ' occurrence of the exact tag text is changed. This runs even if the inner Try
                ' failed.
                ret = ret.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")

                Return ret

            Catch ex As Exception
                Return Nothing

            Finally
                nodeList = Nothing
                node = Nothing
                document = Nothing
            End Try
        End Function

        ''' <summary>
        ''' LPR設定通知
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_Lpr(
            ByVal target As Device.AdminSetting.CDeviceNetworkSetting,
            ByVal MessageNamespace As String
            ) As String

            Dim document As New XmlDocument
            Dim manager As XmlNamespaceManager
            Dim nodeList As XmlNodeList
            Dim element As XmlElement
            Dim node As XmlNode

            Try
                Dim ret As String
                ' Only the Lpr sub-object is serialized and then reloaded so its Queue entries can
                ' be counted.
                ret = CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(Device.AdminSetting.Network.CLpr), MessageNamespace)

                document.LoadXml(ret)
                manager = New XmlNamespaceManager(document.NameTable)
                manager.AddNamespace("m", MessageNamespace)

                Try
                    'Queue
                    nodeList = document.SelectNodes("//Queue")
                    ' For example, two Queue elements give <ArraySize>2</ArraySize> as the first
                    ' child of the first Queue's parent; with none, nothing is added.
                    If nodeList.Count > 0 Then
                        node = nodeList.Item(0).ParentNode
                        element = document.CreateElement("ArraySize")
                        element.InnerText = nodeList.Count.ToString()
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    ' Only the children of the Lpr element are returned; on failure ret stays the
                    ' unedited serialized text.
                    ret = document.SelectSingleNode("//Lpr").InnerXml

                Catch ex1 As Exception

                End Try

                Return ret

            Catch ex As Exception
                Return Nothing

            Finally
                nodeList = Nothing
                node = Nothing
                document = Nothing
            End Try
        End Function

        ''' <summary>
        ''' メール受信設定通知
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailReceive(
            ByVal target As Device.AdminSetting.CDeviceNetworkSetting,
            ByVal MessageNamespace As String
            ) As String

            Try
                Dim ret As String
                ' Only the mail-receive sub-object is serialized, with no post-editing; any
                ' exception gives Nothing.
                ret = CXmlSerializeUtility.GetSerializedXml(target.MailReceive, GetType(Device.AdminSetting.Network.CMailReceive), MessageNamespace)

                Return ret

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

#End Region

    End Class
End Namespace
