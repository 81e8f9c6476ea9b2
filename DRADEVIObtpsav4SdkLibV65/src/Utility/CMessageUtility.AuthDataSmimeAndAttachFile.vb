' Turns device XML messages and companion binary files into user-authentication, S/MIME
' certificate, address photo and program-page-name objects, and writes attachment data from
' strings or byte arrays back out to files. Every reader parses its message with external
' resolution disabled and pulls values with unprefixed XPath searches over the whole document.
' Binary content is read from a file or decoded from Base64 and then stored as hex text, except
' for the ExtraCardType_117 card type, which uses byteArrayToString and StringToByteArray. Most
' failures inside the Try blocks are swallowed and reported through a 0 or False return. XML parse
' errors are not caught, so they reach the caller.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Scan


Namespace Utility

    Partial Public Class CMessageUtility

#Region " Public Method "

#Region " UserAuthSetData "


        ''' <summary>ユーザー認証情報変換</summary>
        ''' <param name="xmlMessage">変換元のXMLメッセージ</param>
        ''' <param name="MessageNamespace">XMLメッセージのNamespace</param>
        ''' <param name="userInfoCollection">[out]変換結果OutPut</param>
        ''' <returns>変換結果ユーザー認証情報数</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function SetUserPackageAuthDataList(_AuthMethod As String, _
                                                          _CardType As String, _
                                                          xmlMessage As String, _
                                                          MessageNamespace As String, _
                                                          ByRef UserInfoCollection As Device.UserAuth.CUserInfoCollection, _
                                                          sBioType As String) As Integer


            Dim byteAuthData() As Byte
            Dim byteAuthData2() As Byte
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsmgr As Xml.XmlNamespaceManager
            ' Fixed byte length that each decoded AuthData or AuthData2 value is forced to. A
            ' value of 0 leaves the decoded length unchanged. VB zero-initialises this local, so
            ' any auth method other than the two handled below keeps 0.
            Dim iLenth As Integer

            ' Setting XmlResolver to Nothing stops LoadXml from fetching external DTDs or entities
            ' named in the message. LoadXml sits outside the Try, so malformed XML throws to the
            ' caller instead of returning 0.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            ' The namespace manager is not passed to any of the SelectNodes or SelectSingleNode
            ' calls below. The unprefixed paths therefore match only elements that are in no
            ' namespace.
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            ' The collection is checked only after parsing, so a null collection still costs a
            ' parse and can still raise an XML exception.
            If UserInfoCollection Is Nothing Then

                Return 0
            End If

            Dim _AuthData As String = ""
            Dim _AuthData2 As String = ""
            Try

                ' Selects the target byte length before any entry is read, so every AuthUserData
                ' entry in one message is cut or padded to the same size.
                Select Case _AuthMethod

                    Case "BiometricAuth"
                        ' 376 is the default for every biometric subtype, so an sBioType other
                        ' than Au101 or Au102 also gives 376.
                        iLenth = 376
                        If (sBioType = "Au101") Then
                            iLenth = 376
                        ElseIf (sBioType = "Au102") Then
                            ' For example, with Au102 a 540-byte decoded template is cut to its
                            ' first 536 bytes, and a 500-byte one is padded with 36 zero bytes.
                            iLenth = 536
                        End If
                    Case "CardAuth"
                        If ("Felica".Equals(_CardType)) Then
                            ' Felica gives 8, so a Base64 value that decodes to 10 bytes keeps
                            ' only its first 8 bytes before hex conversion.
                            iLenth = 8
                        ElseIf ("Mifare".Equals(_CardType)) Then
                            iLenth = 4
                        ElseIf ("Hid".Equals(_CardType) OrElse _
                                "HidIClass".Equals(_CardType)) Then
                            iLenth = 16
                        ElseIf ("FcfGeneral".Equals(_CardType) OrElse _
                                "FcfCampus".Equals(_CardType) OrElse _
                                "Ssfc".Equals(_CardType)) Then
                            iLenth = 272
                        ElseIf ("LegicPid".Equals(_CardType)) Then
                            iLenth = 16

                        ElseIf ("MifarePid".Equals(_CardType)) Then
                            iLenth = 16

                        ElseIf ("FelicaPrivate".Equals(_CardType)) Then
                            iLenth = 16

                        ElseIf ("Multiple".Equals(_CardType)) Then
                            ' With 0 the decoded bytes keep their own length.
                            iLenth = 0


                        ElseIf ("Android".Equals(_CardType)) Then
                            iLenth = 16
                        Else

                            ' Card types not listed here, including ExtraCardType_117, fall
                            ' through to 0 and keep their full decoded length.
                            iLenth = 0
                        End If


                    ' Any other auth method leaves iLenth at 0, so its data is converted without
                    ' being resized.
                    Case Else

                End Select

                ' The double-slash search finds AuthUserData elements at any depth. The returned
                ' count becomes the method's result.
                Dim nodeList As Xml.XmlNodeList = xmlDoc.SelectNodes("//AuthUserData")

                For Each node As Xml.XmlNode In nodeList

                    Dim nodeDoc As New Xml.XmlDocument
                    ' Each entry is reparsed into its own document, so the following //AuthNo and
                    ' //AuthData searches see only this entry and not the first match in the whole
                    ' message.
                    nodeDoc.LoadXml(node.OuterXml)

                    _AuthData = ""
                    _AuthData2 = ""

                    ' AuthNo is required. If it is missing, SelectSingleNode returns Nothing,
                    ' reading Value throws, and the Catch returns 0. Entries already processed
                    ' keep their updates.
                    Dim AuthNo As String = nodeDoc.SelectSingleNode("//AuthNo/text()").Value

                    If (nodeDoc.SelectSingleNode("//AuthData/text()") IsNot Nothing) Then
                        _AuthData = nodeDoc.SelectSingleNode("//AuthData/text()").Value

                        ' A value that is not valid Base64 throws a FormatException here, which
                        ' also ends the whole call with 0.
                        byteAuthData = System.Convert.FromBase64String(_AuthData)

                        If iLenth <> 0 Then
                            ' ReDim Preserve to iLenth - 1 makes the array exactly iLenth bytes
                            ' long. It drops extra bytes or appends zero bytes as needed.
                            ReDim Preserve byteAuthData(iLenth - 1)
                        End If
                        ' ExtraCardType_117 data is turned into text through byteArrayToString.
                        ' Every other card type becomes a hex string.
                        If ("ExtraCardType_117".Equals(_CardType)) Then
                            _AuthData = byteArrayToString(byteAuthData)

                        Else
                            _AuthData = byteArrayToHexString(byteAuthData)
                        End If

                    End If

                    ' AuthData2 goes through the same optional path as AuthData: decode, resize to
                    ' iLenth, then convert. If the element is absent, the field is set to an empty
                    ' string.
                    If (nodeDoc.SelectSingleNode("//AuthData2/text()") IsNot Nothing) Then
                        _AuthData2 = nodeDoc.SelectSingleNode("//AuthData2/text()").Value

                        byteAuthData2 = System.Convert.FromBase64String(_AuthData2)

                        If iLenth <> 0 Then
                            ReDim Preserve byteAuthData2(iLenth - 1)
                        End If
                        If ("ExtraCardType_117".Equals(_CardType)) Then
                            _AuthData2 = byteArrayToString(byteAuthData2)

                        Else
                            _AuthData2 = byteArrayToHexString(byteAuthData2)
                        End If

                    End If


                    ' The target user is found by the numeric AuthNo. A non-numeric AuthNo makes
                    ' Convert.ToInt32 throw, and the method returns 0.
                    Dim userinfo As Device.UserAuth.CUserInfo = UserInfoCollection.ItemByAuthNo(System.Convert.ToInt32(AuthNo))
                    userinfo.UserAuthData.AuthNo = AuthNo
                    userinfo.UserAuthData.AuthData = _AuthData
                    userinfo.UserAuthData.AuthData2 = _AuthData2
                    userinfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                    userinfo.UserAuthData.CardType = _CardType
                    ' The biometric device type is written only for BiometricAuth, so card users
                    ' keep whatever BiometricAuthDeviceType they had before.
                    If userinfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth") Then
                        userinfo.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                Next

                ' Returns the number of AuthUserData elements found, which equals the number of
                ' users updated when no exception occurs.
                Return nodeList.Count

            Catch ex As Exception
                Dim node As Xml.XmlNode = Nothing
                Return 0
            End Try

        End Function

        ''' <summary>ユーザー情報設定</summary>
        ''' <param name="xmlMessage">変換元のXMLメッセージ</param>
        ''' <param name="MessageNamespace">XMLメッセージのNamespace</param>
        ''' <param name="outAuthSetting">[out]変換結果OutPut</param>
        ''' <returns>変換結果可否</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function SetPublicUser(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef outAuthSetting As Device.UserAuth.CAuthSetting) As Boolean

            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsmgr As Xml.XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            ' Parsing happens before the null check and outside the Try, so malformed XML throws
            ' even when outAuthSetting is Nothing.
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            If outAuthSetting Is Nothing Then

                Return False
            End If

            Try
                ' Without an AuthUserSetting element, node is Nothing and reading OuterXml throws.
                ' The Catch then returns False and PublicUserSetting is left unchanged.
                Dim node As Xml.XmlNode = xmlDoc.SelectSingleNode("//AuthUserSetting")
                Dim userinfo As New Device.UserAuth.CUserInfo
                SetUserInfo(node.OuterXml, MessageNamespace, userinfo)

                ' SetUserInfo fills a temporary CUserInfo from the setting's XML. Only the result
                ' of its AuthUserSetting.Copy() is stored as the public-user setting.
                outAuthSetting.PublicUserSetting = userinfo.AuthUserSetting.Copy()


                Return True

            Catch ex As Exception
                Dim node As Xml.XmlNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>ユーザー編集情報設定</summary>
        ''' <param name="xmlMessage">変換元のXMLメッセージ</param>
        ''' <param name="MessageNamespace">XMLメッセージのNamespace</param>
        ''' <param name="fileName">バイナリデータファイル</param>
        ''' <param name="userInfo">[out]変換結果OutPut</param>
        ''' <returns>バイナリデータサイズ</returns> 
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function SetAuthData(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef fileName As String, _
                                          ByVal userInfo As Device.UserAuth.CUserInfo) As Integer

            Dim fs As System.IO.FileStream = Nothing

            ' Number of bytes taken from the file for the current AuthDataType. If the type
            ' matches no case below, it stays 0, the buffer is empty and nothing is read.
            Dim SupportLen As Integer

            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsmgr As Xml.XmlNamespaceManager

            Dim Classbyte() As Byte

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            'userInfo 設定
            Try
                ' Each element is read in order inside one swallowed Try. A missing AuthNo
                ' therefore also skips DeviceAuthMethod and CardType, leaving them as they were.
                userInfo.UserAuthData.AuthNo = xmlDoc.SelectSingleNode("//AuthNo/text()").Value
                userInfo.UserAuthData.DeviceAuthMethod = xmlDoc.SelectSingleNode("//DeviceAuthMethod/text()").Value
                userInfo.UserAuthData.CardType = xmlDoc.SelectSingleNode("//CardType/text()").Value
            Catch ex As Exception

            End Try

            ' The switch uses AuthDataType, which this method never assigns itself. For example,
            ' Felica gives 8 bytes, so a 20-byte file contributes only its first 8 bytes.
            Select Case userInfo.UserAuthData.AuthDataType
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                    SupportLen = 376
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                    SupportLen = 8
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                    SupportLen = 4
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    SupportLen = 272
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                    SupportLen = 272
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                    SupportLen = 272
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                    SupportLen = 16
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                    SupportLen = 16
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple
                    SupportLen = Integer.MaxValue
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android
                    SupportLen = 16
            End Select


            Try
                ' The file is opened read-only with FileShare.Read, so other readers can have it
                ' open at the same time. A missing file is caught silently and AuthData is left
                ' unchanged.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)

                ' New Byte(SupportLen - 1) creates exactly SupportLen bytes, all zero.
                Classbyte = New Byte(SupportLen - 1) {}

                ' The count returned by Read is not checked. A file shorter than SupportLen leaves
                ' the trailing bytes zero, and those zeros appear in the hex text.
                fs.Read(Classbyte, 0, SupportLen)

                ' Uses the same text conversion split as SetUserPackageAuthDataList:
                ' byteArrayToString for ExtraCardType_117 and hex for the rest.
                If ("ExtraCardType_117".Equals(userInfo.UserAuthData.CardType)) Then
                    userInfo.UserAuthData.AuthData = byteArrayToString(Classbyte)
                Else
                    userInfo.UserAuthData.AuthData = byteArrayToHexString(Classbyte)
                End If

                ' Copies the converted string into the type-specific field as well. Multiple has
                ' no case here, so only the generic AuthData field holds its data.
                Select Case userInfo.UserAuthData.AuthDataType
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                        userInfo.UserAuthData.AuthDataBio = userInfo.UserAuthData.AuthData
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                        userInfo.UserAuthData.AuthDataFelica = userInfo.UserAuthData.AuthData
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                        userInfo.UserAuthData.AuthDataMifare = userInfo.UserAuthData.AuthData
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        userInfo.UserAuthData.AuthDataFcfGeneric = userInfo.UserAuthData.AuthData
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                        userInfo.UserAuthData.AuthDataFcfCampus = userInfo.UserAuthData.AuthData
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                        userInfo.UserAuthData.AuthDataSsfc = userInfo.UserAuthData.AuthData
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                        userInfo.UserAuthData.AuthDataLegicPid = userInfo.UserAuthData.AuthData
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                        userInfo.UserAuthData.AuthDataMifarePid = userInfo.UserAuthData.AuthData

                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android
                        userInfo.UserAuthData.AuthDataAndroid = userInfo.UserAuthData.AuthData
                End Select

            Catch ex As Exception
            Finally
                ' Close runs in Finally on both success and failure. Its own exceptions are
                ' swallowed so that they cannot replace the method's result.
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

            ' Returns 0 on every path, whether or not the file was read.
            Return 0

        End Function

#End Region

#Region " AddressSmimeData "

        ''' <summary>Abbr S/MIME設定情報変換</summary>
        ''' <param name="xmlMessage">変換元のXMLメッセージ</param>
        ''' <param name="MessageNamespace">XMLメッセージのNamespace</param>
        ''' <param name="fileName">バイナリデータファイル</param>
        ''' <param name="abbr">[out]変換結果OutPut</param>
        ''' <returns>バイナリデータサイズ</returns> 
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef fileName As String, _
                                            ByVal abbr As Device.Address.CAbbr) As Integer

            Dim fs As System.IO.FileStream = Nothing
            Dim Classbyte() As Byte
            Dim len As Integer
            Dim readLen As Integer

            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsmgr As Xml.XmlNamespaceManager

            ' Reads at most 8192 bytes of certificate. Any longer file contributes only its first
            ' 8192 bytes.
            len = 8192
            Dim CertificationData As String

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)


            Try
            Catch ex As Exception

            End Try

            Try
                ' FileMode.Open with no access argument opens the file for read and write, so a
                ' read-only file fails to open. That failure is caught, and nothing on abbr
                ' changes.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)

                ' New Byte(len) has upper bound 8192, so the buffer holds 8193 bytes. Read fills
                ' at most len of them.
                Classbyte = New Byte(len) {}
                readLen = fs.Read(Classbyte, 0, len)
                ' Trims the buffer to the bytes actually read. For example, a 3000-byte
                ' certificate gives readLen 3000 and a 3000-byte array. An empty file gives ReDim
                ' to -1, which leaves an empty array.
                ReDim Preserve Classbyte(readLen - 1)
                ' The same bytes are stored twice: as hex text in CertificationData and as the raw
                ' array in SmimeSetting.CertData.
                CertificationData = byteArrayToHexString(Classbyte)
                abbr.SendConfiguration.AddressInfo.CertificationData = CertificationData
                abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = Classbyte

                ' The address fields are read only after the file succeeds. A missing element
                ' throws after CertData is already set, leaving the three fields partly filled.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

            ' Returns 0 whether or not the certificate and address fields were set.
            Return 0

        End Function


        ''' <summary>PrgKey S/MIME設定情報変換</summary>
        ''' <param name="xmlMessage">変換元のXMLメッセージ</param>
        ''' <param name="MessageNamespace">XMLメッセージのNamespace</param>
        ''' <param name="fileName">バイナリデータファイル</param>
        ''' <param name="prg">[out]変換結果OutPut</param>
        ''' <returns>バイナリデータサイズ</returns> 
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef fileName As String, _
                                            ByVal prg As Device.Address.CProgramKey) As Integer

            Dim fs As System.IO.FileStream = Nothing
            Dim Classbyte() As Byte
            Dim len As Integer
            Dim readLen As Integer

            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsmgr As Xml.XmlNamespaceManager

            ' This overload is chosen when a CProgramKey is passed. It follows the same 8192-byte
            ' read, trim and dual storage as the CAbbr overload, but writes to prg.
            len = 8192
            Dim CertificationData As String

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)


            Try
            Catch ex As Exception

            End Try

            Try
                ' Opened read-write by default, as in the CAbbr overload. A failure here leaves
                ' prg unchanged and still returns 0.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)

                Classbyte = New Byte(len) {}
                readLen = fs.Read(Classbyte, 0, len)
                ReDim Preserve Classbyte(readLen - 1)
                CertificationData = byteArrayToHexString(Classbyte)
                prg.SendConfiguration.AddressInfo.CertificationData = CertificationData
                prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = Classbyte

                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

            Return 0

        End Function

        ''' <summary>Abbr Photo情報変換</summary>
        ''' <param name="xmlMessage">変換元のXMLメッセージ</param>
        ''' <param name="MessageNamespace">XMLメッセージのNamespace</param>
        ''' <param name="fileName">バイナリデータファイル</param>
        ''' <param name="abbr">[out]変換結果OutPut</param>
        ''' <returns>バイナリデータサイズ</returns> 
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef fileName As String, _
                                            ByVal abbr As Device.Address.CAbbr) As Integer

            Dim fs As System.IO.FileStream = Nothing
            Dim Classbyte() As Byte
            Dim len As Integer
            Dim readLen As Integer

            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsmgr As Xml.XmlNamespaceManager

            ' Photos share the 8192-byte cap. Bytes beyond it are not read.
            len = 8192
            Dim PhotoData As String

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            Try
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)

                Classbyte = New Byte(len) {}
                readLen = fs.Read(Classbyte, 0, len)
                ' Trimming to readLen makes the hex text and PhotoSize describe the same bytes.
                ReDim Preserve Classbyte(readLen - 1)

                PhotoData = byteArrayToHexString(Classbyte)
                abbr.SendConfiguration.AddressInfo.PhotoData = PhotoData
                ' PhotoSize holds the byte count as decimal text. A 5000-byte file gives "5000",
                ' and its hex PhotoData is 10000 characters if two characters are used per byte.
                abbr.SendConfiguration.AddressInfo.PhotoSize = readLen.ToString()
                ' The photo is marked Registered only after the data and size are set. An
                ' exception before this line leaves the previous flag in place.
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered

            Catch ex As Exception
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

            Return 0

        End Function

        ''' <summary>PrgKey S/MIME設定情報変換</summary>
        ''' <param name="xmlMessage">変換元のXMLメッセージ</param>
        ''' <param name="MessageNamespace">XMLメッセージのNamespace</param>
        ''' <param name="fileName">バイナリデータファイル</param>
        ''' <param name="programKey">[out]変換結果OutPut</param>
        ''' <returns>バイナリデータサイズ</returns> 
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef fileName As String, _
                                                  ByVal programKey As Device.Address.CProgramKey) As Integer

            Dim fs As System.IO.FileStream = Nothing
            Dim Classbyte() As Byte
            Dim len As Integer
            Dim readLen As Integer

            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsmgr As Xml.XmlNamespaceManager

            len = 8192
            Dim CertificationData As String

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)


            Try
            Catch ex As Exception

            End Try

            ' Performs the same steps as the SetAbbrSmime overload that takes a CProgramKey: read
            ' up to 8192 bytes, store them as hex and raw bytes, then copy AddressType, AddressNo
            ' and AddressKind.
            Try
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)

                Classbyte = New Byte(len) {}
                readLen = fs.Read(Classbyte, 0, len)
                ReDim Preserve Classbyte(readLen - 1)
                CertificationData = byteArrayToHexString(Classbyte)
                programKey.SendConfiguration.AddressInfo.CertificationData = CertificationData
                programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = Classbyte

                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

            Return 0

        End Function


        ''' <summary>ProgramPageNameInf 情報設定</summary>
        ''' <param name="xmlMessage">変換元のXMLメッセージ</param>
        ''' <param name="MessageNamespace">XMLメッセージのNamespace</param>
        ''' <param name="ProgramPageNameInf">[out]変換結果OutPut</param>
        ''' <returns>変換結果可否</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, _
                                 ByVal MessageNamespace As String, _
                                 ByRef ProgramPageNameInf As Device.Address.Parameter.CProgramPageNameInf) As Boolean


            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsmgr As Xml.XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            ' Parse errors are not caught and reach the caller instead of producing a False
            ' result.
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlDocPageName As New Xml.XmlDocument
            Dim StrAuthName1 As String = ""

            ' ProgramKeyPerPage is assigned before the list check. A False return caused by a
            ' missing ProgramPageNameList still leaves this value updated.
            Try
                '総和
                ProgramPageNameInf.ProgramKeyPerPage = xmlDoc.SelectSingleNode("//ProgramKeyPerPage/text()").Value
                ' Only the presence of ProgramPageNameList is checked. Its contents are not
                ' searched directly.
                Dim setnode As Xml.XmlNode = xmlDoc.SelectSingleNode("//ProgramPageNameList")
                If setnode Is Nothing Then
                    Return False
                End If
                Dim listCount As Integer = 0
                ' The list is replaced before the loop. If an entry fails partway through, the
                ' list keeps only the entries added before the failure.
                ProgramPageNameInf.ProgramPageNameList = Nothing
                ProgramPageNameInf.ProgramPageNameList = New Device.Address.Parameter.CProgramPageNameList

                ' Searches the whole message, so ProgramPageName elements outside
                ' ProgramPageNameList are also collected.
                Dim nodeList As Xml.XmlNodeList = xmlDoc.SelectNodes("//ProgramPageName")
                Dim userInfo As Device.Address.Parameter.CProgramPageName
                For Each node As Xml.XmlNode In nodeList
                    userInfo = New Device.Address.Parameter.CProgramPageName
                    userInfo.SetDefault(False)
                    ' Reusing xmlDocPageName is possible because LoadXml replaces its previous
                    ' content. Each search below then sees only the current entry. A missing Index
                    ' throws, and the method returns False.
                    xmlDocPageName.LoadXml(node.OuterXml)
                    userInfo.Index = xmlDocPageName.SelectSingleNode("//Index/text()").Value
                    ' An entry with a Name text node is treated as registered and IsEntry is set
                    ' to True. For an empty or missing Name, IsEntry keeps whatever
                    ' SetDefault(False) gave it.
                    If (xmlDocPageName.SelectSingleNode("//Name/text()") IsNot Nothing) Then
                        userInfo.Name = xmlDocPageName.SelectSingleNode("//Name/text()").Value
                        userInfo.IsEntry = True
                        userInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        ' An entry without a name is stored with an empty name and NotRegistered,
                        ' so it still takes its place in the list.
                        userInfo.Name = ""
                        userInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End If
                    ProgramPageNameInf.ProgramPageNameList.Add(userInfo)
                    listCount = listCount + 1
                Next

                ' True means the page-name list was rebuilt from every ProgramPageName element
                ' without an exception.
                Return True

            Catch ex As Exception
                Dim node As Xml.XmlNode = Nothing
                Return False
            End Try

        End Function

#End Region

#Region "Other"
        ''' <summary>添付データファイル作成</summary>
        ''' <param name="fileName">バイナリデータファイル</param>
        ''' <param name="strAttachData">バイナリデータ(16進数文字列)</param>
        ''' <param name="outDataSize">[out]データサイズ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim fs As System.IO.FileStream = Nothing
            Dim b() As Byte

            Try

                ' The hex text is converted by hexStringToByteArray. If the conversion throws, the
                ' method returns False before any file is created.
                b = hexStringToByteArray(strAttachData)
                ' outDataSize is set before the file is opened. If the create or write fails, it
                ' already holds the byte count while the method returns False.
                outDataSize = b.Length

                ' FileMode.Create makes a new file or truncates an existing one, so earlier
                ' contents are fully replaced.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(b, 0, b.Length)

                Return True

            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function
        ''' <summary>添付データファイル作成</summary>
        ''' <param name="fileName">バイナリデータファイル</param>
        ''' <param name="strAttachData">バイナリデータ(16進数文字列)</param>
        ''' <param name="outDataSize">[out]データサイズ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        Public Shared Function MakeAttachDataFileExtraCardType_117(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim fs As System.IO.FileStream = Nothing
            Dim b() As Byte

            Try

                ' This variant converts the string with StringToByteArray instead of hex. It pairs
                ' with the byteArrayToString path used for ExtraCardType_117 elsewhere in this
                ' document.
                b = StringToByteArray(strAttachData)
                outDataSize = b.Length

                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(b, 0, b.Length)

                Return True

            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function

        ''' <summary>添付データファイル作成</summary>
        ''' <param name="fileName">バイナリデータファイル</param>
        ''' <param name="byteAttachData">バイナリデータ</param>
        ''' <param name="outDataSize">[out]データサイズ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal byteAttachData() As Byte, ByRef outDataSize As Integer) As Boolean

            Dim fs As System.IO.FileStream = Nothing

            Try


                ' A null array throws here. The Catch returns False before any file is touched.
                outDataSize = byteAttachData.Length

                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(byteAttachData, 0, byteAttachData.Length)

                Return True

            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function
        ''' <summary>添付データファイル作成</summary>
        ''' <param name="fileName">バイナリデータファイル</param>
        ''' <param name="strAttachData">バイナリデータ(16進数文字列)</param>
        ''' <param name="outDataSize">[out]データサイズ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        Public Shared Function MakeAttachDataFile_IconData(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim fs As System.IO.FileStream = Nothing

            Dim byteAttachData() As Byte
            ' The Base64 decode runs outside the Try, so invalid Base64 raises FormatException to
            ' the caller rather than returning False.
            With New System.IO.MemoryStream(System.Convert.FromBase64String(strAttachData))
                byteAttachData = .ToArray
                ' After decoding, the steps match the other writers: set outDataSize, create or
                ' truncate the file, write every byte, and close it in Finally.
                Try
                    outDataSize = byteAttachData.Length

                    fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                    fs.Write(byteAttachData, 0, byteAttachData.Length)

                    Return True

                Catch ex As Exception
                    Return False
                Finally
                    If fs IsNot Nothing Then
                        Try
                            fs.Close()
                        Catch ex As Exception
                        End Try
                        fs = Nothing
                    End If
                End Try
            End With

        End Function

#End Region

#End Region

    End Class

End Namespace
