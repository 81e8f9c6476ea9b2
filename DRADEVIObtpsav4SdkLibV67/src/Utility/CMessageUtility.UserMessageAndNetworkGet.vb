' Turns device-setting data objects into XML message strings and reads values back from result
' messages. Each builder takes the object (or the Copy() it makes), sets to Nothing the fields
' that must not be sent, and serializes it through CXmlSerializeUtility.GetSerializedXml. It then
' patches the text or an XmlDocument: it inserts ArraySize counts before list entries, unwraps or
' renames the root element, and writes self-closing tags out as explicit empty pairs. The reading
' side pulls a BoxID out of a result message and deserializes DevRptSetPackageDataResult. A
' separate helper copies box names onto address-book abbreviations. Most methods catch their own
' exceptions and return "" or Nothing, so callers must check the returned string.
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device

Namespace Utility
Partial Public Class CMessageUtility

#Region "機器設定変更メッセージ用文字列生成"
    ''' <summary>
    ''' CAuthUserSetting から変換用ユーザー認証設定登録メッセージ(文字列)を生成
    ''' </summary>
    ''' <param name="AuthUserSetting">ユーザー認証設定</param>
    ''' <param name="MessageNamespace">名称空間</param>
    ''' <param name="HasTrack">部門を使用するかどうか</param>
    ''' <param name="IsDelPassword">入力したパスワードを削除するかどうか</param>
    ''' <remarks></remarks>
    Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                     ByVal MessageNamespace As String, ByVal HasTrack As Boolean, _
                                                     ByVal IsDelPassword As Boolean) As String
        Dim ret As String
        ' Fields below are cleared on the object returned by Copy(), not on the AuthUserSetting
        ' argument itself.
        Dim wObj As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting = AuthUserSetting.Copy()
        Try
            'アプリ管理者の時はTrack情報を除外する
            If wObj.UserType.Equals("Public") Then
                ' For Public users the literal string "false" is always sent as OverWritePassword,
                ' whatever value the caller set.
                wObj.OverWritePassword = "false"
                wObj.TrackID = Nothing
                wObj.TrackName = Nothing
            Else
                If wObj.TrackID = "" Then
                    wObj.TrackID = Nothing
                End If

                wObj.TrackID = Nothing

            End If

            ' This check runs after the user-type branch, so HasTrack = False clears both track
            ' fields for every user type.
            If HasTrack = False Then
                wObj.TrackID = Nothing
                wObj.TrackName = Nothing
            End If

            ' An empty password is kept as an empty string unless IsDelPassword is True, in which
            ' case it becomes Nothing and the serializer sees no value at all.
            If wObj.Password = "" Then
                If IsDelPassword = True Then
                    wObj.Password = Nothing
                End If
            End If

            ' The same rule holds for all four limits: when IsLimitOn is False the Limit is
            ' cleared and only the switch carries a value. GetTrackSettingMessage applies the same
            ' rule.
            If wObj.BoxNumberLimit.IsLimitOn = False Then
                wObj.BoxNumberLimit.Limit = Nothing
            End If
            If wObj.BwPrint.IsLimitOn = False Then
                wObj.BwPrint.Limit = Nothing
            End If
            If wObj.ColorPrint.IsLimitOn = False Then
                wObj.ColorPrint.Limit = Nothing
            End If
            If wObj.TotalPrint.IsLimitOn = False Then
                wObj.TotalPrint.Limit = Nothing
            End If
            'アプリ管理者の時はIconIDを除外する
            If "Public".Equals(wObj.UserType) Then
                wObj.IconID = Nothing
                wObj.AuthNo = Nothing
            Else
                wObj.FunctionLimit.EnablePrintColorJobLimit = Nothing
            End If
            'IconIDの存在チェック
            If wObj.IconID IsNot Nothing AndAlso wObj.IconID.Length = 0 Then
                wObj.IconID = Nothing
            End If
            ' Card and biometric data are cleared for every user type, whatever the other flags
            ' say.
            If wObj.CardAuthData IsNot Nothing Then
                wObj.CardAuthData = Nothing
            End If
            If wObj.BiometricAuthData IsNot Nothing Then
                wObj.BiometricAuthData = Nothing
            End If

            ret = CXmlSerializeUtility.GetSerializedXml(wObj, GetType(DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace)

            'ODE向けにReferLicenceGroupの前にArraySizeを挿入する
            Dim groupPosint As Integer = ret.IndexOf("<ReferLicenceGroup>")
            If groupPosint > 0 Then
                ret = ret.Insert(groupPosint, _
                        String.Format("<ArraySize>{0}</ArraySize>", wObj.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
            End If

            '要素はあるが値が存在しないノードはInnerText=""とする
            ret = ret.Replace("<TrackName />", "<TrackName></TrackName>")

            Return ret
        Catch ex As Exception
            ' Any exception, including a Nothing limit, ReferLicence or group list on the copy,
            ' yields "". Callers therefore get an empty string rather than an error.
            Return ""
        Finally
        End Try
    End Function

    ''' <summary>
    ''' CAuthDeviceSetting から 変換用文字列を生成します
    ''' </summary>
    ''' <param name="AuthDeviceSetting">認証機器設定</param>
    ''' <param name="MessageNamespace">名称空間</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting,
                                                       ByVal MessageNamespace As String) As String
        Dim ret As String

        Dim v As New System.IO.StringWriter
        ' All pruning below is done on the Copy(), and the copy is what gets serialized.
        Dim wObj As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting = AuthDeviceSetting.Copy()
        Try
            ' Which settings survive depends on AuthDataType. NONE drops the card settings.
            ' Biometric drops both card and biometric settings. TouchCardPiv and TouchCardCac drop
            ' the biometric settings and the card attribute settings. The other listed card types
            ' drop only the biometric settings.
            Select Case wObj.AuthDataType
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE
                    'カードも生体情報も指定がない場合はカード情報をクリアする
                    wObj.CardAuthSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    wObj.BiometricAuthSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    wObj.BiometricAuthSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    wObj.BiometricAuthSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    wObj.BiometricAuthSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    'カード情報無し,生体認証情報のみ
                    wObj.BiometricAuthSetting = Nothing
                    wObj.CardAuthSetting = Nothing
                ' This branch reaches into CardAuthSetting without a Nothing check. If
                ' CardAuthSetting is Nothing, the exception ends in the Catch and the method
                ' returns "".
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardPiv, _
                     DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardPiv
                    wObj.BiometricAuthSetting = Nothing
                    wObj.CardAuthSetting.CardAuthAttributeSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    wObj.BiometricAuthSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    wObj.BiometricAuthSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    wObj.BiometricAuthSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    wObj.BiometricAuthSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    wObj.BiometricAuthSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardCac
                    wObj.BiometricAuthSetting = Nothing
                    wObj.CardAuthSetting.CardAuthAttributeSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    wObj.BiometricAuthSetting = Nothing
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    wObj.BiometricAuthSetting = Nothing

                Case Else
                    ' AuthDataTypeがこれらの値以外のとき
                    If wObj.CardAuthSetting.IsExtraCardType() Then
                        wObj.BiometricAuthSetting = Nothing
                        wObj.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    End If

            End Select

            ' This block is skipped for NONE and also for Biometric, because that case has already
            ' set CardAuthSetting to Nothing.
            If wObj.AuthDataType <> DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE AndAlso wObj.CardAuthSetting IsNot Nothing Then
                ' OrElse keeps Length from being read on Nothing. Both a Nothing and an empty
                ' CardType2 end up as Nothing.
                If wObj.CardAuthSetting.CardType2 Is Nothing OrElse wObj.CardAuthSetting.CardType2.Length = 0 Then
                    wObj.CardAuthSetting.CardType2 = Nothing
                End If
                '拡張カード種類1 が ＵＳＢカードリーダー でなけらばUSBデバイス識別子は送出しない
                If Not "ExtraCardType_117".Equals(wObj.CardAuthSetting.CardType) Then
                    ' The comparison above is exact and case-sensitive. A Nothing CardType does
                    ' not equal the literal either, so it also clears UsbDeviceIdentification.
                    wObj.CardAuthSetting.UsbDeviceIdentification = Nothing
                End If
            End If

            ret = CXmlSerializeUtility.GetSerializedXml(wObj, GetType(DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting), MessageNamespace)
            ' SSFCカードの場合は、DiscriminationCodeListにArraySizeを付加する
            '変更管理表No.020
            If wObj.AuthDataType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc Then
                Dim discriminationCodeArraySize As Integer = 0
                If wObj.CardAuthSetting.CardAuthAttributeSetting IsNot Nothing AndAlso
                   wObj.CardAuthSetting.CardAuthAttributeSetting.Ssfc IsNot Nothing AndAlso
                   wObj.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList IsNot Nothing Then

                    discriminationCodeArraySize = wObj.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                End If

                Dim repString As String = "<DiscriminationCodeList>" _
                                           & "<ArraySize>" & discriminationCodeArraySize & "</ArraySize>"
                'SOAPフォーマット時によるメッセージ不正による対応
                ret = ret.Replace("<DiscriminationCodeList>", repString)
                ' Removing the CDiscriminationCodeinf wrapper tags, but not their content, leaves
                ' each code's fields as direct children of the list.
                ret = ret.Replace("<CDiscriminationCodeinf>", "")
                ret = ret.Replace("</CDiscriminationCodeinf>", "")
            End If


            Return ret
        Catch ex As Exception
            Return ""
        Finally
            ' The Finally closes the StringWriter on every path, including both Return statements
            ' above.
            If v IsNot Nothing Then
                v.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' CTrackSetting から TrackSetting部分の文字列を生成する
    ''' </summary>
    ''' <param name="TrackSetting"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns>XML文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByVal MessageNamespace As String) As String
        Dim ret As String
        ' Limits and function flags are rewritten on the Copy(), which is what gets serialized.
        Dim wObj As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting = TrackSetting.Copy()
        Try
            'BoxNumberLimitが無効のとき値をクリアする
            If wObj.BoxNumberLimit.IsLimitOn = False Then wObj.BoxNumberLimit.Limit = Nothing
            'BwPrintが無効のとき値をクリアする
            If wObj.BwPrint.IsLimitOn = False Then wObj.BwPrint.Limit = Nothing
            'ColorPrintが無効のとき値をクリアする
            If wObj.ColorPrint.IsLimitOn = False Then wObj.ColorPrint.Limit = Nothing
            'cTotalPrintが無効のとき値をクリアする
            If wObj.TotalPrint.IsLimitOn = False Then wObj.TotalPrint.Limit = Nothing

            ' Each Enable* flag is overwritten with its *2 counterpart, so the message carries the
            ' *2 values. The copy's original Enable* values are lost before serialization.
            With wObj.FunctionLimit
                .EnablePrint = .EnablePrint2
                .EnablePrintSend = .EnablePrintSend2
                .EnableScan = .EnableScan2
                .EnableCopy = .EnableCopy2
                .EnableFaxSend = .EnableFaxSend2
            End With

            ret = CXmlSerializeUtility.GetSerializedXml(wObj, GetType(DataObjectV67.Device.UserAuth.Parameter.CTrackSetting), MessageNamespace)
            ' The message's element is Track, the name V6.7's CTrackSetting does not give itself.
            Return "<Track" & ret.Substring("<CTrackSetting".Length, ret.Length - "<CTrackSetting".Length - "</CTrackSetting>".Length) & "</Track>"
        Catch ex As Exception
            Return ""
        Finally
        End Try
    End Function


    ''' <summary>
    ''' DevRptSetPackageDataの結果情報からBoxIDを取得する。
    ''' </summary>
    ''' <param name="xmlMessage">結果情報のXmlString</param>
    ''' <param name="MessageNamespace">XML名前空間</param>
    ''' <returns></returns>
    Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        'Xmlドキュメントを作成する
        Dim xmlDoc As New XmlDocument()

        ' LoadXml is outside the Try, so malformed xmlMessage throws to the caller rather than
        ' yielding "".
        xmlDoc.LoadXml(xmlMessage)

        'Namespaceマネージャーを生成する
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

        '名前空間をマッピングするプレフィックスを定義する
        '今回はmというプレフィックスを使用している
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim elm As XmlNode = Nothing

        Try
            ' The query takes the first BoxID element in document order, matched by its unprefixed
            ' name, and selects its first text node. A BoxID element with no text gives Nothing.
            elm = xmlDoc.SelectSingleNode("//BoxID/text()")
        Catch ex As System.Exception
            elm = Nothing
        End Try

        If elm Is Nothing Then
            ' A missing BoxID and a failed query both come back as "", never as Nothing.
            Return ""
        Else
            Return elm.Value
        End If
    End Function
#End Region


#Region "機器設定変更メッセージ用文字列 オブジェクト変換"
    ''' <summary>
    ''' データオブジェクト処理
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult
        'Xmlドキュメントを作成する
        Dim xmlDoc As New XmlDocument()
        'Xmlファイルをロードする
        xmlDoc.LoadXml(xmlMessage)

        'Namespaceマネージャーを生成する
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        '名前空間をマッピングするプレフィックスを定義する
        '今回はmというプレフィックスを使用している
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim nodeSystem As XmlNode = Nothing

        Dim WorkObj As Message.CDevRptSetPackageDataResult
        Try
            ' The result element is found by its namespaced name anywhere in the document, for
            ' example inside an envelope body, via the m prefix. Only its OuterXml is
            ' deserialized.
            nodeSystem = xmlDoc.SelectSingleNode("//m:DevRptSetPackageDataResult", nsmgr)
            ' If the element is missing, nodeSystem is Nothing and reading OuterXml throws. The
            ' Catch then returns Nothing. Parse errors from LoadXml above are not caught here.
            WorkObj = CXmlSerializeUtility.GetDeserializedObject(nodeSystem.OuterXml, GetType(Message.CDevRptSetPackageDataResult), MessageNamespace)
            SetDevRptSetPackageDataResult = WorkObj
        Catch ex As Exception
            nodeSystem = Nothing
            SetDevRptSetPackageDataResult = Nothing
        End Try
    End Function
#End Region

#Region "アドレス帳共通関連処理"
    ''' <summary>
    ''' The abbreviation objects in abbrlist are updated in place. If either list is Nothing, the
    ''' method returns without changing anything.
    ''' </summary>
    Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As DataObjectV67.Device.Address.CAbbrCollection, ByVal boxlist As DataObjectV67.Device.Box.CUserBoxList)
        If abbrlist Is Nothing Then Return
        If boxlist Is Nothing Then Return

        'リスト内の短縮に紐付くBox名称を設定する
        'BOXマスタリストを先に作っておく
        Dim boxnames As New Hashtable
        For Each box As DataObjectV67.Device.Box.CBoxInfo In boxlist
            ' Assigning through the indexer never throws on a duplicate BoxID. A later box with
            ' the same ID overwrites the earlier name.
            boxnames(box.BoxID) = box.Name
        Next
        '短縮先リストを照合する
        For Each abbr As DataObjectV67.Device.Address.CAbbr In abbrlist
            ' Only box-mode abbreviations whose BoxID appears in boxlist get a name. All other
            ' entries keep whatever Name they already had.
            If abbr.IsSendModeTypeBox() AndAlso boxnames.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(boxnames(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
            End If
        Next

    End Sub
#End Region

#Region "機器設定変更メッセージ用文字列 変換関連処理"

    ''' <summary>
    ''' xmlNodeがなければ""を返す
    ''' </summary>
    ''' <param name="node"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function isNullStr(ByVal node As XmlNode) As String
        ' XmlNode.Value is Nothing for element nodes, so this returns text only for text or
        ' attribute nodes. A missing node gives "".
        If node Is Nothing Then
            Return ""
        Else
            Return node.Value

        End If

    End Function

    ''' <summary>
    ''' xmlstringから指定されたタグの間を削除する
    ''' </summary>
    ''' <param name="xmlString">元になるXmlstring</param>
    ''' <param name="deleteTag">削除するタグ名 </param>
    ''' <returns>タグの間が削除されたxml string</returns>
    ''' <remarks></remarks>
    Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String

        Dim sTag As Integer = 0
        Dim eTag As Integer = 0
        Dim cTag As String = ""
        ' A bare name such as "Foo" is wrapped to "<Foo>", while text already starting with "<" is
        ' used as given. An empty deleteTag throws from Substring.
        If deleteTag.Substring(0, 1) <> "<" Then
            deleteTag = "<" & deleteTag & ">"
        End If

        sTag = xmlString.IndexOf(deleteTag)

        cTag = deleteTag
        ' Inserting "/" after the first character turns "<Foo>" into the closing tag "</Foo>".
        cTag = cTag.Insert(1, "/")

        ' eTag is the index just past the first closing tag. In "<a><Foo>x</Foo></a>", sTag is 3,
        ' "</Foo>" starts at 9, and eTag is 15.
        eTag = xmlString.IndexOf(cTag) + cTag.Length

        If sTag = -1 Then
            Dim wkTag As String = deleteTag
            ' When no opening tag is found, the self-closing form "<Foo />" is built and every
            ' occurrence of it is removed.
            wkTag = wkTag.Insert(wkTag.Length - 1, " /")

            If xmlString.IndexOf(wkTag) >= 0 Then
                xmlString = xmlString.Replace(wkTag, "")
            End If

            Return xmlString
        End If

        ' Continuing the example, Remove(3, 12) deletes "<Foo>x</Foo>" and leaves "<a></a>". Only
        ' the first pair is removed.
        xmlString = xmlString.Remove(sTag, (eTag - sTag))

        Return xmlString

    End Function

    ''' <summary>
    ''' xmlstringから指定されたタグの間を指定された文字列タグに置き換える
    ''' </summary>
    ''' <param name="xmlString">元になるXmlstring</param>
    ''' <param name="deleteTag">削除するタグ名 </param>
    ''' <param name="repString">置き換える文字列</param>
    ''' <returns>タグごと置き換えられたxml string</returns>
    ''' <remarks></remarks>
    Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String

        Dim sTag As Integer = 0
        Dim eTag As Integer = 0
        Dim cTag As String = ""
        If deleteTag.Substring(0, 1) <> "<" Then
            deleteTag = "<" & deleteTag & ">"
        End If

        sTag = xmlString.IndexOf(deleteTag)

        cTag = deleteTag
        cTag = cTag.Insert(1, "/")

        eTag = xmlString.IndexOf(cTag) + cTag.Length

        ' Unlike delTag, a missing opening tag returns the text unchanged, with no self-closing
        ' fallback.
        If sTag = -1 Then
            Return xmlString
        End If

        xmlString = xmlString.Remove(sTag, (eTag - sTag))
        ' repString is inserted at the old start index, so it takes exactly the place of the
        ' removed span.
        xmlString = xmlString.Insert(sTag, repString)

        Return xmlString

    End Function

    ''' <summary>
    ''' The object is serialized unchanged, and any failure returns Nothing rather than the "" the
    ''' auth builders return.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            Dim ret As String = CXmlSerializeUtility.GetSerializedXml(target.Bonjour, GetType(DataObjectV67.Device.AdminSetting.Network.CBonjour), MessageNamespace)
            Return ret
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim nodeArrayTarget As System.Xml.XmlNodeList
        'Xmlドキュメントを作成する
        Dim xmlDoc As New XmlDocument()
        Dim addCombokaku As XmlElement
        Dim lastNode As XmlNode
        Try

            ' The IPFiltering part is serialized first and then loaded into a DOM, so ArraySize
            ' elements can be inserted as real nodes.
            Dim sr As String = CXmlSerializeUtility.GetSerializedXml(target.IPFiltering, GetType(DataObjectV67.Device.AdminSetting.Network.CIPFiltering), MessageNamespace)
            'xmlファイルをロードする
            xmlDoc.LoadXml(sr)

            'Namespaceマネージャーを生成する
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            '名前空間をマッピングするプレフィックスを定義する
            '今回はmというプレフィックスを使用している
            nsmgr.AddNamespace("m", MessageNamespace)

            'ここで数のチェックを行って≒ODEの不具合への対応
            Try
                ' The same step is repeated for Admission, Rejection, IPv6Admission and
                ' IPv6Rejection. When a list has entries, an ArraySize holding their count becomes
                ' the first child of the list element, so 3 ranges give <ArraySize>3</ArraySize>
                ' ahead of them. Empty lists get no ArraySize.
                nodeArrayTarget = xmlDoc.SelectNodes("//Admission/AddressRangeList/AddressRange")
                If nodeArrayTarget.Count > 0 Then
                    lastNode = nodeArrayTarget.Item(0).ParentNode

                    addCombokaku = xmlDoc.CreateElement("ArraySize")
                    addCombokaku.InnerText = nodeArrayTarget.Count.ToString
                    lastNode.InsertBefore(addCombokaku, lastNode.FirstChild)
                End If

                nodeArrayTarget = xmlDoc.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                If nodeArrayTarget.Count > 0 Then
                    lastNode = nodeArrayTarget.Item(0).ParentNode

                    addCombokaku = xmlDoc.CreateElement("ArraySize")
                    addCombokaku.InnerText = nodeArrayTarget.Count.ToString
                    lastNode.InsertBefore(addCombokaku, lastNode.FirstChild)
                End If

                nodeArrayTarget = xmlDoc.SelectNodes("//IPv6Admission/AddressRangeList/AddressRange")
                If nodeArrayTarget.Count > 0 Then
                    lastNode = nodeArrayTarget.Item(0).ParentNode

                    addCombokaku = xmlDoc.CreateElement("ArraySize")
                    addCombokaku.InnerText = nodeArrayTarget.Count.ToString
                    lastNode.InsertBefore(addCombokaku, lastNode.FirstChild)
                End If

                nodeArrayTarget = xmlDoc.SelectNodes("//IPv6Rejection/AddressRangeList/AddressRange")
                If nodeArrayTarget.Count > 0 Then
                    lastNode = nodeArrayTarget.Item(0).ParentNode

                    addCombokaku = xmlDoc.CreateElement("ArraySize")
                    addCombokaku.InnerText = nodeArrayTarget.Count.ToString
                    lastNode.InsertBefore(addCombokaku, lastNode.FirstChild)
                End If
                ' InnerXml returns the Filtering element's children without its own tag. If
                ' anything in this inner block fails, the empty Catch leaves sr as the plain
                ' serialized string from above.
                sr = xmlDoc.SelectSingleNode("//Filtering").InnerXml
            Catch ex As Exception
            End Try
            Return sr

        Catch ex As Exception
            ' Only failures in serialization or in LoadXml reach this Catch, and they return
            ' Nothing.
            Return Nothing
        Finally
            '念のためNothingを設定
            nodeArrayTarget = Nothing
            lastNode = Nothing
            xmlDoc = Nothing
        End Try
    End Function

    Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ' As with Bonjour, FtpClient is serialized as is, and a failure returns Nothing.
            Dim ret As String = CXmlSerializeUtility.GetSerializedXml(target.FtpClient, GetType(DataObjectV67.Device.AdminSetting.Network.CFtpClient), MessageNamespace)
            Return ret
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ' Ftpd is serialized as is, and a failure returns Nothing.
            Dim ret As String = CXmlSerializeUtility.GetSerializedXml(target.Ftpd, GetType(DataObjectV67.Device.AdminSetting.Network.CFtpd), MessageNamespace)
            Return ret
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim nodeArrayTarget As System.Xml.XmlNodeList
        'Xmlドキュメントを作成する
        Dim xmlDoc As New XmlDocument()
        Dim addCombokaku As XmlElement
        Dim lastNode As XmlNode
        Try
            Dim sr As String = CXmlSerializeUtility.GetSerializedXml(target.Ipp, GetType(DataObjectV67.Device.AdminSetting.Network.CIpp), MessageNamespace)
            'xmlファイルをロードする
            xmlDoc.LoadXml(sr)

            'Namespaceマネージャーを生成する
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            '名前空間をマッピングするプレフィックスを定義する
            '今回はmというプレフィックスを使用している
            nsmgr.AddNamespace("m", MessageNamespace)

            'ここで数のチェックを行ってBOMのコンボクがコントローラー制御と異なっている
            'その場合ArraySizeの部分を追加してやる
            Try
                ' PrinterUriList and OperationList each get an ArraySize holding their entry count
                ' as their first child, and only when they have entries.
                nodeArrayTarget = xmlDoc.SelectNodes("//PrinterUriList/PrinterUri")
                If nodeArrayTarget.Count > 0 Then
                    lastNode = nodeArrayTarget.Item(0).ParentNode

                    addCombokaku = xmlDoc.CreateElement("ArraySize")
                    addCombokaku.InnerText = nodeArrayTarget.Count.ToString
                    lastNode.InsertBefore(addCombokaku, lastNode.FirstChild)
                End If

                nodeArrayTarget = xmlDoc.SelectNodes("//OperationList/Operation")
                If nodeArrayTarget.Count > 0 Then
                    lastNode = nodeArrayTarget.Item(0).ParentNode

                    addCombokaku = xmlDoc.CreateElement("ArraySize")
                    addCombokaku.InnerText = nodeArrayTarget.Count.ToString
                    lastNode.InsertBefore(addCombokaku, lastNode.FirstChild)
                End If
                ' The Ipp root tag is dropped by taking InnerXml. On any failure in this block, sr
                ' stays the unwrapped serialized string.
                sr = xmlDoc.SelectSingleNode("//Ipp").InnerXml

            Catch ex As Exception
            End Try
            Return sr
        Catch ex As Exception
            Return Nothing
        Finally
            '念のためNothingを設定
            nodeArrayTarget = Nothing
            lastNode = Nothing
            xmlDoc = Nothing
        End Try
    End Function

    Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

        Dim nodeArrayTarget As System.Xml.XmlNodeList
        'Xmlドキュメントを作成する
        Dim xmlDoc As New XmlDocument()
        Dim work As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting
        ' The WebDAV password fields are changed on the Copy, and only its Http part is
        ' serialized.
        work = target.Copy
        Dim addCombokaku As XmlElement
        Dim lastNode As XmlNode

        Try
            'カウンターパスワードを書き込まない時は送出しない
            '初期パスワードチェック時は現在のパスワードに初期値（sysadm）を設定する
            If work.Http.WebDavServerSetting.IsCounterPasswordWrite = False Then
                ' When IsCounterPasswordWrite is False, both counter passwords are cleared so no
                ' value is sent for them.
                work.Http.WebDavServerSetting.CounterPassword = Nothing
                work.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
            End If
            If work.Http.WebDavServerSetting.IsInitialPasswordCheck = True Then
                ' This runs after the clearing step, so when the initial-password check is on,
                ' CurrentCounterPassword is set even if writing is off. Swapping the two blocks
                ' would let the clear wipe it.
                work.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
            End If
            ' InitialPasswordCheck is set to Nothing on every call, so it carries no value into
            ' the serialized Http.
            work.Http.WebDavServerSetting.InitialPasswordCheck = Nothing

            Dim sr As String = CXmlSerializeUtility.GetSerializedXml(work.Http, GetType(DataObjectV67.Device.AdminSetting.Network.CHttp), MessageNamespace)
            'xmlファイルをロードする
            xmlDoc.LoadXml(sr)

            'Namespaceマネージャーを生成する
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            '名前空間をマッピングするプレフィックスを定義する
            '今回はmというプレフィックスを使用している
            nsmgr.AddNamespace("m", MessageNamespace)

            'ここで数のチェックを行ってBOMのコンボクがコントローラー制御と異なっている
            'その場合ArraySizeの部分を追加してやる
            Try
                ' "//Port" counts every Port element in the Http document together. The ArraySize
                ' is placed only under the first Port's parent, so 2 Ports give
                ' <ArraySize>2</ArraySize>.
                nodeArrayTarget = xmlDoc.SelectNodes("//Port")
                If nodeArrayTarget.Count > 0 Then
                    lastNode = nodeArrayTarget.Item(0).ParentNode

                    addCombokaku = xmlDoc.CreateElement("ArraySize")
                    addCombokaku.InnerText = nodeArrayTarget.Count.ToString
                    lastNode.InsertBefore(addCombokaku, lastNode.FirstChild)
                End If

                ' Taking InnerXml drops the Http root tag. If this fails, sr keeps the full
                ' serialized text, root tag included.
                sr = xmlDoc.SelectSingleNode("//Http").InnerXml
            Catch ex As Exception
            End Try
            '要素はあるが値が存在しないノードはInnerText=""とする
            sr = sr.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
            ' These replacements run on whichever string sr ends up as, and they match only the
            ' exact "<Name />" form.
            sr = sr.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")

            Return sr
        Catch ex As Exception
            ' Serialization or parse failures return Nothing. An empty string is never returned
            ' from this method.
            Return Nothing
        Finally
            '念のためNothingを設定
            nodeArrayTarget = Nothing
            lastNode = Nothing
            xmlDoc = Nothing
        End Try
    End Function

#End Region

End Class
End Namespace
