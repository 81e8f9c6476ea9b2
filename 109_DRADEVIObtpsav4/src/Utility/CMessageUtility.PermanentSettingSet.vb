' Parses device-setting and user-authentication XML messages into the permanent setting objects
' and user collections that callers pass by reference. Each shared function loads the message
' string into an XmlDocument and finds its elements with document-wide XPath queries. It then
' either deserializes a fragment's OuterXml with XmlSerializer or reads text nodes one at a time.
' Results go back through the ByRef argument, and a Boolean or a count reports success.
' SetUserPackageAuthDataList writes authentication data onto users already held in the collection,
' so it runs after that collection has been filled, such as by SetUserList.
Imports System.Text
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Security.Cryptography.X509Certificates

Imports Commons = DRADEVIO.bt.psa.v4.DataObjectV54
Imports Dev = DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports AdminSetting = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting
Imports Permanent = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports Temporary = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Temporary
Imports Authentication = DRADEVIO.bt.psa.v4.DataObjectV54.Authentication
Imports Job = DRADEVIO.bt.psa.v4.DataObjectV54.Job.Batch
Imports Clink = DRADEVIO.bt.psa.v4.DataObjectV54.CLinkData
Imports SdkConv = DRADEVIO.bt.psa.v4.SdkLibV54.Converter
Imports System.Reflection

Namespace Utility
Partial Public Class CMessageUtility

#Region "Device"

#Region "SetFax"
    ''' <summary>
    ''' SetFaxメソッド(Fax).<br/>
    ''' Fax固有メッセージコマンドを解析し、CPermanentFaxクラスを設定します<br/>
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="fax"></param>
    ''' <remarks>
    ''' Fax固有メッセージコマンドから読み込み、Faxクラスを構築します.<br/>
    ''' </remarks>
    Public Shared Function SetFax( _
     ByVal xmlMessage As String, _
     ByVal MessageNamespace As String, _
     ByRef fax As Permanent.CPermanentFax _
    ) As Boolean

        ' The whole message is parsed first, so malformed XML throws from LoadXml to the caller;
        ' this function has no Try block, and neither do SetScan, SetNetworkFax and SetIFax.
        Dim xmlDoc As New XmlDocument()         ' xmlMessageをXmlNodeに変換
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        'Faxを検索
        Dim node As XmlNode = xmlDoc.SelectSingleNode("//Fax")
        ' The // query returns the first Fax element at any depth, and its OuterXml becomes the
        ' root the serializer reads, so that root must be the element XmlSerializer expects for
        ' CPermanentFax or Deserialize throws.
        Dim noticeSerializer As New XmlSerializer(GetType(Permanent.CPermanentFax))
        'シリアライズ
        Dim serialized As Object = noticeSerializer.Deserialize( _
                New StringReader(node.OuterXml))
        ' The caller's object is replaced by the deserialized instance rather than updated, so any
        ' values it held beforehand are lost.
        If Not serialized Is Nothing Then
            fax = CType(serialized, Permanent.CPermanentFax)
        Else
            Return False
        End If

        Return True
    End Function

#End Region

#Region "SetFileListStamp"
    ''' <summary>
    ''' SetFileListStamp：FileListStampクラスをメッセージからパース<BR/>
    ''' FileListStamp固有メッセージコマンドを解析し、FileListStampクラスを設定します<br/>
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="FileListStamp"></param>
    ''' <remarks>Iopから渡されたパラメータをパース
    ''' </remarks>
    Public Shared Function SetFileListStamp( _
     ByVal xmlMessage As String, _
     ByVal MessageNamespace As String, _
     ByRef FileListStamp As Permanent.CFileListStamp _
    ) As Boolean

        Dim xmlDoc As New XmlDocument()         ' xmlMessageをXmlNodeに変換
        Dim iCount As Integer = 0
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim node As XmlNode
        Try
            ''FileListStampリストを検索
            Dim nodes As XmlNodeList = xmlDoc.SelectNodes("//StampList/Stamp")

            ' Clearing first makes the list mirror this message: with no Stamp elements the method
            ' returns True and leaves an empty list.
            FileListStamp.RegistFileStampList.Clear()

            ' Each StampList/Stamp element is deserialized on its own into CRegistFileStamp; a
            ' Nothing result stops with False and keeps the entries added before it.
            For Each n As XmlNode In nodes
                node = n
                Dim Registfilestamp As New Permanent.Parameter.CRegistFileStamp
                Dim noticeSerializer As New XmlSerializer(GetType(Permanent.Parameter.CRegistFileStamp))

                ' シリアライズ
                Dim serialized As Object = noticeSerializer.Deserialize(New StringReader(node.OuterXml))
                If Not serialized Is Nothing Then
                    Registfilestamp = CType(serialized, Permanent.Parameter.CRegistFileStamp)
                Else
                    Return False
                End If

                FileListStamp.RegistFileStampList.Add(Registfilestamp.Copy)
                iCount = iCount + 1
            Next
            Return True
        Catch ex As Exception
            node = Nothing
            ' Any failure ends here as False instead of propagating, including a FileListStamp or
            ' list that is Nothing, or a Stamp fragment the serializer rejects.
            Return False
        End Try
    End Function
#End Region

#Region "SetScan"
    ''' <summary>
    ''' SetScanメソッド(Scan).<br/>
    ''' Scan固有メッセージコマンドを解析し、CScanクラスを設定します<br/>
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="Scan"></param>
    ''' <remarks>「Element名=Property名」となるRule
    ''' </remarks>
    Public Shared Function SetScan( _
     ByVal xmlMessage As String, _
     ByVal MessageNamespace As String, _
     ByRef Scan As Permanent.CScan _
    ) As Boolean

        Dim xmlDoc As New XmlDocument()         ' xmlMessageをXmlNodeに変換
        ' ContentInfo fragments are reloaded into this whitespace-preserving document and
        ' deserialized from its OuterXml, unlike the other lists, which deserialize node.OuterXml
        ' directly.
        Dim xmlDoc2 As New Xml.XmlDocument      'xmlSerializer対応
        'xmlSerializer対応
        xmlDoc2.PreserveWhitespace = True

        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        'Scanを検索
        Dim node As XmlNode = xmlDoc.SelectSingleNode("//Scan")
        ' If no Scan element exists, node is Nothing and reading OuterXml throws to the caller;
        ' otherwise the first Scan at any depth is the root the serializer reads.
        Dim noticeSerializer As New XmlSerializer(GetType(Permanent.CScan))
        'シリアライズ
        Dim serialized As Object = noticeSerializer.Deserialize( _
                New StringReader(node.OuterXml))
        ' Only a Nothing result from Deserialize leads to False; every later step either succeeds
        ' or throws to the caller.
        If Not serialized Is Nothing Then
            Scan = CType(serialized, AdminSetting.Permanent.CScan)
            '2016/02m+A 
            'ContentInfoList
            Dim nodes As XmlNodeList = xmlDoc.SelectNodes("//Scan/ContentInfoList/ContentInfo")
            ' 2016/02m-A 

            ''以前の値を残さない
            Scan.ContentSettingList = Nothing
            ' Each list is rebuilt from its Info elements alone, discarding whatever the Scan
            ' deserialization put in it; with no matching elements the list is empty rather than
            ' Nothing.
            Scan.ContentSettingList = New Permanent.Parameter.CContentSettingCollection
            Dim ContentSettingList As Permanent.Parameter.CContentSetting
            ' node is reused as the loop variable, so from here on it no longer refers to the Scan
            ' element.
            For Each node In nodes
                ContentSettingList = New Permanent.Parameter.CContentSetting
                ''xmlSerializer対応
                xmlDoc2.LoadXml(node.OuterXml)
                ' シリアライズ
                noticeSerializer = New XmlSerializer(GetType(Permanent.Parameter.CContentSetting))
                serialized = noticeSerializer.Deserialize( _
                New StringReader(xmlDoc2.OuterXml))
                ContentSettingList = CType(serialized, Permanent.Parameter.CContentSetting)
                Dim content As String
                content = ""
                content = ContentSettingList.Content
                ' InStr returns 0 when vbCrLf is absent, and False converts to 0, so bare line
                ' feeds are widened only when the text has no CRLF at all; "A" & Lf & "B" becomes
                ' "A" & CrLf & "B", while text holding one CRLF and another bare Lf is left as it
                ' is.
                If (Not content Is Nothing) AndAlso (content.Length > 0) AndAlso (InStr(content, vbCrLf) = False) Then
                    content = content.Replace(controlChars.Lf, controlChars.CrLf)
                End If
                ContentSettingList.Content = content
                Scan.ContentSettingList.Add(ContentSettingList.Copy)
            Next
            '2016/02m+A 
            'SubjectSettingList
            nodes = xmlDoc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
            ''以前の値を残さない
            Scan.SubjectSettingList = Nothing
            ' Subject, Prefix and Suffix lists repeat the rebuild pattern, each reading its own
            ' Info elements under Scan and storing the Copy of every deserialized item.
            Scan.SubjectSettingList = New Permanent.Parameter.CSubjectSettingCollection
            Dim SubjectSettingList As Permanent.Parameter.CSubjectSetting
            For Each node In nodes
                SubjectSettingList = New Permanent.Parameter.CSubjectSetting
                ' シリアライズ
                noticeSerializer = New XmlSerializer(GetType(Permanent.Parameter.CSubjectSetting))
                serialized = noticeSerializer.Deserialize(New StringReader(node.OuterXml))
                SubjectSettingList = CType(serialized, Permanent.Parameter.CSubjectSetting)
                Scan.SubjectSettingList.Add(SubjectSettingList.Copy)
            Next
            'PrefixSettingList
            nodes = xmlDoc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
            ''以前の値を残さない
            Scan.PrefixSettingList = Nothing
            Scan.PrefixSettingList = New Permanent.Parameter.CPrefixSettingCollection
            Dim PrefixSettingList As Permanent.Parameter.CPrefixSetting
            For Each node In nodes
                PrefixSettingList = New Permanent.Parameter.CPrefixSetting
                ' シリアライズ
                noticeSerializer = New XmlSerializer(GetType(Permanent.Parameter.CPrefixSetting))
                serialized = noticeSerializer.Deserialize(New StringReader(node.OuterXml))
                PrefixSettingList = CType(serialized, Permanent.Parameter.CPrefixSetting)
                Scan.PrefixSettingList.Add(PrefixSettingList.Copy)
            Next
            'SuffixSettingList
            nodes = xmlDoc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
            ''以前の値を残さない
            Scan.SuffixSettingList = Nothing
            Scan.SuffixSettingList = New Permanent.Parameter.CSuffixSettingCollection
            Dim SuffixSettingList As Permanent.Parameter.CSuffixSetting
            For Each node In nodes
                SuffixSettingList = New Permanent.Parameter.CSuffixSetting
                ' シリアライズ
                noticeSerializer = New XmlSerializer(GetType(Permanent.Parameter.CSuffixSetting))
                serialized = noticeSerializer.Deserialize(New StringReader(node.OuterXml))
                SuffixSettingList = CType(serialized, Permanent.Parameter.CSuffixSetting)
                Scan.SuffixSettingList.Add(SuffixSettingList.Copy)
            Next
            '言語
            Dim nodes1 As XmlNode
            Dim languagecount As Integer = 0
            nodes1 = xmlDoc.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
            ' ArraySize is taken as the language count; a missing ArraySize element leaves nodes1
            ' as Nothing so InnerText throws, and CInt throws on text that is not a number.
            languagecount = CInt(nodes1.InnerText)
            ' Unlike the other lists, the language list is reset only when the count is positive,
            ' so a count of 0 keeps whatever the Scan deserialization produced. The count only
            ' gates the rebuild: every SearchablePdfLanguage element present is added, so
            ' ArraySize 2 with three elements adds three.
            If languagecount > 0 Then
                nodes = xmlDoc.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                ''以前の値を残さない
                Scan.SearchablePdfLanguageList = Nothing
                Scan.SearchablePdfLanguageList = New Permanent.Parameter.CSearchablePdfLanguageCollection
                Dim SearchablePdfLanguageList As Permanent.Parameter.CSearchablePdfLanguage
                For Each node In nodes
                    SearchablePdfLanguageList = New Permanent.Parameter.CSearchablePdfLanguage
                    ' シリアライズ
                    noticeSerializer = New XmlSerializer(GetType(Permanent.Parameter.CSearchablePdfLanguage))
                    serialized = noticeSerializer.Deserialize(New StringReader(node.OuterXml))
                    SearchablePdfLanguageList = CType(serialized, Permanent.Parameter.CSearchablePdfLanguage)
                    Scan.SearchablePdfLanguageList.Add(SearchablePdfLanguageList.Copy)
                Next
            End If
            ' Runs after every list is rebuilt, so the converter sees the final Scan contents
            ' built from this message.
            SdkConv.CAddressConverter.SetToScanSettingFromSdk(Scan)

            Return True
        End If

        ' Reached only when the deserializer returns Nothing for the Scan fragment.
        Return False

    End Function
#End Region

#Region "SetHeaderFooterInf"
    ''' <summary>
    ''' SetHeaderFooterInf：HeaderFooterInfクラスをメッセージからパース<BR/>
    ''' HeaderFooterInf固有メッセージコマンドを解析し、HeaderFooterInfクラスを設定します<br/>
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="HeaderFooterInf"></param>
    ''' <remarks>Iopから渡されたパラメータをパース
    ''' </remarks>
    Public Shared Function SetHeaderFooterInf( _
     ByVal xmlMessage As String, _
     ByVal MessageNamespace As String, _
     ByRef HeaderFooterInf As Permanent.CHeaderFooterInf _
    ) As Boolean

        Dim xmlDoc As New XmlDocument()         ' xmlMessageをXmlNodeに変換
        Dim iCount As Integer = 0
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim node As XmlNode
        Try
            ''HeaderFooterStampリストを検索
            Dim nodes As XmlNodeList = xmlDoc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")

            ' The list is cleared before parsing, so it reflects only this message; a failure
            ' partway leaves the stamps added before it.
            HeaderFooterInf.HeaderFooterStampList.Clear()

            For Each n As XmlNode In nodes
                ' The // path searches the whole document from the root, not below n, and
                ' Item(iCount) takes the element at the loop's position. When all
                ' HeaderFooterStamp elements sit in the list, this yields n itself: the third
                ' pass, with iCount 2, takes the third stamp.
                node = n.SelectNodes("//HeaderFooterStamp").Item(iCount)
                Dim Stamp As New Permanent.Parameter.CHeaderFooterStamp
                Dim noticeSerializer As New XmlSerializer(GetType(Permanent.Parameter.CHeaderFooterStamp))

                ' シリアライズ
                Dim serialized As Object = noticeSerializer.Deserialize(New StringReader(node.OuterXml))
                If Not serialized Is Nothing Then
                    Stamp = CType(serialized, Permanent.Parameter.CHeaderFooterStamp)
                Else
                    Return False
                End If

                HeaderFooterInf.HeaderFooterStampList.Add(Stamp.Copy)
                ' iCount must advance once per pass to stay aligned with the position used by Item
                ' above.
                iCount = iCount + 1
            Next
            Return True
        Catch ex As Exception
            node = Nothing
            ' Any exception, including Nothing from Item once the index runs past the matches,
            ' ends as False, and entries added earlier stay in the list.
            Return False
        End Try
    End Function
#End Region

#Region "SetNetworkFax"
    ''' <summary>
    ''' Reads NetworkFax text nodes one at a time into the existing networkFax object instead of
    ''' deserializing, so networkFax and its NetworkFaxSetting, Report, SipFax and IPAddressFax
    ''' members must already exist. A missing required value returns False, and values read before
    ''' that point stay assigned.
    ''' </summary>
    Public Shared Function SetNetworkFax( _
     ByVal xmlMessage As String, _
     ByVal MessageNamespace As String, _
     ByRef networkFax As Permanent.CNetworkFaxPermanentInf _
    ) As Boolean

        Dim xmlDoc As New XmlDocument()         ' xmlMessageをXmlNodeに変換
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim node As xmlNode
        node = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
        ' Without a NetworkFaxSetting element the type is marked "None" and True is returned,
        ' leaving every other field, including the error report, untouched.
        If node Is Nothing Then
            networkFax.NetworkFaxSetting.TypeInfo = "None"
            Return True
        End If

        'NetworkFaxError
        node = xmlDoc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
        ' The queries select text() nodes, so an element that is present but empty counts as
        ' missing and returns False.
        If Not node Is Nothing Then
            networkFax.Report.NetworkFaxError = node.Value
        Else
            Return False
        End If

        'Type
        node = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
        If Not node Is Nothing Then
            networkFax.NetworkFaxSetting.TypeInfo = node.Value
        Else
            Return False
        End If
        'CompressMono
        node = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
        If Not node Is Nothing Then
            networkFax.NetworkFaxSetting.CompressMono = node.Value
        Else
            Return False
        End If

        ' Type picks the extra fields: "SipFax" requires IpAddress and PortNo, "IPAddressFax"
        ' requires CompatibleSetting and ColorPermission, and any other type returns True after
        ' the three common values.
        If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then
            'SipFax
            node = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
            If Not node Is Nothing Then
                networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = node.Value
            Else
                Return False
            End If
            node = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
            If Not node Is Nothing Then
                networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = node.Value
            Else
                Return False
            End If
        End If

        'IPAddressFax
        If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
            'IPAddressFax
            node = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
            If Not node Is Nothing Then
                networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = node.Value
            Else
                Return False
            End If
            node = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
            If Not node Is Nothing Then
                networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = node.Value
            Else
                Return False
            End If
        End If

        Return True

    End Function
#End Region


#Region "SetIFax"
    ''' <summary>
    ''' SetIFaxメソッド(Ifax).<br/>
    ''' Ifax固有メッセージコマンドを解析し、CPermanentIfaxクラスを設定します<br/>
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="Ifax"></param>
    ''' <remarks>
    ''' Ifax固有メッセージコマンドから読み込み、Ifaxクラスを構築します.<br/>
    ''' </remarks>
    Public Shared Function SetIFax( _
     ByVal xmlMessage As String, _
     ByVal MessageNamespace As String, _
     ByRef ifax As Permanent.CPermanentIfax _
    ) As Boolean

        Dim xmlDoc As New XmlDocument()         ' xmlMessageをXmlNodeに変換
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        'Ifaxを検索
        Dim node As XmlNode = xmlDoc.SelectSingleNode("//Ifax")
        ' Mirrors SetFax: the first Ifax element at any depth is deserialized and replaces the
        ' caller's object, and a Nothing result gives False.
        Dim noticeSerializer As New XmlSerializer(GetType(Permanent.CPermanentIfax))
        'シリアライズ
        Dim serialized As Object = noticeSerializer.Deserialize( _
                New StringReader(node.OuterXml) _
        )
        If Not serialized Is Nothing Then
            ifax = CType(serialized, Permanent.CPermanentIfax)
        Else
            Return False
        End If

        Return True

    End Function
#End Region
#End Region

#Region "AuthDevice"

#Region "SetUserList"
    ''' <summary>
    ''' Appends one user per AuthUserSetting element found anywhere in the message and returns how
    ''' many such elements there were; nothing is cleared, so existing entries stay.
    ''' </summary>
    Public Shared Function SetUserList( _
        ByVal xmlMessage As String, _
        ByVal MessageNamespace As String, _
        ByRef UserInfoCollection As Dev.UserAuth.CUserInfoCollection _
    ) As Integer


        Dim xmlDoc As New XmlDocument() ' xmlMessageをXmlNodeに変換
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' The check runs after LoadXml, so a malformed message throws before a Nothing collection
        ' can return 0.
        If UserInfoCollection Is Nothing = True Then
            Return 0
        End If

        Dim node As XmlNode
        Dim xmlAuthUserSettings As XmlNodeList
        Try
            ''AuthUserSettingを検索
            xmlAuthUserSettings = xmlDoc.SelectNodes("//AuthUserSetting")

            For Each xmlAuthUserSetting As XmlNode In xmlAuthUserSettings
                Dim userInfo As New Dev.UserAuth.CUserInfo
                ' ユーザー設定をシリアライズ
                SetUserInfo(xmlAuthUserSetting.OuterXml, MessageNamespace, userInfo)
                UserInfoCollection.Add(userInfo.Copy())
            Next
            ' The element count equals the number of users appended only when the loop completes;
            ' an exception returns 0 even though earlier users were already added.
            Return xmlAuthUserSettings.Count
        Catch ex As Exception
            node = Nothing
            Return 0
        End Try

    End Function
#End Region

    ''' <summary>
    ''' 認証データからユーザーデータのパッケージ作成<br/>
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="UserInfoCollection"></param>
    Public Shared Function SetUserPackageAuthDataList( _
        ByVal _AuthMethod As String, _
        ByVal _CardType As String, _
        ByVal xmlMessage As String, _
        ByVal MessageNamespace As String, _
        ByRef UserInfoCollection As Dev.UserAuth.CUserInfoCollection, _
        ByVal sBioType As String _
    ) As Integer
        ' Decodes each AuthUserData element and writes its AuthNo and data, converted from Base64
        ' to a hex string, onto the user with that AuthNo already in the collection; no users are
        ' added here.
        Dim bBuffer() As Byte
        Dim bBuffer2() As Byte
        Dim xmlDoc As New XmlDocument() ' xmlMessageをXmlNodeに変換
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        If UserInfoCollection Is Nothing = True Then
            Return 0
        End If

        Dim AuthData As String = ""
        Dim AuthData2 As String = ""

        '2016/03m+A 
        Dim iAuthSize As Integer
        '2016/03m-A 

        Dim node As XmlNode
        Dim xmlAuthUserDatas As XmlNodeList
        Try
            ''AuthUserDataを検索
            xmlAuthUserDatas = xmlDoc.SelectNodes("//AuthUserData")

            ' iAuthSize is the byte length each decoded AuthData and AuthData2 is forced to.
            ' BiometricAuth gives 2 * 188 = 376 bytes, or 2 * 268 = 536 for Au102. Cards give 8
            ' for Felica, 4 for Mifare, and 16 for Hid, HidIClass, LegicPid, MifarePid and
            ' FelicaPrivate. FcfGeneral, FcfCampus and Ssfc give 128 + 8 + 8 + 8 + 32 + 8 = 192.
            Select Case _AuthMethod
                Case "BiometricAuth"
                    iAuthSize = 2 * 188
                    If sBioType = "Au101" Then
                        iAuthSize = 2 * 188
                    ElseIf sBioType = "Au102" Then
                        iAuthSize = 2 * 268
                    End If
                Case "CardAuth"
                    If "Felica".Equals(_CardType) = True Then
                        iAuthSize = 8
                    ElseIf "Mifare".Equals(_CardType) = True Then
                        iAuthSize = 4
                    ElseIf "Hid".Equals(_CardType) = True Then
                        iAuthSize = 16
                    ElseIf "HidIClass".Equals(_CardType) = True Then
                        iAuthSize = 16
                    ElseIf "FcfGeneral".Equals(_CardType) = True Then
                        iAuthSize = (16 * 8) + 8 + 8 + 8 + (16 * 2) + 8
                    ElseIf "FcfCampus".Equals(_CardType) = True Then
                        iAuthSize = (16 * 8) + 8 + 8 + 8 + (16 * 2) + 8
                    ElseIf "Ssfc".Equals(_CardType) = True Then
                        iAuthSize = (16 * 8) + 8 + 8 + 8 + (16 * 2) + 8
                    ElseIf "LegicPid".Equals(_CardType) = True Then
                        iAuthSize = 16
                    ElseIf "MifarePid".Equals(_CardType) = True Then
                        iAuthSize = 16
                    ElseIf "FelicaPrivate".Equals(_CardType) = True Then
                        iAuthSize = 16
                    Else
                        ' 0 means no fixed length, so the decoded bytes keep their own size.
                        iAuthSize = 0
                    End If
                Case Else
                    iAuthSize = 0
            End Select

            For Each xmlAuthUserData As XmlNode In xmlAuthUserDatas
                node = xmlAuthUserData

                ' Each element is reloaded into its own document so the // queries below match
                ' only this user's AuthNo and AuthData, not the first ones in the whole message.
                Dim xmlDoc2 As New XmlDocument()
                xmlDoc2.LoadXml(node.OuterXml)
                AuthData = ""
                AuthData2 = ""
                Dim sAuthNo As String = ""
                ' AuthNo is required: if it is absent, Value on Nothing throws and the whole call
                ' returns 0.
                sAuthNo = xmlDoc2.SelectSingleNode("//AuthNo/text()").Value
                ' A missing AuthData leaves the stored value as an empty string; AuthData2 below
                ' is handled the same way.
                If Not xmlDoc2.SelectSingleNode("//AuthData/text()") Is Nothing Then
                    AuthData = xmlDoc2.SelectSingleNode("//AuthData/text()").Value
                    ' Invalid Base64 throws FormatException, which the Catch turns into a 0
                    ' result.
                    bBuffer = System.Convert.FromBase64String(AuthData)
                    '2016/03m+A [Data長可変ビジネス対応]
                    If iAuthSize <> 0 Then
                        ' ReDim Preserve truncates or zero-pads to iAuthSize: for Mifare (4
                        ' bytes), a 6-byte value keeps its first 4 bytes and a 2-byte value gains
                        ' two zero bytes.
                        ReDim Preserve bBuffer(iAuthSize - 1)
                    End If
                    '2016/03m-A [Data長可変ビジネス対応]
                    AuthData = byteArrayToHexString(bBuffer)
                End If

                If Not xmlDoc2.SelectSingleNode("//AuthData2/text()") Is Nothing Then
                    AuthData2 = xmlDoc2.SelectSingleNode("//AuthData2/text()").Value
                    bBuffer2 = System.Convert.FromBase64String(AuthData2)
                    '2016/03m+A [Data長可変ビジネス対応]
                    If iAuthSize <> 0 Then
                        ReDim Preserve bBuffer2(iAuthSize - 1)
                    End If
                    '2016/03m-A [Data長可変ビジネス対応]
                    AuthData2 = byteArrayToHexString(bBuffer2)
                End If

                Dim userInfo As Dev.UserAuth.CUserInfo
                ' AuthNo is parsed with Convert.ToInt32 for the lookup but stored as the original
                ' string.
                userInfo = UserInfoCollection.ItemByAuthNo(System.Convert.ToInt32(sAuthNo))
                userInfo.UserAuthData.AuthNo = sAuthNo
                userInfo.UserAuthData.AuthData = AuthData
                userInfo.UserAuthData.AuthData2 = AuthData2
                userInfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                userInfo.UserAuthData.CardType = _CardType
                ' The biometric device type is set only for BiometricAuth, so card users keep
                ' whatever value they already had.
                If userInfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth") Then
                    userInfo.UserAuthData.BiometricAuthDeviceType = sBioType
                End If
            Next
            ' Returns the number of AuthUserData elements processed; an exception midway returns 0
            ' even though earlier users were already updated.
            Return xmlAuthUserDatas.Count
        Catch ex As Exception
            node = Nothing
            Return 0
        End Try
    End Function
#End Region

#Region "SetPublicUser"
    ''' <summary>
    ''' Builds a user from the first AuthUserSetting element and stores the result of Copy on its
    ''' AuthUserSetting as the public user setting.
    ''' </summary>
    Public Shared Function SetPublicUser(ByVal xmlMessage As String, _
        ByVal MessageNamespace As String, _
        ByRef outAuthSetting As Dev.UserAuth.CAuthSetting _
    ) As Boolean
        Dim xmlDoc As New Xml.XmlDocument()
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' As in SetUserList, this check comes after LoadXml, so a malformed message throws instead
        ' of returning False.
        If outAuthSetting Is Nothing Then
            Return False
        End If

        Dim node As Xml.XmlNode
        Try
            ' With no AuthUserSetting element, node is Nothing and the OuterXml access throws; the
            ' Catch turns that into False without changing PublicUserSetting.
            node = xmlDoc.SelectSingleNode("//AuthUserSetting")

            Dim oUserInfo As New Dev.UserAuth.CUserInfo
            SetUserInfo(node.OuterXml, MessageNamespace, oUserInfo)

            outAuthSetting.PublicUserSetting = oUserInfo.AuthUserSetting.Copy()
            Return True
        Catch ex As Exception
            node = Nothing
            Return False
        End Try

    End Function

#End Region

End Class
End Namespace
