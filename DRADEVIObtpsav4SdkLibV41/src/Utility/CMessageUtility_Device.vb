' Turns XML messages returned by the device into the SDK's data objects: scan settings with their
' content, subject, prefix, suffix and searchable PDF language lists, header/footer stamps,
' network fax and Internet fax settings, user lists, the public user, and per-user authentication
' data. Each method loads the message into an XmlDocument with external resolution disabled and
' finds elements with unprefixed "//" XPath queries. It then either deserializes an element with
' XmlSerializer or copies single text nodes, writing into the ByRef or passed-in target and
' reporting success as a Boolean or a count. SetUserPackageAuthDataList looks users up in a
' collection it does not fill itself, so that collection is expected to already hold the matching
' CUserInfo entries, for example from SetUserList.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Converter

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Public Method"

#Region "Set"

#Region "AdminSetting"

        ''' <summary>
        ''' Set Scan Setting
        ''' </summary>
        ''' <param name="xmlMessage">retrieve from device</param>
        ''' <param name="MessageNamespace">message namespace</param>
        ''' <param name="Scan">CScan</param>
        Public Shared Function SetScan(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Scan As CScan) As Boolean
            ' XmlDocument生成
            ' XmlDocument generate
            Dim xmlDoc = New XmlDocument()
            ' This second document exists only to reparse each ContentInfo element with whitespace
            ' kept, so the line breaks inside Content are still present when they are normalized
            ' below.
            Dim xmlNodeDoc = New XmlDocument()

            '改行コードを「\n」から「\r\n」に置き換えるため、改行を無視しないようにする
            xmlNodeDoc.PreserveWhitespace = True

            ' With no resolver, LoadXml does not fetch any external DTD or entity that the device
            ' message refers to; every method here sets this before loading.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

            nsmgr.AddNamespace("m", MessageNamespace)

            ' The first Scan element anywhere in the message is used. If there is none, node is
            ' Nothing and reading OuterXml throws; this method has no Try, so the exception
            ' reaches the caller.
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//Scan")

            Dim xmlSer As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CScan))

            ' Deserializing only the Scan subtree lets XmlSerializer treat Scan as the root
            ' element mapped to CScan. The list properties are then rebuilt by hand from the same
            ' document.
            Dim obj As Object = xmlSer.Deserialize(New StringReader(node.OuterXml))

            If Not obj Is Nothing Then
                Scan = CType(obj, CScan)
                Dim nodeList As XmlNodeList = xmlDoc.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                Dim contentSetting As CContentSetting

                ' A fresh collection replaces whatever deserialization or an earlier call left
                ' there, so the list holds exactly the ContentInfo elements of this message, and
                ' is empty when there are none.
                Scan.ContentSettingList = Nothing
                Scan.ContentSettingList = New CContentSettingCollection

                For Each ele As XmlNode In nodeList
                    contentSetting = New CContentSetting()
                    node = ele

                    ' The element is loaded into the whitespace-preserving document, and that
                    ' document's XML is what gets deserialized, so newlines in Content are not
                    ' lost.
                    xmlNodeDoc.LoadXml(ele.OuterXml)

                    xmlSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CContentSetting))
                    obj = xmlSer.Deserialize(New StringReader(xmlNodeDoc.OuterXml))
                    contentSetting = CType(obj, CContentSetting)

                    Dim replaceContent As String = ""
                    replaceContent = contentSetting.Content
                    ' Bare LF is turned into CRLF only when the content is non-empty and has no
                    ' CRLF yet. For example "A\nB" becomes "A\r\nB", while "A\r\nB\nC" is left as
                    ' it is because it already has one CRLF.
                    If replaceContent IsNot Nothing AndAlso replaceContent.Length > 0 AndAlso InStr(replaceContent, vbCrLf) = 0 Then
                        replaceContent = replaceContent.Replace(vbLf, vbCrLf)
                    End If
                    contentSetting.Content = replaceContent

                    ' The result of Copy() is what gets stored in the list, not the deserialized
                    ' instance.
                    Scan.ContentSettingList.Add(contentSetting.Copy())
                Next
                ' Subject, prefix and suffix lists follow the same rebuild pattern as the content
                ' list, each from its own element path, with no newline normalization.
                nodeList = xmlDoc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")

                Dim subject As CSubjectSetting
                Scan.SubjectSettingList = Nothing
                Scan.SubjectSettingList = New CSubjectSettingCollection

                For Each ele As XmlNode In nodeList
                    subject = New CSubjectSetting
                    xmlSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
                    obj = xmlSer.Deserialize(New StringReader(ele.OuterXml))

                    subject = CType(obj, CSubjectSetting)
                    Scan.SubjectSettingList.Add(subject.Copy())
                Next

                nodeList = xmlDoc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                Dim prefix As CPrefixSetting
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New CPrefixSettingCollection

                For Each ele As XmlNode In nodeList
                    prefix = New CPrefixSetting
                    xmlSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
                    obj = xmlSer.Deserialize(New StringReader(ele.OuterXml))

                    prefix = CType(obj, CPrefixSetting)
                    Scan.PrefixSettingList.Add(prefix.Copy())
                Next

                nodeList = xmlDoc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                Dim suffix As CSuffixSetting
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New CSuffixSettingCollection

                For Each ele As XmlNode In nodeList
                    suffix = New CSuffixSetting
                    xmlSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
                    obj = xmlSer.Deserialize(New StringReader(ele.OuterXml))

                    suffix = CType(obj, CSuffixSetting)
                    Scan.SuffixSettingList.Add(suffix.Copy())
                Next

                ' ArraySize decides whether the language list is rebuilt. A missing ArraySize
                ' element or non-numeric text throws here.
                Dim iArraySize As Integer = 0
                node = xmlDoc.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
                iArraySize = CInt(node.InnerText)

                ' When ArraySize is zero or negative, SearchablePdfLanguageList keeps whatever the
                ' CScan deserialization produced; it is not cleared.
                If iArraySize > 0 Then

                    nodeList = xmlDoc.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                    Dim offs As CSearchablePdfLanguage

                    Scan.SearchablePdfLanguageList = Nothing
                    Scan.SearchablePdfLanguageList = New CSearchablePdfLanguageCollection

                    For Each ele As XmlNode In nodeList
                        offs = New CSearchablePdfLanguage
                        xmlSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
                        obj = xmlSer.Deserialize(New StringReader(ele.OuterXml))
                        offs = CType(obj, CSearchablePdfLanguage)

                        Scan.SearchablePdfLanguageList.Add(offs.Copy())
                    Next
                End If
                ' The address conversion runs last, so it receives the object with all rebuilt
                ' lists in place.
                CAddressConverter.SetToScanSettingFromSdk(Scan)
                Return True
            Else
                ' False is returned only when the serializer yields Nothing for the Scan element.
                ' Other failures surface as exceptions.
                Return False
            End If


        End Function


        ''' <summary>
        ''' Set Header/Footer Setting
        ''' </summary>
        ''' <param name="xmlMessage">retrieve from device</param>
        ''' <param name="MessageNameSpace">message namespace</param>
        ''' <param name="HeaderFooterInf"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks>v2</remarks>
        Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef HeaderFooterInf As CHeaderFooterInf) As Boolean

            ' XmlDocument生成
            ' XmlDocument generate
            Dim xmlDoc As New XmlDocument()
            ' Counts loop passes and serves as the index of the stamp element that matches the
            ' current iteration.
            Dim nodeNumber As Integer = 0
            Dim eachNode As XmlNode

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' ヘッダー・フッター設定
            ' Header/footer setting
            Try

                ' Only stamps under HeaderFooter/HeaderFooterStampList are enumerated, and their
                ' count sets the number of loop passes.
                Dim nodeList As XmlNodeList = xmlDoc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
                ' 一旦クリア
                ' clear once 
                HeaderFooterInf.HeaderFooterStampList.Clear()

                ' The list is cleared before parsing. On a failure partway through, it keeps the
                ' stamps added before the failure.
                Dim headerFooterStamp As CHeaderFooterStamp

                '' 要素が複数の場合はカウントをとってInnerText取得するか、要素をスライスする必要あり
                '' If there are more than one element, then you should count and get the InnerText, or slice the elements

                Dim xmlSer As XmlSerializer
                Dim obj As Object


                For Each node As XmlNode In nodeList
                    ' The leading "//" makes this query absolute, so node.SelectNodes returns
                    ' every HeaderFooterStamp in the document rather than its children. Indexing
                    ' by nodeNumber picks the one at the loop's position; on the third pass,
                    ' nodeNumber 2 selects the third stamp in document order.
                    eachNode = node.SelectNodes("//HeaderFooterStamp").Item(nodeNumber)

                    headerFooterStamp = New CHeaderFooterStamp()
                    xmlSer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
                    obj = xmlSer.Deserialize(New StringReader(eachNode.OuterXml))

                    If Not obj Is Nothing Then
                        headerFooterStamp = CType(obj, CHeaderFooterStamp)
                    Else
                        ' A stamp that deserializes to Nothing stops the loop with False, leaving
                        ' the earlier stamps in the list.
                        Return False
                    End If

                    HeaderFooterInf.HeaderFooterStampList.Add(headerFooterStamp.Copy())
                    nodeNumber = nodeNumber + 1
                Next

                Return True

            Catch ex As Exception
                ' Any exception, such as a stamp element the serializer rejects, is reported as
                ' False.
                eachNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set Network Fax Setting
        ''' </summary>
        ''' <param name="xmlMessage">retrieve from device</param>
        ''' <param name="MessageNameSpace">message namespace</param>
        ''' <param name="networkFax"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks>v2</remarks>
        Public Shared Function SetNetworkFax( _
                ByVal xmlMessage As String, _
                ByVal MessageNamespace As String, _
                ByRef networkFax As CNetworkFaxPermanentInf) As Boolean

            ' XmlDocument生成
            ' XmlDocument generate
            Dim xmlDoc As New XmlDocument()

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            'CONSIER MFP'S SPEC,THERE IS NO NETWORK FAX,IF ADMIN DO NOT SET 
            node = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
            ' A message with no NetworkFaxSetting counts as success: TypeInfo becomes "None" and
            ' no other field is touched.
            If node Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = "None"
                Return True
            End If

            ' Each required value is read as a text node, so an absent element and an empty
            ' element both give Nothing and end the method with False. Fields assigned before that
            ' point keep their new values.
            node = xmlDoc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
            If Not node Is Nothing Then
                networkFax.Report.NetworkFaxError = node.Value
            Else
                Return False
            End If

            node = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
            If Not node Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = node.Value
            Else
                Return False
            End If
            node = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
            If Not node Is Nothing Then
                networkFax.NetworkFaxSetting.CompressMono = node.Value
            Else
                Return False
            End If
            ' The SipFax address and port are read only when the type text is exactly "SipFax";
            ' the comparison is case-sensitive.
            If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then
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

            ' Likewise, the IPAddressFax fields are read only for the exact type "IPAddressFax".
            ' Any other type succeeds after the three common fields.
            If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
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


        ''' <summary>
        ''' Set Ifax Setting
        ''' </summary>
        ''' <param name="xmlMessage">retrieve from device</param>
        ''' <param name="MessageNamespace">message namespace</param>
        ''' <param name="ifax"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks>v2</remarks>
        Public Shared Function SetIFax( _
                ByVal xmlMessage As String, _
                ByVal MessageNamespace As String, _
                ByRef ifax As CPermanentIfax) As Boolean

            ' XmlDocument生成
            ' XmlDocument generate
            Dim xmlDoc As New XmlDocument()

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The whole Ifax element is deserialized at once. A missing element makes node
            ' Nothing, and OuterXml then throws to the caller.
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//Ifax")


            Dim xmlSer As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CPermanentIfax))
            Dim obj As Object = xmlSer.Deserialize(New StringReader(node.OuterXml))

            If Not obj Is Nothing Then
                ' Because the parameter is ByRef, the caller's variable now refers to the newly
                ' deserialized object and not to the one passed in.
                ifax = CType(obj, CPermanentIfax)
                Return True
            Else
                Return False
            End If

        End Function

#End Region

#Region "UserAuth"

        ''' <summary>
        ''' Appends one CUserInfo per AuthUserSetting element without clearing the collection first,
        ''' and returns the number of such elements. The XML is loaded before the Nothing check, so
        ''' malformed XML throws even when the collection is Nothing.
        ''' </summary>
        Public Shared Function SetUserList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfoCollection As CUserInfoCollection) As Integer


            ' XmlDocument生成
            ' XmlDocument generate
            Dim xmlDoc As New XmlDocument()

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            If UserInfoCollection Is Nothing Then
                Return 0
            End If


            Dim nodeList As XmlNodeList
            Dim node As XmlNode
            Try
                nodeList = xmlDoc.SelectNodes("//AuthUserSetting")


                For Each ele As XmlNode In nodeList
                    Dim userInfo As New CUserInfo()
                    ' SetUserInfo receives each element's outer XML to fill the new CUserInfo.
                    SetUserInfo(ele.OuterXml, MessageNamespace, userInfo)

                    UserInfoCollection.Add(userInfo.Copy())
                Next

                ' This matches the number of entries added when no exception occurs. If an element
                ' fails partway, the method returns 0, but the entries appended before the failure
                ' stay in the collection.
                Return nodeList.Count
            Catch ex As Exception
                node = Nothing
                Return 0
            End Try
        End Function


        ''' <summary>
        ''' Fills the authentication data of users already in the collection, one per AuthUserData
        ''' element. The decoded data is cut or padded to a byte length that depends on the auth
        ''' method, card type and biometric type.
        ''' </summary>
        Public Shared Function SetUserPackageAuthDataList(ByVal _AuthMethod As String, ByVal _CardType As String, ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfoCollection As CUserInfoCollection, ByVal sBioType As String) As Integer

            ' XmlDocument生成
            ' XmlDocument generate

            Dim xmlDoc As New XmlDocument()

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            If UserInfoCollection Is Nothing Then
                Return 0
            End If


            Dim nodeList As XmlNodeList
            Dim node As XmlNode
            Dim _AuthNum As String
            Dim _AuthData As String
            Dim _ByteData As Byte()
            Dim iLength As Integer

            Try
                ''******************************************************************
                ''TYPE OF DATA RETURN IS HEX-STRING, BYTE LENGTH BASE ON SPECIFICATION
                ''******************************************************************
                Select Case (_AuthMethod)
                    Case "BiometricAuth"
                        iLength = 376     ' Modify 2020/04/01 for redmine #21025
                        If sBioType = "Au101" Then
                            iLength = 376
                        ElseIf sBioType = "Au102" Then
                            iLength = 536
                        End If
                    Case "CardAuth"
                        If ("Felica".Equals(_CardType)) Then
                            iLength = 8
                        Else
                            If ("Mifare".Equals(_CardType)) Then
                                iLength = 4
                            Else
                                If ("Hid".Equals(_CardType)) Then
                                    iLength = 16
                                Else
                                    If ("HidIClass".Equals(_CardType)) Then
                                        iLength = 16
                                    Else
                                        If ("FcfGeneral".Equals(_CardType)) Then
                                            iLength = 272
                                        Else
                                            If ("FcfCampus".Equals(_CardType)) Then
                                                iLength = 272
                                            Else
                                                If ("Ssfc".Equals(_CardType)) Then
                                                    iLength = 272
                                                Else
                                                    If ("LegicPid".Equals(_CardType)) Then
                                                        iLength = 16
                                                    Else
                                                        If ("MifarePid".Equals(_CardType)) Then
                                                            iLength = 16
                                                        Else
                                                            If ("FelicaPrivate".Equals(_CardType)) Then
                                                                iLength = 16
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                End Select

                nodeList = xmlDoc.SelectNodes("//AuthUserData")

                Dim _xmlAUDdoc As XmlDocument
                Dim _userInfo As CUserInfo

                For Each ele As XmlNode In nodeList
                    _xmlAUDdoc = New XmlDocument()

                    ' Each AuthUserData element is reparsed into its own document so that the
                    ' "//AuthNo" and "//AuthData" queries below only match inside that element.
                    ' Against xmlDoc they would always find the first user's values.
                    _xmlAUDdoc.LoadXml(ele.OuterXml)
                    _AuthNum = _xmlAUDdoc.SelectSingleNode("//AuthNo/text()").Value
                    ''******************************************************************
                    ''AUTHDATA: TYPE OF DATA RETURN IS BYTE ARRAY, TRANSFORM TO HEX-STRING
                    ''******************************************************************
                    _AuthData = _xmlAUDdoc.SelectSingleNode("//AuthData/text()").Value
                    ' AuthData arrives as Base64 text. Invalid Base64, or a missing AuthNo or
                    ' AuthData, throws and ends the method with 0.
                    _ByteData = Convert.FromBase64String(_AuthData)
                    ' The decoded bytes are forced to the chosen length: longer data is truncated
                    ' and shorter data is padded with zero bytes. For Mifare (4), 6 decoded bytes
                    ' keep only the first 4, and 2 decoded bytes gain two zero bytes.
                    ReDim Preserve _ByteData(iLength - 1)
                    _AuthData = byteArrayToHexString(_ByteData)

                    ' AuthNo text must parse as an Int32. If ItemByAuthNo finds no user and gives
                    ' Nothing, the assignments below throw and the method returns 0, keeping the
                    ' updates already made to earlier users.
                    _userInfo = UserInfoCollection.ItemByAuthNo(Convert.ToInt32(_AuthNum))
                    _userInfo.UserAuthData.AuthNo = _AuthNum
                    _userInfo.UserAuthData.AuthData = _AuthData
                    _userInfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                    _userInfo.UserAuthData.CardType = _CardType
                    ' BiometricAuthDeviceType is written only for biometric entries. Card entries
                    ' keep whatever value they had.
                    If (_userInfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth")) Then
                        _userInfo.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                Next

                ' The count of AuthUserData elements processed, not the size of the collection.
                Return nodeList.Count
            Catch ex As Exception
                node = Nothing
                Return 0
            End Try
        End Function


        ''' <summary>
        ''' Set Public User
        ''' </summary>
        ''' <param name="xmlMessage">retrieve from device</param>
        ''' <param name="MessageNamespace">message namespace</param>
        ''' <param name="outAuthSetting">outAuthSetting</param>
        ''' <returns>Boolean</returns>
        ''' <remarks>v3</remarks>
        Public Shared Function SetPublicUser(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef outAuthSetting As CAuthSetting) As Boolean

            ' XmlDocument生成
            ' XmlDocument generate
            Dim xmlDoc As New XmlDocument()

            ' The XML is loaded before outAuthSetting is checked, so malformed XML throws even
            ' when the target is Nothing.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            If outAuthSetting Is Nothing Then
                Return False
            End If


            Dim userInfo As CUserInfo
            Dim node As XmlNode
            Try
                ' Only the first AuthUserSetting in the message is used. If there is none,
                ' OuterXml throws and the method returns False.
                node = xmlDoc.SelectSingleNode("//AuthUserSetting")

                userInfo = New CUserInfo()
                SetUserInfo(node.OuterXml, MessageNamespace, userInfo)

                ' Only the AuthUserSetting part of the parsed user is kept, and it is stored as a
                ' copy in PublicUserSetting.
                outAuthSetting.PublicUserSetting = userInfo.AuthUserSetting.Copy()
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Get AuthData
        ''' </summary>
        ''' <param name="xmlMessage">retrieve from device</param>
        ''' <param name="MessageNamespace">message namespace</param>
        ''' <param name="fileName">Auth Data File</param>
        ''' <returns>Integer</returns>
        Public Shared Function SetAuthData(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef fileName As String, _
                                           ByVal userInfo As CUserInfo) As Integer

            ' XmlDocument生成
            ' XmlDocument generate

            Dim iLength As Integer
            Dim _ByteData As Byte()
            Dim fs As FileStream = Nothing
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' The three fields are read in order inside one Try. A missing element stops
                ' there, keeps the fields already set, and the method carries on to read the file.
                userInfo.UserAuthData.AuthNo = xmlDoc.SelectSingleNode("//AuthNo/text()").Value()
                userInfo.UserAuthData.DeviceAuthMethod = xmlDoc.SelectSingleNode("//DeviceAuthMethod/text()").Value()
                userInfo.UserAuthData.CardType = xmlDoc.SelectSingleNode("//CardType/text()").Value()
            Catch ex As Exception
                ' pass
            End Try

            ' The byte count comes from the user's AuthDataType. FelicaPrivate and any unlisted
            ' type leave iLength at 0, which produces an empty array and an empty AuthData below.
            Select Case userInfo.UserAuthData.AuthDataType
                Case CUserAuthData.AuthDataTypeEnum.Biometric
                    iLength = 376       ' Modify 2020/04/01 for redmine #21025
                Case CUserAuthData.AuthDataTypeEnum.Felica
                    iLength = 8
                Case CUserAuthData.AuthDataTypeEnum.Mifare
                    iLength = 4
                Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    iLength = 272
                Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                    iLength = 272
                Case CUserAuthData.AuthDataTypeEnum.Ssfc
                    iLength = 272
                Case CUserAuthData.AuthDataTypeEnum.LegicPid
                    iLength = 16
                Case CUserAuthData.AuthDataTypeEnum.MifarePid
                    iLength = 16
            End Select

            Try
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)

                ' An upper bound of iLength - 1 allocates exactly iLength bytes; for iLength 0 it
                ' yields a zero-length array.
                _ByteData = New Byte(iLength - 1) {}

                ' At most iLength bytes are read from the start of the file. If the file is
                ' shorter, the remaining bytes stay zero, since the count returned by Read is not
                ' used.
                fs.Read(_ByteData, 0, iLength)

                userInfo.UserAuthData.AuthData = byteArrayToHexString(_ByteData)


                ' The hex string is also copied into the property for its data type. FelicaPrivate
                ' keeps only the generic AuthData.
                Select Case userInfo.UserAuthData.AuthDataType
                    Case CUserAuthData.AuthDataTypeEnum.Biometric
                        userInfo.UserAuthData.AuthDataBio = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.Felica
                        userInfo.UserAuthData.AuthDataFelica = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.Mifare
                        userInfo.UserAuthData.AuthDataMifare = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        userInfo.UserAuthData.AuthDataFcfGeneric = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                        userInfo.UserAuthData.AuthDataFcfCampus = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.Ssfc
                        userInfo.UserAuthData.AuthDataSsfc = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.LegicPid
                        userInfo.UserAuthData.AuthDataLegicPid = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.MifarePid
                        userInfo.UserAuthData.AuthDataMifarePid = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                        ' No substitution required
                End Select

            Catch ex As Exception

            Finally
                ' The stream is closed whether or not reading succeeded, and an error during Close
                ' is ignored.
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If

            End Try


        End Function

#End Region

#End Region

#End Region

    End Class


End Namespace
