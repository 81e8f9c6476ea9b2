' Turns device XML messages into setting objects: scan settings with their content, subject,
' prefix, suffix and searchable-PDF language lists, header/footer stamps, network fax and IFax
' settings, user lists, per-user authentication data and the public user. Each method loads the
' message into its own XmlDocument with no resolver and finds nodes by unprefixed XPath paths. It
' then either deserializes a node's OuterXml with XmlSerializer or copies single text values into
' the ByRef or passed-in object. Results come back as True/False or as a count of nodes handled.
' SetUserPackageAuthDataList looks up users already in the collection by AuthNo rather than adding
' them, so the users must be loaded first.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter

Namespace Utility
    Partial Public Class CMessageUtility

#Region "XML -> Class"

        ''' <summary>
        ''' Scan情報をXMLより取り出し
        ''' </summary>
        ''' <param name="xmlMessage">XML(String)</param>
        ''' <param name="MessageNamespace">XMLのNamespace</param>
        ''' <param name="Scan">Scan: クラスを入れる変数</param>
        ''' <returns>true:成功 / false:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetScan(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Scan As DataObjectV422.Device.AdminSetting.Permanent.CScan) As Boolean

            Dim xmlDoc As New XmlDocument
            ' Reused for every ContentInfo node so each fragment can be reparsed on its own before
            ' deserializing.
            Dim xmlDomPartial As New XmlDocument

            ' Keeps whitespace-only nodes when a ContentInfo fragment is reparsed, so the OuterXml
            ' handed to the serializer keeps the fragment's spacing.
            xmlDomPartial.PreserveWhitespace = True

            ' With no resolver, LoadXml does not fetch external DTDs or entities named in the
            ' message; malformed XML throws here and SetScan has no Try, so the exception reaches
            ' the caller.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            nsmgr.AddNamespace("m", MessageNamespace)
            Dim RootNode As XmlNode
            ' Matches the first Scan element anywhere in the document. If there is none, RootNode
            ' is Nothing and reading OuterXml throws, uncaught.
            RootNode = xmlDoc.SelectSingleNode("//Scan")

            Dim xs As New XmlSerializer(GetType(DataObjectV422.Device.AdminSetting.Permanent.CScan))
            ' The whole Scan element is deserialized first; each list below is then rebuilt from
            ' the DOM, replacing whatever the serializer put there.
            Dim obj As Object = xs.Deserialize(New StringReader(RootNode.OuterXml))
            If Not obj Is Nothing Then
                Scan = DirectCast(obj, DataObjectV422.Device.AdminSetting.Permanent.CScan)

                '' ContentInfoList
                Dim xmlNodeList As XmlNodeList = xmlDoc.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                ' Each list gets a fresh empty collection before filling, so a Scan with no
                ' ContentInfo nodes ends with an empty list rather than Nothing or stale entries.
                Scan.ContentSettingList = Nothing
                Scan.ContentSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection()
                For Each xmlNode As XmlNode In xmlNodeList
                    Dim contentSetting As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CContentSetting()
                    RootNode = xmlNode
                    Dim strContent As String = ""

                    ' The serializer input comes from this reparsed fragment rather than straight
                    ' from xmlNode as in the other lists.
                    xmlDomPartial.LoadXml(xmlNode.OuterXml)

                    xs = New XmlSerializer(GetType(DataObjectV422.Device.AdminSetting.Permanent.Parameter.CContentSetting))
                    obj = Nothing
                    obj = xs.Deserialize(New StringReader(xmlDomPartial.OuterXml))
                    contentSetting = DirectCast(obj, DataObjectV422.Device.AdminSetting.Permanent.Parameter.CContentSetting)

                    strContent = ""
                    strContent = contentSetting.Content
                    ' Line endings are normalized only when the text holds no CRLF at all. For "a"
                    ' LF "b", InStr returns 0, so the LF becomes CRLF. Text that already has one
                    ' CRLF anywhere, such as "a" CRLF "b" LF "c", is left as is. Nothing or empty
                    ' content passes through unchanged.
                    If (Not (strContent Is Nothing)) AndAlso strContent.Length > 0 Then
                        If InStr(strContent, ControlChars.CrLf) <= 0 Then
                            strContent = strContent.Replace(ControlChars.Lf, ControlChars.CrLf)
                        End If
                    End If
                    contentSetting.Content = strContent

                    ' What Copy returns is stored, not the contentSetting instance itself.
                    Scan.ContentSettingList.Add(contentSetting.Copy)
                Next xmlNode


                '' SubjectInfoList
                xmlNodeList = xmlDoc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
                Scan.SubjectSettingList = Nothing
                Scan.SubjectSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection()

                For Each xmlNode As XmlNode In xmlNodeList
                    Dim SubjectSetting As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSubjectSetting()

                    ' Subject, prefix and suffix entries are deserialized straight from their own
                    ' OuterXml, without the reparse and line-ending step used for content.
                    xs = New XmlSerializer(GetType(DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
                    obj = Nothing
                    obj = xs.Deserialize(New StringReader(xmlNode.OuterXml))
                    SubjectSetting = DirectCast(obj, DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)
                    Scan.SubjectSettingList.Add(SubjectSetting.Copy)
                Next xmlNode


                '' PrefixInfoList
                xmlNodeList = xmlDoc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection()

                For Each xmlNode As XmlNode In xmlNodeList
                    Dim PrefixSetting As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CPrefixSetting()

                    xs = New XmlSerializer(GetType(DataObjectV422.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
                    obj = Nothing
                    obj = xs.Deserialize(New StringReader(xmlNode.OuterXml))
                    PrefixSetting = DirectCast(obj, DataObjectV422.Device.AdminSetting.Permanent.Parameter.CPrefixSetting)
                    Scan.PrefixSettingList.Add(PrefixSetting.Copy)
                Next xmlNode

                '' SuffixInfoList
                xmlNodeList = xmlDoc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection()

                For Each xmlNode As XmlNode In xmlNodeList
                    Dim SuffixSetting As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSuffixSetting()

                    xs = New XmlSerializer(GetType(DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
                    obj = Nothing
                    obj = xs.Deserialize(New StringReader(xmlNode.OuterXml))
                    SuffixSetting = DirectCast(obj, DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSuffixSetting)
                    Scan.SuffixSettingList.Add(SuffixSetting.Copy)
                Next xmlNode

                '' SearchablePdfLanguageList
                Dim SearchablePdfLanguageListCnt As Integer = 0
                ' ArraySize is required. If it is missing, RootNode is Nothing and InnerText
                ' throws; non-numeric text makes CType throw. Both propagate to the caller.
                RootNode = xmlDoc.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
                SearchablePdfLanguageListCnt = CType(RootNode.InnerText, Integer)
                ' The count only gates the rebuild; the number of entries read comes from the
                ' SearchablePdfLanguage nodes found. At 0 or below, the list is left as the
                ' serializer produced it for the whole Scan.
                If (SearchablePdfLanguageListCnt > 0) Then
                    xmlNodeList = xmlDoc.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                    Scan.SearchablePdfLanguageList = Nothing
                    Scan.SearchablePdfLanguageList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection()

                    For Each xmlNode As XmlNode In xmlNodeList
                        Dim SearchablePdfLanguage As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage()

                        xs = New XmlSerializer(GetType(DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
                        obj = Nothing
                        obj = xs.Deserialize(New StringReader(xmlNode.OuterXml))
                        SearchablePdfLanguage = DirectCast(obj, DataObjectV422.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage)
                        Scan.SearchablePdfLanguageList.Add(SearchablePdfLanguage.Copy)
                    Next xmlNode
                End If

                ' Called only after every list is rebuilt, so the converter sees the final Scan
                ' object.
                SdkLibV422.Converter.CAddressConverter.SetToScanSettingFromSdk(Scan)

                Return True
            Else
                ' Reached only when the serializer returns Nothing for the Scan element.
                Return False
            End If

        End Function

        ''' <summary>
        ''' Scan Header/Footer情報をXMLより取り出し
        ''' </summary>
        ''' <param name="xmlMessage">XML(String)</param>
        ''' <param name="MessageNamespace">XMLのNamespace</param>
        ''' <param name="HeaderFooterInf">HeaderFooterInf: クラスを入れる変数</param>
        ''' <returns>true:成功 / false:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef HeaderFooterInf As DataObjectV422.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean

            Dim xmlDoc As New XmlDocument
            Dim RootNode As XmlNode
            Dim i As Integer = 0
            xmlDoc.XmlResolver = Nothing
            ' Parse errors here are outside the Try, so they propagate instead of returning False.
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                Dim xmlNodeList As XmlNodeList = xmlDoc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
                ' Clear needs HeaderFooterStampList to exist already. Any exception in the Try
                ' returns False, possibly after some stamps were added.
                HeaderFooterInf.HeaderFooterStampList.Clear()
                For Each xmlNode As XmlNode In xmlNodeList
                    ' "//HeaderFooterStamp" searches from the document root even when called on
                    ' xmlNode, so this picks the i-th HeaderFooterStamp in the whole document. i
                    ' grows by one each pass, so that node is the current loop node only when
                    ' every HeaderFooterStamp sits under HeaderFooterStampList.
                    RootNode = xmlNode.SelectNodes("//HeaderFooterStamp").Item(i)
                    Dim HeaderFooterStamp As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
                    Dim xs As New XmlSerializer(GetType(DataObjectV422.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
                    Dim obj As Object = xs.Deserialize(New StringReader(RootNode.OuterXml))
                    If Not obj Is Nothing Then
                        HeaderFooterStamp = DirectCast(obj, DataObjectV422.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
                    Else
                        ' A Nothing result ends the loop with False and leaves the stamps already
                        ' added in the list.
                        Return False
                    End If
                    HeaderFooterInf.HeaderFooterStampList.Add(HeaderFooterStamp.Copy)
                    i += 1
                Next
                Return True

            Catch ex As Exception
                RootNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' NetWork Fax情報をXMLより取り出し
        ''' </summary>
        ''' <param name="xmlMessage">XML(String)</param>
        ''' <param name="MessageNamespace">XMLのNamespace</param>
        ''' <param name="networkFax">Ifax: クラスを入れる変数</param>
        ''' <returns>true:成功 / false:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetNetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef networkFax As DataObjectV422.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim ndTarget As XmlNode
            ndTarget = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
            ' A message with no NetworkFaxSetting counts as success: TypeInfo becomes "None" and
            ' no other field is read or changed.
            If (ndTarget Is Nothing) Then
                ' if request "DelSipFax", there is no NetworkFax node.
                networkFax.NetworkFaxSetting.TypeInfo = "None"

                Return True
            End If

            ' Each value from here on is required. The first missing text node returns False,
            ' leaving fields already assigned in place. An empty element has no text() child, so
            ' it counts as missing too.
            ndTarget = xmlDoc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
            If ndTarget IsNot Nothing Then
                networkFax.Report.NetworkFaxError = ndTarget.Value
            Else
                Return False
            End If

            '' NetworkFaxSetting - Type
            ndTarget = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
            If ndTarget IsNot Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = ndTarget.Value
            Else
                Return False
            End If

            '' NetworkFaxSetting - CompressMono
            ndTarget = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
            If ndTarget IsNot Nothing Then
                networkFax.NetworkFaxSetting.CompressMono = ndTarget.Value
            Else
                Return False
            End If

            ' Type decides which extra block is required: "SipFax" needs IpAddress and PortNo, and
            ' "IPAddressFax" needs CompatibleSetting and ColorPermission. Any other Type needs
            ' neither and falls through to True.
            If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then

                '' NetworkFaxSetting - SipFax IPAddress
                ndTarget = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
                If ndTarget IsNot Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = ndTarget.Value
                Else
                    Return False
                End If

                '' NetworkFaxSetting - SipFax Port NO
                ndTarget = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
                If ndTarget IsNot Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = ndTarget.Value
                Else
                    Return False
                End If

            End If

            If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then

                '' NetworkFaxSetting - IpAddressFax CompatibleSetting
                ndTarget = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
                If ndTarget IsNot Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = ndTarget.Value
                Else
                    Return False
                End If

                '' NetworkFaxSetting - IpAddressFax ColorPermission
                ndTarget = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
                If ndTarget IsNot Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = ndTarget.Value
                Else
                    Return False
                End If

            End If

            Return True

        End Function

        ''' <summary>
        ''' IFax情報をXMLより取り出し
        ''' </summary>
        ''' <param name="xmlMessage">XML(String)</param>
        ''' <param name="MessageNamespace">XMLのNamespace</param>
        ''' <param name="ifax">Ifax: クラスを入れる変数</param>
        ''' <returns>true:成功 / false:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetIFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ifax As DataObjectV422.Device.AdminSetting.Permanent.CPermanentIfax) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            Dim RootNode As XmlNode

            ' Unlike SetScan, the Ifax element is deserialized whole with no list rebuilding. If
            ' Ifax is absent, RootNode is Nothing and OuterXml throws outside any Try.
            RootNode = xmlDoc.SelectSingleNode("//Ifax")


            Dim xs As New XmlSerializer(GetType(DataObjectV422.Device.AdminSetting.Permanent.CPermanentIfax))
            Dim obj As Object = xs.Deserialize(New StringReader(RootNode.OuterXml))
            If Not obj Is Nothing Then
                ' Replaces the caller's reference with the newly deserialized object.
                ifax = DirectCast(obj, DataObjectV422.Device.AdminSetting.Permanent.CPermanentIfax)
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Set user list from xml message
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="UserInfoCollection"></param>
        ''' <returns>Integer: user list count.</returns>
        ''' <remarks></remarks>
        Public Shared Function SetUserList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfoCollection As CUserInfoCollection) As Integer

            Dim xdTarget As XmlDocument
            Dim xmlNsmgr As XmlNamespaceManager
            Dim xnlTarget As XmlNodeList
            Dim userInfo As CUserInfo

            xdTarget = New XmlDocument()
            xdTarget.XmlResolver = Nothing
            xdTarget.LoadXml(xmlMessage)

            xmlNsmgr = New XmlNamespaceManager(xdTarget.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            ' Checked only after parsing, so malformed XML still throws even when the collection
            ' is Nothing.
            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Try
                ' Every AuthUserSetting element in the message becomes one user, filled by
                ' SetUserInfo from that element's OuterXml.
                xnlTarget = xdTarget.SelectNodes("//AuthUserSetting")

                For Each node As XmlNode In xnlTarget
                    userInfo = New CUserInfo()
                    SetUserInfo(node.OuterXml, MessageNamespace, userInfo)
                    ' Appends without clearing, so repeated calls add to users already in the
                    ' collection.
                    UserInfoCollection.Add(userInfo.Copy())
                Next node

                ' Returns the number of nodes found. If an exception occurs partway, 0 is returned
                ' though earlier users stay in the collection.
                Return xnlTarget.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Fills authentication data for users already in UserInfoCollection from the message's
        ''' AuthUserData elements. Each element gives an AuthNo and base64 AuthData, which is cut or
        ''' padded to a length chosen by the auth method, card type and sBioType. Returns the number
        ''' of AuthUserData nodes, or 0 on a Nothing collection or any exception.
        ''' </summary>
        Public Shared Function SetUserPackageAuthDataList(ByVal _AuthMethod As String, ByVal _CardType As String, ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfoCollection As CUserInfoCollection, ByVal sBioType As String) As Integer

            Dim xdTarget As XmlDocument
            Dim xmlNsmgr As XmlNamespaceManager
            Dim xnlTarget As XmlNodeList
            Dim authNo As String
            Dim authData As String
            Dim bytes() As Byte
            Dim authDataSize As Integer
            Dim authInfo As CUserInfo

            xdTarget = New XmlDocument()
            xdTarget.XmlResolver = Nothing
            xdTarget.LoadXml(xmlMessage)

            xmlNsmgr = New XmlNamespaceManager(xdTarget.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Try
                ' check the auth method
                Select Case _AuthMethod
                    Case "BiometricAuth"
                        ' BiometricAuth uses 376 bytes unless sBioType is "Au102", which uses 536;
                        ' "Au101" and any other value stay at 376.
                        authDataSize = 376
                        If (sBioType = "Au101") Then
                            authDataSize = 376
                        ElseIf (sBioType = "Au102") Then
                            authDataSize = 536
                        End If
                    Case "CardAuth"
                        ' Each card type maps to a fixed byte length. An unknown card type, or an
                        ' auth method other than these two, leaves authDataSize at 0.
                        If ("Felica".Equals(_CardType)) Then
                            authDataSize = 8
                        ElseIf ("Mifare".Equals(_CardType)) Then
                            authDataSize = 4
                        ElseIf ("Hid".Equals(_CardType)) Then
                            authDataSize = 16
                        ElseIf ("HidIClass".Equals(_CardType)) Then
                            authDataSize = 16
                        ElseIf ("FcfGeneral".Equals(_CardType)) Then
                            authDataSize = 272
                        ElseIf ("FcfCampus".Equals(_CardType)) Then
                            authDataSize = 272
                        ElseIf ("Ssfc".Equals(_CardType)) Then
                            authDataSize = 272
                        ElseIf ("LegicPid".Equals(_CardType)) Then
                            authDataSize = 16
                        ElseIf ("MifarePid".Equals(_CardType)) Then
                            authDataSize = 16
                        ElseIf ("FelicaPrivate".Equals(_CardType)) Then
                            authDataSize = 16
                        End If
                End Select

                xnlTarget = xdTarget.SelectNodes("//AuthUserData")

                For Each node As XmlNode In xnlTarget
                    Dim local_xdTarget As XmlDocument
                    local_xdTarget = New XmlDocument()
                    ' Each AuthUserData is reparsed alone so that //AuthNo and //AuthData find
                    ' this element's children instead of the first match in the whole message.
                    local_xdTarget.LoadXml(node.OuterXml)

                    ' A missing AuthNo or AuthData makes SelectSingleNode return Nothing, and the
                    ' call then returns 0; invalid base64 throws FormatException and also returns
                    ' 0.
                    authNo = local_xdTarget.SelectSingleNode("//AuthNo/text()").Value() ' authenitication No
                    authData = local_xdTarget.SelectSingleNode("//AuthData/text()").Value() ' authentication data

                    bytes = Convert.FromBase64String(authData)
                    ' ReDim Preserve resizes to exactly authDataSize bytes, keeping the leading
                    ' bytes. With Mifare (4), six decoded bytes keep the first 4; with Felica (8),
                    ' five decoded bytes gain three trailing zero bytes. With authDataSize 0 the
                    ' upper bound is -1, which gives an empty array.
                    ReDim Preserve bytes(authDataSize - 1)
                    authData = byteArrayToHexString(bytes)

                    ' The user is found by AuthNo converted to Int32. A UserAuthData object is
                    ' created only when absent, so an existing one is reused and its fields
                    ' overwritten.
                    If CType(UserInfoCollection.ItemByAuthNo(Convert.ToInt32(authNo)), CUserInfo).UserAuthData Is Nothing Then
                        CType(UserInfoCollection.ItemByAuthNo(Convert.ToInt32(authNo)), CUserInfo).UserAuthData = New CUserAuthData()
                    End If
                    authInfo = DirectCast(UserInfoCollection.ItemByAuthNo(Convert.ToInt32(authNo)), CUserInfo)
                    authInfo.UserAuthData.AuthNo = authNo
                    authInfo.UserAuthData.AuthData = authData

                    authInfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                    authInfo.UserAuthData.CardType = _CardType
                    ' The biometric device type is set only for BiometricAuth; for card methods
                    ' BiometricAuthDeviceType keeps its earlier value.
                    If (authInfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth")) Then
                        authInfo.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                Next node

                Return xnlTarget.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Get public user information from xml message.
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="outAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetPublicUser(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef outAuthSetting As CAuthSetting) As Boolean

            Dim xdTarget As XmlDocument
            Dim xmlNsmgr As XmlNamespaceManager
            Dim userInfo As CUserInfo

            xdTarget = New XmlDocument()
            xdTarget.XmlResolver = Nothing
            xdTarget.LoadXml(xmlMessage)

            xmlNsmgr = New XmlNamespaceManager(xdTarget.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            ' Checked after parsing, so bad XML throws even when outAuthSetting is Nothing.
            If outAuthSetting Is Nothing Then
                Return False
            End If

            Try
                ' Only the first AuthUserSetting is used. If there is none, node is Nothing and
                ' the resulting exception returns False.
                Dim node As XmlNode = xdTarget.SelectSingleNode("//AuthUserSetting")

                userInfo = New CUserInfo()
                SetUserInfo(node.OuterXml, MessageNamespace, userInfo)
                ' Only the AuthUserSetting part filled by SetUserInfo is kept, via Copy; the
                ' temporary CUserInfo is dropped.
                outAuthSetting.PublicUserSetting = userInfo.AuthUserSetting.Copy()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set Auth Data from file path to user info.
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="fileName"></param>
        ''' <param name="userInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetAuthData(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal userInfo As CUserInfo) As Integer

            Dim fs As FileStream = Nothing
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' All three reads share one Try. The first missing node throws and silently skips
                ' the remaining fields, leaving those already set.
                userInfo.UserAuthData.AuthNo = xmlDoc.SelectSingleNode("//AuthNo/text()").Value()
                userInfo.UserAuthData.DeviceAuthMethod = xmlDoc.SelectSingleNode("//DeviceAuthMethod/text()").Value()
                userInfo.UserAuthData.CardType = xmlDoc.SelectSingleNode("//CardType/text()").Value()
            Catch ex As Exception
            End Try

            Dim authDataSize As Integer
            ' userInfo.UserAuthData is used outside any Try here, so it must not be Nothing. The
            ' length follows AuthDataType, not the DeviceAuthMethod or CardType just read:
            ' Biometric is always 376 here, and Hid, HidIClass and other types leave authDataSize
            ' at 0.
            Select Case userInfo.UserAuthData.AuthDataType
                Case CUserAuthData.AuthDataTypeEnum.Biometric
                    authDataSize = 376       'set to BiometricAuth ==>376
                    Exit Select
                Case CUserAuthData.AuthDataTypeEnum.Felica
                    authDataSize = 8   ' set to CardCheckAuth ==>8
                    Exit Select
                Case CUserAuthData.AuthDataTypeEnum.Mifare
                    authDataSize = 4   'set to CardCheckAuth ==>4 
                    Exit Select
                Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    authDataSize = 272   'set to CardCheckAuth ==>272 
                    Exit Select
                Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                    authDataSize = 272   'set to CardCheckAuth ==>272 
                    Exit Select
                Case CUserAuthData.AuthDataTypeEnum.Ssfc
                    authDataSize = 272   'set to CardCheckAuth ==>272 
                    Exit Select
                Case CUserAuthData.AuthDataTypeEnum.LegicPid
                    authDataSize = 16   'set to CardCheckAuth ==>16 
                    Exit Select
                Case CUserAuthData.AuthDataTypeEnum.MifarePid
                    authDataSize = 16   'set to CardCheckAuth ==>16 
                    Exit Select
                Case CUserAuthData.AuthDataTypeEnum.Hid
                Case CUserAuthData.AuthDataTypeEnum.HidIClass
                Case Else
                    Exit Select
            End Select


            Try
                ' FileMode.Open throws when the file does not exist, and the Catch leaves AuthData
                ' unchanged.
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)

                ' With authDataSize 0 the array is empty and the Read below copies nothing.
                Dim bytes(authDataSize - 1) As Byte

                ' Bytes past the count Read returns stay zero, so a 3-byte file for Felica (8)
                ' gives five trailing zero bytes in the hex string.
                fs.Read(bytes, 0, authDataSize)

                userInfo.UserAuthData.AuthData = byteArrayToHexString(bytes)

                ' The same hex string is also copied into the field for this AuthDataType; Hid,
                ' HidIClass and other types set only AuthData.
                Select Case userInfo.UserAuthData.AuthDataType
                    Case CUserAuthData.AuthDataTypeEnum.Biometric
                        userInfo.UserAuthData.AuthDataBio = userInfo.UserAuthData.AuthData
                        Exit Select
                    Case CUserAuthData.AuthDataTypeEnum.Felica
                        userInfo.UserAuthData.AuthDataFelica = userInfo.UserAuthData.AuthData
                        Exit Select
                    Case CUserAuthData.AuthDataTypeEnum.Mifare
                        userInfo.UserAuthData.AuthDataMifare = userInfo.UserAuthData.AuthData
                        Exit Select
                    Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        userInfo.UserAuthData.AuthDataFcfGeneric = userInfo.UserAuthData.AuthData
                        Exit Select
                    Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                        userInfo.UserAuthData.AuthDataFcfCampus = userInfo.UserAuthData.AuthData
                        Exit Select
                    Case CUserAuthData.AuthDataTypeEnum.Ssfc
                        userInfo.UserAuthData.AuthDataSsfc = userInfo.UserAuthData.AuthData
                        Exit Select
                    Case CUserAuthData.AuthDataTypeEnum.LegicPid
                        userInfo.UserAuthData.AuthDataLegicPid = userInfo.UserAuthData.AuthData
                        Exit Select
                    Case CUserAuthData.AuthDataTypeEnum.MifarePid
                        userInfo.UserAuthData.AuthDataMifarePid = userInfo.UserAuthData.AuthData
                        Exit Select
                    Case CUserAuthData.AuthDataTypeEnum.Hid
                    Case CUserAuthData.AuthDataTypeEnum.HidIClass
                    Case Else
                        Exit Select
                End Select
            Catch ex As Exception
            Finally
                ' Runs on every path. After a failed open fs is still Nothing and is skipped;
                ' after a failed Read the stream is closed and any close error is ignored.
                If Not fs Is Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

#End Region

    End Class
End Namespace
