' Turns device reply XML into the program's settings objects for scan, header/footer, network fax,
' IFax, authentication users and the public user. Each Shared method loads the message into an
' XmlDocument and finds elements with unprefixed XPath paths. It then either deserializes those
' elements with XmlSerializer or copies text node values into its ByRef target. Collections are
' filled one element at a time, and each item is added through its Copy. SetUserList and
' SetPublicUser pass each AuthUserSetting element to SetUserInfo; SetUserPackageAuthDataList
' updates users already in the passed collection, found by AuthNo. Failures give False or 0, but
' LoadXml errors, and errors in methods without a Try, reach the caller.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Converter

Namespace Utility

''' <summary>
''' 各種メッセージ生成、及び解析クラス
''' </summary>
''' <remarks></remarks>
Partial Public Class CMessageUtility

#Region "API"

#Region "メイン"
#Region "GET"


#End Region

#Region "SET"
#Region "パーマネント設定変更"
#Region "本体設定"

    ''' <summary>
    ''' 本体設定(SCAN設定)解析
    ''' </summary>
    ''' <param name="xmlMessage">メッセージ文</param>
    ''' <param name="MessageNamespace">XML名前空域</param>
    ''' <param name="Scan"></param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Shared Function SetScan(ByVal xmlMessage As String, _
                                   ByVal MessageNamespace As String, _
                                   ByRef Scan As DataObjectV71.Device.AdminSetting.Permanent.CScan) As Boolean

        Dim document As New System.Xml.XmlDocument
        Dim node As System.Xml.XmlNode
        Dim nodeList As Xml.XmlNodeList
        Dim contentsetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CContentSetting
        Dim subjectsetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
        Dim suffixsetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
        Dim prefixsetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
        Dim SearchablePdfLanguage As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
        ' Separate document used only for ContentInfo items; it is reloaded for each item, and the
        ' whitespace setting just below applies to those loads.
        Dim xmlDocument As New System.Xml.XmlDocument()

        xmlDocument.PreserveWhitespace = True


        ' LoadXml runs before any check, so a malformed message throws to the caller instead of
        ' returning False.
        document.LoadXml(xmlMessage)

        Dim namespaceManager As New System.Xml.XmlNamespaceManager(document.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        ' The first Scan element anywhere in the message; if there is none, node.OuterXml throws,
        ' because this method has no Try.
        node = document.SelectSingleNode("//Scan")

        ' The whole Scan element is deserialized first; each child list is then replaced below
        ' with a collection rebuilt from its own elements.
        Dim _XSerial As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.CScan))
        Dim _deserial As Object = _XSerial.Deserialize(New IO.StringReader(node.OuterXml))

        ' When Deserialize yields Nothing, the method returns False and the caller's Scan is left
        ' as it was.
        If _deserial IsNot Nothing Then
            Scan = CType(_deserial, DataObjectV71.Device.AdminSetting.Permanent.CScan)

            '■■■コンテンツ設定情報■■■
            nodeList = document.SelectNodes("//Scan/ContentInfoList/ContentInfo")
            'コレクション初期化
            Scan.ContentSettingList = Nothing
            ' The list is reset to an empty collection, so a message with no ContentInfo elements
            ' yields an empty list rather than Nothing.
            Scan.ContentSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection
            For Each cnode As System.Xml.XmlNode In nodeList
                contentsetting = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CContentSetting
                node = cnode
                ' Unlike the other lists, Content items are reloaded into the
                ' whitespace-preserving document before they are deserialized from its OuterXml.
                xmlDocument.LoadXml(cnode.OuterXml)

                Dim xSerial As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.Parameter.CContentSetting))
                Dim deserial As Object = xSerial.Deserialize(New IO.StringReader(xmlDocument.OuterXml))
                contentsetting = deserial

                Dim sContent As String = ""
                sContent = contentsetting.Content
                If Not sContent Is Nothing AndAlso sContent.Length > 0 Then
                    ' InStr returns 0 when no CR LF pair is present; only then is each bare LF
                    ' turned into CR LF. For example, "A" LF "B" becomes "A" CR LF "B", while text
                    ' that already holds one CR LF keeps any lone LF unchanged.
                    If InStr(sContent, vbCrLf) = 0 Then
                        sContent = sContent.Replace(vbLf, vbCrLf)
                    End If
                End If
                contentsetting.Content = sContent
                ' The cleaned Content is written back before the item is added, so the collection
                ' holds the result of Copy taken after normalisation.
                Scan.ContentSettingList.Add(contentsetting.Copy)
            Next

            '■■■件名設定情報■■■
            nodeList = document.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
            'コレクション初期化
            Scan.SubjectSettingList = Nothing
            ' Subject, prefix and suffix items follow the same pattern: reset to an empty
            ' collection, deserialize each element's OuterXml, then add its Copy.
            Scan.SubjectSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection
            For Each cnode As System.Xml.XmlNode In nodeList
                subjectsetting = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                Dim xSerial As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
                Dim deserial As Object = xSerial.Deserialize(New IO.StringReader(cnode.OuterXml))
                subjectsetting = deserial
                Scan.SubjectSettingList.Add(subjectsetting.Copy)
            Next

            '■■■接頭辞設定情報■■■
            nodeList = document.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
            'コレクション初期化
            Scan.PrefixSettingList = Nothing
            Scan.PrefixSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection
            For Each cnode As System.Xml.XmlNode In nodeList
                prefixsetting = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                Dim xSerial As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
                Dim deserial As Object = xSerial.Deserialize(New IO.StringReader(cnode.OuterXml))
                prefixsetting = deserial
                Scan.PrefixSettingList.Add(prefixsetting.Copy)
            Next

            '■■■接尾辞設定情報■■■
            nodeList = document.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
            'コレクション初期化
            Scan.SuffixSettingList = Nothing
            Scan.SuffixSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection
            For Each cnode As System.Xml.XmlNode In nodeList
                suffixsetting = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                Dim xSerial As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
                Dim deserial As Object = xSerial.Deserialize(New IO.StringReader(cnode.OuterXml))
                suffixsetting = deserial
                Scan.SuffixSettingList.Add(suffixsetting.Copy)
            Next

            '■■■サーチャブルPDFの文字認識言語設定情報■■■
            node = document.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
            ' ArraySize text is converted with CType, so a missing node or non-numeric text
            ' throws. For "0" the language list keeps whatever the initial Scan deserialization
            ' produced; for "3" it is rebuilt from every SearchablePdfLanguage element, and the
            ' element count is not compared with 3.
            If CType(node.InnerText, Integer) > 0 Then
                nodeList = document.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                'コレクション初期化
                Scan.SearchablePdfLanguageList = Nothing
                Scan.SearchablePdfLanguageList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection
                For Each cnode As System.Xml.XmlNode In nodeList
                    SearchablePdfLanguage = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
                    Dim xSerial As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
                    Dim deserial As Object = xSerial.Deserialize(New IO.StringReader(cnode.OuterXml))
                    SearchablePdfLanguage = deserial
                    Scan.SearchablePdfLanguageList.Add(SearchablePdfLanguage.Copy)
                Next
            End If

            ' Runs only after every list has been rebuilt, so the converter sees the final
            ' collections before True is returned.
            CAddressConverter.SetToScanSettingFromSdk(Scan)
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' ヘッダー/フッター設定情報メッセージを解析し、ヘッダー/フッター設定情報オブジェクトのセットを行う
    ''' </summary>
    ''' <param name="xmlMessage">メッセージデータ</param>
    ''' <param name="MessageNamespace">XML名前空域</param>
    ''' <param name="HeaderFooterInf">ヘッダー/フッター設定オブジェクト</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String, _
                                               ByRef HeaderFooterInf As DataObjectV71.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean
        ' LoadXml sits outside the Try below, so a malformed message throws rather than returning
        ' False.
        Dim hsdocument As New System.Xml.XmlDocument
        Dim node As System.Xml.XmlNode
        Dim nodelist As Xml.XmlNodeList

        ' Position counter that selects which HeaderFooterStamp to deserialize; it is advanced at
        ' the end of each pass.
        Dim i As Integer = 0

        ' メッセージの読込
        hsdocument.LoadXml(xmlMessage)
        Dim namespaceManager As New System.Xml.XmlNamespaceManager(hsdocument.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Try
            '===========ヘッダ／フッタースタンプ設定取得開始==========
            nodelist = hsdocument.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
            ' If HeaderFooterInf or its list is Nothing, the resulting exception is caught and the
            ' method returns False.
            HeaderFooterInf.HeaderFooterStampList.Clear()
            For Each cnode As System.Xml.XmlNode In nodelist
                ' The path starts with //, so the search covers the whole document rather than
                ' only cnode; Item(i) takes the i-th HeaderFooterStamp in document order.
                node = cnode.SelectNodes("//HeaderFooterStamp").Item(i) 'ノード位置で指定
                Dim deserial As Object
                Dim tmpObj As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp 'オブジェクトの作成
                Dim xSerial As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
                deserial = xSerial.Deserialize(New IO.StringReader(node.OuterXml))
                If Not deserial Is Nothing Then
                    tmpObj = CType(deserial, DataObjectV71.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
                Else
                    ' Returning here leaves the stamps already added in the list; nothing is
                    ' rolled back.
                    Return False
                End If
                '■■■ヘッダ／フッタースタンプ設定情報コレクションに追加■■■
                HeaderFooterInf.HeaderFooterStampList.Add(tmpObj.Copy)
                i += 1
            Next
            '===========ヘッダ／フッタースタンプ設定取得終了==========
            Return True
        Catch ex As Exception
            ' Any exception during the loop ends in False, and the list may already hold some of
            ' the stamps.
            node = Nothing
            Return False
        End Try
    End Function


    ''' <summary>
    ''' ネットワークファクス設定解析
    ''' </summary>
    ''' <param name="xmlMessage">メッセージデータ</param>
    ''' <param name="MessageNamespace">XML名前空域</param>
    ''' <param name="networkFax">ネットワークファクスオブジェクト</param>
    ''' <returns>True=解析成功 False=失敗</returns>
    ''' <remarks></remarks>
    Public Shared Function SetNetworkFax(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef networkFax As DataObjectV71.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean

        Dim docNetworkFax As New System.Xml.XmlDocument
        Dim node As System.Xml.XmlNode

        ' メッセージの読込
        docNetworkFax.LoadXml(xmlMessage)
        Dim namespaceManager As New System.Xml.XmlNamespaceManager(docNetworkFax.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)

        '=========================
        '本体からの応答かどうかを見る(1)
        node = docNetworkFax.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
        ' With no NetworkFaxSetting element, only TypeInfo is set; the report and other settings
        ' are neither read nor changed.
        If (node Is Nothing) Then
            ' 一部の機種では、ネットワークファックス機能が存在しないので、処理は常にSuccessを返し 機能タイプは"None"としておく。
            networkFax.NetworkFaxSetting.TypeInfo = "None"
            Return True
        End If

        ' レポート出力欄:NetworkFaxError値
        node = docNetworkFax.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
        If (node IsNot Nothing) Then
            networkFax.Report.NetworkFaxError = node.Value
        Else
            ' Each required value that is missing returns False at once, and fields assigned
            ' earlier keep their new values.
            Return False
        End If

        ' ネットワークファクスは一応ある機種なのでタイプを取得しておく
        ' 接続設定:TypeInfo値
        node = docNetworkFax.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
        If (node IsNot Nothing) Then
            networkFax.NetworkFaxSetting.TypeInfo = node.Value
        Else
            Return False
        End If
        ' 接続設定:圧縮設定値
        node = docNetworkFax.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
        If (node IsNot Nothing) Then
            networkFax.NetworkFaxSetting.CompressMono = node.Value
        Else
            Return False
        End If
        'IPAddressFax設定の場合
        If (networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax") Then
            ' 接続設定:互換以外の送信値
            node = docNetworkFax.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
            ' This value and ColorPermission are required only when the type text is exactly
            ' IPAddressFax; other types skip both reads.
            If (node IsNot Nothing) Then
                networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = node.Value
            Else
                Return False
            End If
            ' 接続設定:カラー送信許可設定値
            node = docNetworkFax.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
            If (node IsNot Nothing) Then
                networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = node.Value
            Else
                Return False
            End If
        End If

        ' Reaching this point means NetworkFaxError, Type and CompressMono were all present, plus
        ' the two IPAddressFax values when that type applies.
        Return True
    End Function


    ''' <summary>
    ''' IFax設定解析
    ''' </summary>
    ''' <param name="xmlMessage">メッセージデータ</param>
    ''' <param name="MessageNamespace">XML名前空域</param>
    ''' <param name="ifax">このメソッドでセットされる,Ifax設定情報オブジェクト</param>
    ''' <returns>True=解析成功 False=失敗</returns>
    ''' <remarks></remarks>
    Public Shared Function SetIFax(ByVal xmlMessage As String, _
                              ByVal MessageNamespace As String, _
                              ByRef ifax As DataObjectV71.Device.AdminSetting.Permanent.CPermanentIfax) As Boolean

        Dim docIfax As New System.Xml.XmlDocument
        Dim node As System.Xml.XmlNode

        ' メッセージの読込
        docIfax.LoadXml(xmlMessage)
        Dim namespaceManager As New System.Xml.XmlNamespaceManager(docIfax.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)

        '=========================

        node = docIfax.SelectSingleNode("//Ifax")

        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.CPermanentIfax))
        Dim deserializedObj As Object = serializer.Deserialize(New System.IO.StringReader(node.OuterXml))

        If (deserializedObj IsNot Nothing) Then

            ' On success the caller's ifax reference is replaced by the new deserialized object,
            ' not merged field by field.
            ifax = CType(deserializedObj, DataObjectV71.Device.AdminSetting.Permanent.CPermanentIfax)
            Return True

        End If

        Return False
    End Function


    ''' <summary>
    ''' 認証ユーザ登録／設定変更
    ''' </summary>
    ''' <param name="xmlMessage">メッセージ文</param>
    ''' <param name="MessageNamespace">XML名前空域</param>
    ''' <param name="UserInfoCollection">登録設定変更するユーザが含まれたユーザコレクションオブジェクト</param>
    ''' <returns>登録設定変更した合計件数(失敗時には0)</returns>
    ''' <remarks></remarks>
    Public Shared Function SetUserList(ByVal xmlMessage As String, _
                                       ByVal MessageNamespace As String, _
                                       ByRef UserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection) As Integer
        Dim document As New System.Xml.XmlDocument

        ' メッセージの読込
        document.LoadXml(xmlMessage)

        Dim namespaceManager As New System.Xml.XmlNamespaceManager(document.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)

        ' This check comes after LoadXml, so malformed XML still throws before a Nothing
        ' collection can return 0.
        If UserInfoCollection Is Nothing Then Return 0

        Dim nodelist As System.Xml.XmlNodeList
        Dim userinfo As DataObjectV71.Device.UserAuth.CUserInfo
        Try
            'ユーザリスト取得
            nodelist = document.SelectNodes("//AuthUserSetting")
            ' Every AuthUserSetting element in the message becomes a new CUserInfo filled by
            ' SetUserInfo. Its Copy is appended, and entries already in the collection are kept.
            For Each node As System.Xml.XmlNode In nodelist
                userinfo = New DataObjectV71.Device.UserAuth.CUserInfo
                SetUserInfo(node.OuterXml, MessageNamespace, userinfo)
                UserInfoCollection.Add(userinfo.Copy)
            Next

            ' The count is the number of AuthUserSetting elements found. When an exception is
            ' caught, 0 is returned, but users added before the failure stay in the collection.
            Return nodelist.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' 認証ユーザ個別情報(認証データ)変更(パケット)
    ''' </summary>
    ''' <param name="_AuthMethod">認証方式 '</param>
    ''' <param name="_CardType">カードタイプ(認証方式:カード認証の場合のみ有効)</param>
    ''' <param name="xmlMessage">メッセージ文</param>
    ''' <param name="MessageNamespace">XML名前空域</param>
    ''' <param name="UserInfoCollection">登録設定変更するユーザが含まれたユーザコレクションオブジェクト</param>
    ''' <param name="sBioType">生体情報の種別</param>
    ''' <returns>登録設定変更した合計件数(失敗時には0)</returns>
    ''' <remarks></remarks>
    Public Shared Function SetUserPackageAuthDataList(ByVal _AuthMethod As String, _
                                                      ByVal _CardType As String, _
                                                      ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef UserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                      ByVal sBioType As String) As Integer
        Dim document As New System.Xml.XmlDocument


        ' メッセージの読込
        document.LoadXml(xmlMessage)

        Dim namespaceManager As New System.Xml.XmlNamespaceManager(document.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)

        ' Returns 0 before any parsing when there is no collection to update, though LoadXml above
        ' can already have thrown.
        If UserInfoCollection Is Nothing Then Return 0

        Dim nodelist As System.Xml.XmlNodeList
        Dim userinfo As DataObjectV71.Device.UserAuth.CUserInfo
        Dim authno As String
        Dim authdata As String = ""
        Dim authdata2 As String = ""

        Dim auth As Byte()

        Dim stradata As Byte()
        ' Target byte length for decoded auth data. 0, the initial value, leaves AuthData as its
        ' Base64 text; Int32.MaxValue keeps the decoded length; any other value cuts or zero-pads
        ' the data to that length.
        Dim bytedat As Int32
        Dim packlen As Int32
        Try
            'AuthMethod毎に読みの指定
            Select Case _AuthMethod
                Case "BiometricAuth"
                    ' Default for biometric auth when sBioType is neither Au101 nor Au102; Au102
                    ' raises it to 536.
                    bytedat = 376

                    'パターン 入力値
                    Select Case sBioType
                        Case "Au101"
                            bytedat = 376
                        Case "Au102"
                            bytedat = 536
                    End Select
                Case "CardAuth"
                    If "Felica".Equals(_CardType) Then
                        bytedat = 8
                    ElseIf "Mifare".Equals(_CardType) Then
                        bytedat = 4
                    ElseIf "Hid".Equals(_CardType) Then
                        bytedat = 16
                    ElseIf "HidIClass".Equals(_CardType) Then
                        bytedat = 16
                    ElseIf "FcfGeneral".Equals(_CardType) Then
                        bytedat = 272
                    ElseIf "FcfCampus".Equals(_CardType) Then
                        bytedat = 272
                    ElseIf "Ssfc".Equals(_CardType) Then
                        bytedat = 272
                    ElseIf "LegicPid".Equals(_CardType) Then
                        bytedat = 16
                    ElseIf "MifarePid".Equals(_CardType) Then
                        bytedat = 16
                    ElseIf "FelicaPrivate".Equals(_CardType) Then
                        bytedat = 16
                    ElseIf "Multiple".Equals(_CardType) Then
                        ' Marker value rather than a length: further down, packlen becomes the
                        ' decoded array's own length, so Multiple data is converted but never cut
                        ' or padded.
                        bytedat = Int32.MaxValue
                    ElseIf "Android".Equals(_CardType) Then
                        bytedat = 16
                    Else
                        ' An unlisted card type gives 0, so its AuthData and AuthData2 are stored
                        ' as the Base64 text received.
                        bytedat = 0
                    End If
                Case Else
                    'パッキング対象外
            End Select

            'ユーザデータ部取得(AuthNo、AuthData解析)
            nodelist = document.SelectNodes("//AuthUserData")
            For Each node As System.Xml.XmlNode In nodelist
                ' Each AuthUserData element gets its own document, so the // paths below find only
                ' that user's AuthNo and AuthData.
                Dim DOMdat As New System.Xml.XmlDocument


                DOMdat.LoadXml(node.OuterXml)

                'ユーザデータ(AuthData)が空の場合を考慮して、初期化をする
                authdata = ""
                authdata2 = ""
                ' A user without AuthNo text makes .Value throw on Nothing; the Catch then returns
                ' 0 for the whole call.
                authno = DOMdat.SelectSingleNode("//AuthNo/text()").Value
                ' 生体情報設定時は、パッティングしていない為、通さない
                If (DOMdat.SelectSingleNode("//AuthData/text()") IsNot Nothing) Then
                    authdata = DOMdat.SelectSingleNode("//AuthData/text()").Value
                    ' Invalid Base64 throws FormatException, which ends the call with 0 even
                    ' though earlier users were already updated.
                    stradata = Convert.FromBase64String(authdata)
                    If bytedat <> 0 Then
                        ' Example: FcfGeneral gives packlen 272, so a 12-character Base64 value (9
                        ' bytes) is padded to 272 bytes; with Multiple, the same 9 bytes keep
                        ' packlen 9.
                        packlen = If(bytedat = Int32.MaxValue, stradata.Length, bytedat)
                        ReDim auth(packlen - 1)
                        ReDim Preserve auth(packlen - 1)
                        ' Only the final ReDim Preserve shapes the result: auth takes the decoded
                        ' array and is then cut or zero-padded to packlen bytes. Example: for
                        ' Mifare (4), 6 decoded bytes keep the first 4, and 2 decoded bytes gain
                        ' two zero bytes.
                        auth = stradata
                        ReDim Preserve auth(packlen - 1)

                        If "ExtraCardType_117".Equals(_CardType) Then
                            authdata = byteArrayToString(auth)
                        Else
                            authdata = byteArrayToHexString(auth)
                        End If
                    End If
                End If

                ' AuthData2 is packed independently by the same length rule; when the element is
                ' absent, authdata2 stays empty.
                If (DOMdat.SelectSingleNode("//AuthData2/text()") IsNot Nothing) Then
                    authdata2 = DOMdat.SelectSingleNode("//AuthData2/text()").Value
                    stradata = Convert.FromBase64String(authdata2)
                    If bytedat <> 0 Then
                        packlen = If(bytedat = Int32.MaxValue, stradata.Length, bytedat)

                        ReDim auth(packlen - 1)

                        ReDim Preserve auth(packlen - 1)

                        auth = stradata

                        ReDim Preserve auth(packlen - 1)
                        If "ExtraCardType_117".Equals(_CardType) Then
                            authdata2 = byteArrayToString(auth)
                        Else
                            authdata2 = byteArrayToHexString(auth)
                        End If
                    End If
                End If
                ' Convert.ToInt32 throws on non-numeric AuthNo text; the matching user object from
                ' the collection is then changed in place rather than replaced.
                userinfo = UserInfoCollection.ItemByAuthNo(Convert.ToInt32(authno))
                ' AuthNo is stored as the original text, not as the converted number.
                userinfo.UserAuthData.AuthNo = authno
                userinfo.UserAuthData.AuthData = authdata
                userinfo.UserAuthData.AuthData2 = authdata2
                userinfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                userinfo.UserAuthData.CardType = _CardType
                ' This tests the method just copied from _AuthMethod, so BiometricAuthDeviceType
                ' changes only for biometric calls and keeps its old value otherwise.
                If userinfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth") Then
                    userinfo.UserAuthData.BiometricAuthDeviceType = sBioType
                End If
            Next
            ' Count of AuthUserData elements, reached only when every one was processed without an
            ' exception.
            Return nodelist.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' 公開ユーザ個別情報設定(パケット)
    ''' </summary>
    ''' <param name="xmlMessage">メッセージ文</param>
    ''' <param name="MessageNamespace">XML名前空域</param>
    ''' <param name="outAuthSetting">このメソッドで設定結果が変更されるオブジェクト</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Shared Function SetPublicUser(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String, _
                                         ByRef outAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
        Dim document As New System.Xml.XmlDocument

        ' メッセージの読込
        document.LoadXml(xmlMessage)

        Dim namespaceManager As New System.Xml.XmlNamespaceManager(document.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)

        ' Checked after LoadXml, so malformed XML still throws before a Nothing target can return
        ' False.
        If outAuthSetting Is Nothing Then Return False

        Try
            '公開ユーザ設定部取得(NNA_UserAuthパラメータ Setting)
            Dim node As System.Xml.XmlNode
            Dim authuser As DataObjectV71.Device.UserAuth.CUserInfo

            ' Only the first AuthUserSetting element is used; any later ones are ignored.
            node = document.SelectSingleNode("//AuthUserSetting")
            authuser = New DataObjectV71.Device.UserAuth.CUserInfo
            SetUserInfo(node.OuterXml, MessageNamespace, authuser)
            ' Only the AuthUserSetting part of the parsed user, through its Copy, goes into
            ' PublicUserSetting; the rest of authuser is discarded.
            outAuthSetting.PublicUserSetting = authuser.AuthUserSetting.Copy

            Return True
        Catch ex As Exception
            ' A missing AuthUserSetting element makes node.OuterXml throw, which lands here;
            ' outAuthSetting is then left unchanged.
            Return False
        End Try
    End Function

#End Region
#End Region
#End Region



#End Region

#End Region

End Class

End Namespace
