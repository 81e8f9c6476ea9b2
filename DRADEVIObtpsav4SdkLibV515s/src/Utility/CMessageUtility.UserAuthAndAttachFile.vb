' Parses device reply XML messages into setting objects, and moves authentication, certificate and
' photo data between files and hex text. Each Set method loads the message into its own
' XmlDocument, registers MessageNamespace under prefix "m", and finds elements with "//" XPath
' searches of the whole document. Authentication data comes either from Base64 text in the message
' or from a file, is cut or zero-padded to a length chosen from the auth method, card type or
' biometric device type, and is stored as hex by byteArrayToHexString. Certificate and photo files
' are read up to 8192 bytes into hex and byte fields of the address info.
' SetUserPackageAuthDataList does not add entries; it changes the ones ItemByAuthNo finds, so its
' collection must already hold them, as SetUserList fills one. MakeAttachDataFile goes the other
' way, writing hex text or bytes to a file and deleting that file when the write fails.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Language
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Scan

Namespace Utility

    Partial Public Class CMessageUtility

#Region " IFax "

        ''' <summary>
        ''' IFax情報設定
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="ifax">情報出力先</param>
        ''' <returns>有：True 、無：False</returns>
        ''' <remarks></remarks>
        Public Shared Function SetIFax(ByVal xmlMessage As String _
                                            , ByVal MessageNamespace As String _
                                            , ByRef ifax As CPermanentIfax _
                                            ) As Boolean

            ' With XmlResolver set to Nothing before LoadXml, DTDs and external entities named in
            ' the message are not fetched. Every loader in this class sets it the same way before
            ' parsing.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNSMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)
            Dim objtmp As Object
            Dim xs As System.Xml.Serialization.XmlSerializer
            Dim Node As XmlNode
            ' Only the first Ifax element anywhere in the message is used. If there is none, Node
            ' is Nothing and Node.OuterXml throws NullReferenceException to the caller, since this
            ' method has no Try.
            Node = xmlDoc.SelectSingleNode("//Ifax")
            ' The Ifax element's outer XML, tag included, is deserialized. It must therefore match
            ' the root element the serializer expects for CPermanentIfax, or Deserialize throws
            ' InvalidOperationException.
            xs = New System.Xml.Serialization.XmlSerializer(GetType(CPermanentIfax))
            objtmp = xs.Deserialize(New System.IO.StringReader(Node.OuterXml))
            ' ifax is replaced only on the True path. On the False path the caller's reference
            ' keeps whatever it held before.
            If Not objtmp Is Nothing Then
                ifax = CType(objtmp, CPermanentIfax)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region " AuthUserSetting "


        ''' <summary>
        ''' ユーザーリスト設定
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="UserInfoCollection">情報出力先</param>
        ''' <returns>件数</returns>
        ''' <remarks></remarks>
        Public Shared Function SetUserList(ByVal xmlMessage As String _
                                            , ByVal MessageNamespace As String _
                                            , ByRef UserInfoCollection As CUserInfoCollection _
                                            ) As Integer

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNSMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            ' This check runs after LoadXml, so malformed XML still throws XmlException even when
            ' the collection is Nothing. With Nothing, 0 is returned and no node is read.
            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Try
                Dim Node As XmlNode
                Dim UserInfoList As XmlNodeList

                ' The "//" search returns every AuthUserSetting element at any depth, in document
                ' order, and each one becomes one added entry.
                UserInfoList = xmlDoc.SelectNodes("//AuthUserSetting")

                For Each Node In UserInfoList
                    Dim UserInfo As New CUserInfo
                    ' A new CUserInfo is made for each node, and SetUserInfo fills it from that
                    ' one node's XML with the same namespace. The Copy result is what goes into
                    ' the collection.
                    SetUserInfo(Node.OuterXml, MessageNamespace, UserInfo)
                    UserInfoCollection.Add(UserInfo.Copy)
                Next

                ' The count is of AuthUserSetting nodes found. A failure part way skips this line,
                ' so the exception goes to the caller while the entries added before the failure
                ' stay in the collection.
                Return UserInfoList.Count
            Catch ex As Exception
                Dim Node As XmlNode = Nothing
                ' Throw with no operand rethrows the same exception with its original stack trace,
                ' so the caller sees the real failure point.
                Throw
            Finally

            End Try
        End Function

#End Region

#Region " AuthUserData "

        ''' <summary>
        ''' AuthData設定
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="UserInfoCollection">情報出力先</param>
        ''' <returns>件数</returns>
        ''' <remarks>GetAdminSetting(GetUserRegistrationInf)で使用</remarks>
        Public Shared Function SetUserPackageAuthDataList( _
                                           ByVal _AuthMethod As String _
                                         , ByVal _CardType As String _
                                         , ByVal xmlMessage As String _
                                         , ByVal MessageNamespace As String _
                                         , ByRef UserInfoCollection As CUserInfoCollection _
                                         , ByVal sBioType As String _
                                            ) As Integer

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNSMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            ' As in SetUserList, parsing comes first. A Nothing collection returns 0 only after
            ' the XML has loaded without error.
            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Dim xmlAuthDateNo As String
            Dim xmlAuthData As String = ""
            Dim xmlAuthData2 As String = ""
            Dim xmlAuthDateOrg As Byte()
            Dim xmlAuthData2Org As Byte()
            Dim AuthDateSize As Integer

            Try

                ' The byte length every decoded value is fitted to comes from the auth method, and
                ' for cards from the card type. AuthDateSize stays 0 for any other method or an
                ' unlisted card type, and fitting to 0 leaves an empty array.
                Select Case _AuthMethod
                    Case "BiometricAuth"
                        'AuthDateSize
                        Select Case sBioType
                            Case "Au101"
                                ' Example: sBioType "Au102" gives 536. Any other value, Nothing
                                ' included, falls to 376.
                                AuthDateSize = 376
                            Case "Au102"
                                AuthDateSize = 536
                            Case Else
                                AuthDateSize = 376
                        End Select

                    Case "CardAuth"
                        'AuthDateSize
                        If "Felica".Equals(_CardType) Then
                            AuthDateSize = 8
                        ElseIf "Mifare".Equals(_CardType) Then
                            AuthDateSize = 4
                        ElseIf "Hid".Equals(_CardType) Then
                            AuthDateSize = 16
                        ElseIf "HidIClass".Equals(_CardType) Then
                            AuthDateSize = 16
                        ElseIf "FcfGeneral".Equals(_CardType) Then
                            AuthDateSize = 272
                        ElseIf "FcfCampus".Equals(_CardType) Then
                            AuthDateSize = 272
                        ElseIf "Ssfc".Equals(_CardType) Then
                            AuthDateSize = 272
                        ElseIf "LegicPid".Equals(_CardType) Then
                            AuthDateSize = 16
                        ElseIf "MifarePid".Equals(_CardType) Then
                            AuthDateSize = 16
                        ElseIf "FelicaPrivate".Equals(_CardType) Then
                            AuthDateSize = 16
                        End If

                End Select

                ' Each AuthUserData element found anywhere in the message is one record to apply
                ' to an existing entry.
                Dim AuthDataList As XmlNodeList = xmlDoc.SelectNodes("//AuthUserData")

                For Each Node As XmlNode In AuthDataList
                    Dim xmlDocOne As New XmlDocument
                    ' Each element is reloaded into its own document, so the "//AuthNo" and
                    ' "//AuthData" searches below see only this record and not the whole message.
                    xmlDocOne.LoadXml(Node.OuterXml)
                    ' Both strings are reset each pass, so a record without AuthData or AuthData2
                    ' stores "" and does not carry the previous record's value.
                    xmlAuthData = ""
                    xmlAuthData2 = ""
                    ' AuthNo is required. Without it, Value is read from Nothing and the exception
                    ' goes to the caller.
                    xmlAuthDateNo = xmlDocOne.SelectSingleNode("//AuthNo/text()").Value

                    If Not xmlDocOne.SelectSingleNode("//AuthData/text()") Is Nothing Then
                        xmlAuthData = xmlDocOne.SelectSingleNode("//AuthData/text()").Value
                        ' Text that is not valid Base64 throws here. The exception goes to the
                        ' caller, while entries before this one are already updated.
                        xmlAuthDateOrg = System.Convert.FromBase64String(xmlAuthData)
                        ' The decoded bytes are fitted to AuthDateSize. Example: for Felica (8),
                        ' 10 decoded bytes keep the first 8, and 5 decoded bytes gain 3 trailing
                        ' zero bytes.
                        ReDim Preserve xmlAuthDateOrg(AuthDateSize - 1)
                        xmlAuthData = byteArrayToHexString(xmlAuthDateOrg)
                    End If

                    ' AuthData2 goes through the same Base64 decode and fit with the same
                    ' AuthDateSize, and a Base64 error here propagates the same way.
                    If Not xmlDocOne.SelectSingleNode("//AuthData2/text()") Is Nothing Then
                        xmlAuthData2 = xmlDocOne.SelectSingleNode("//AuthData2/text()").Value
                        xmlAuthData2Org = System.Convert.FromBase64String(xmlAuthData2)
                        ReDim Preserve xmlAuthData2Org(AuthDateSize - 1)
                        xmlAuthData2 = byteArrayToHexString(xmlAuthData2Org)
                    End If

                    '情報出力先
                    Dim tmpInfo As CUserInfo = UserInfoCollection.ItemByAuthNo(System.Convert.ToInt32(xmlAuthDateNo))
                    ' The fields are written onto the entry ItemByAuthNo returned for this AuthNo,
                    ' so existing users are updated and none are added. AuthNo text must parse as
                    ' Int32, because Convert.ToInt32 throws FormatException otherwise.
                    tmpInfo.UserAuthData.AuthNo = xmlAuthDateNo
                    tmpInfo.UserAuthData.AuthData = xmlAuthData
                    tmpInfo.UserAuthData.AuthData2 = xmlAuthData2
                    tmpInfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                    tmpInfo.UserAuthData.CardType = _CardType
                    ' BiometricAuthDeviceType is written only for biometric records. For card
                    ' records the entry keeps whatever value it already had.
                    If (tmpInfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth")) Then
                        tmpInfo.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                Next

                ' The count is of AuthUserData elements processed, which equals the number of
                ' updates made when every record succeeds.
                Return AuthDataList.Count
            Catch ex As Exception
                Dim Node As XmlNode = Nothing
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' パブリックユーザー設定
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="outAuthSetting">情報出力先</param>
        ''' <returns>成功：True 、失敗：False</returns>
        ''' <remarks></remarks>
        Public Shared Function SetPublicUser(ByVal xmlMessage As String _
                                            , ByVal MessageNamespace As String _
                                            , ByRef outAuthSetting As CAuthSetting _
                                            ) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNSMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            ' The False return for a Nothing target comes only after the message has parsed.
            ' Malformed XML still throws from LoadXml, which is outside the Try.
            If outAuthSetting Is Nothing Then
                Return False
            End If

            Dim Node As XmlNode

            Try
                ' Only the first AuthUserSetting element is used. With none, Node.OuterXml throws
                ' and the catch turns that into False.
                Node = xmlDoc.SelectSingleNode("//AuthUserSetting")
                Dim UserInfo As New CUserInfo
                SetUserInfo(Node.OuterXml, MessageNamespace, UserInfo)
                ' Only the AuthUserSetting part of the parsed user is kept, as a Copy, in
                ' PublicUserSetting. The rest of the CUserInfo is dropped.
                outAuthSetting.PublicUserSetting = UserInfo.AuthUserSetting.Copy
                Return True
            Catch ex As Exception
                Node = Nothing
                ' Any failure in the Try, whether a missing node or an error in SetUserInfo, is
                ' discarded and reported only as False. outAuthSetting is then left unchanged.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' AuthData設定
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="fileName"></param>
        ''' <param name="userInfo">情報出力先</param>
        ''' <returns>件数</returns>
        ''' <remarks></remarks>
        Public Shared Function SetAuthData(ByVal xmlMessage As String _
                                            , ByVal MessageNamespace As String _
                                            , ByRef fileName As String _
                                            , ByVal userInfo As CUserInfo _
                                            ) As Integer

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNSMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            '各項目をセット
            Try
                ' The three fields are set in order inside one Try. If an element is missing, the
                ' fields before it are set, the later ones keep their old values, and no error is
                ' reported.
                userInfo.UserAuthData.AuthNo = xmlDoc.SelectSingleNode("//AuthNo/text()").Value
                userInfo.UserAuthData.DeviceAuthMethod = xmlDoc.SelectSingleNode("//DeviceAuthMethod/text()").Value
                userInfo.UserAuthData.CardType = xmlDoc.SelectSingleNode("//CardType/text()").Value
            Catch ex As Exception

            End Try

            'AuthDataSizeを取得
            Dim AuthDateSize As Integer
            ' The size comes from AuthDataType. Bio is 536 for Au102 and 376 otherwise, and
            ' UNDEFINED or any unlisted type leaves the size at 0, which makes AuthData "".
            Select Case userInfo.UserAuthData.AuthDataType
                Case CUserAuthData.AuthDataTypeEnum.Biometric
                    ' The literal-first Equals gives 376 when BiometricAuthDeviceType is Nothing.
                    If "Au102".Equals(userInfo.UserAuthData.BiometricAuthDeviceType) Then
                        AuthDateSize = 536
                    Else
                        AuthDateSize = 376
                    End If
                Case CUserAuthData.AuthDataTypeEnum.Felica
                    AuthDateSize = 8
                Case CUserAuthData.AuthDataTypeEnum.Mifare
                    AuthDateSize = 4
                    'ver.S.AFES2.0 QVニーズ2190
                Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    AuthDateSize = 272
                Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                    AuthDateSize = 272
                Case CUserAuthData.AuthDataTypeEnum.Ssfc
                    AuthDateSize = 272
                Case CUserAuthData.AuthDataTypeEnum.LegicPid
                    AuthDateSize = 16
                Case CUserAuthData.AuthDataTypeEnum.MifarePid
                    'ver.S.AFES2.0 QVニーズ2190 Mifare Nid 対応
                    AuthDateSize = 16
                Case CUserAuthData.AuthDataTypeEnum.None

            End Select

            Dim fs As FileStream = Nothing

            Try

                ' The file is opened read-only with FileShare.Read, so other readers may have it
                ' open, but an open writer makes this fail and return 0.
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)

                ' Declaring abyData(AuthDateSize - 1) gives exactly AuthDateSize zero-filled
                ' bytes. A size of 0 gives an empty array, and AuthData is then built from no
                ' bytes.
                Dim abyData(AuthDateSize - 1) As Byte

                ' The count returned by Read is not used. If the file is shorter than
                ' AuthDateSize, the tail stays zero: a 4-byte file read for Felica (8) leaves
                ' bytes 4 to 7 as 0.
                fs.Read(abyData, 0, AuthDateSize)

                userInfo.UserAuthData.AuthData = byteArrayToHexString(abyData)
                ' The same hex is also copied to the property for the data type. For None or any
                ' type not listed, only AuthData is set.
                Select Case userInfo.UserAuthData.AuthDataType
                    Case CUserAuthData.AuthDataTypeEnum.Biometric
                        userInfo.UserAuthData.AuthDataBio = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.Felica
                        userInfo.UserAuthData.AuthDataFelica = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.Mifare
                        userInfo.UserAuthData.AuthDataMifare = userInfo.UserAuthData.AuthData
                        'ver.S.AFES2.0 QVニーズ2190
                    Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        userInfo.UserAuthData.AuthDataFcfGeneric = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                        userInfo.UserAuthData.AuthDataFcfCampus = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.Ssfc
                        userInfo.UserAuthData.AuthDataSsfc = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.LegicPid
                        userInfo.UserAuthData.AuthDataLegicPid = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.MifarePid
                        'ver.S.AFES2.0 QVニーズ2190 Mifare Nid 対応
                        userInfo.UserAuthData.AuthDataMifarePid = userInfo.UserAuthData.AuthData
                End Select
                ' The result is 1 after the data is stored and 0 for any exception, such as a
                ' missing file. The exception itself is not passed on.
                Return 1
            Catch ex As Exception
                Return 0
            Finally
                ' Errors from Close are swallowed so they cannot replace the 1 or 0 already
                ' chosen.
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

#Region " AbbrSmime "

        ''' <summary>
        ''' Abbr（S/MIME）情報設定
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="fileName"></param>
        ''' <param name="abbr">情報出力先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String _
                                            , ByVal MessageNamespace As String _
                                            , ByRef fileName As String _
                                            , ByVal abbr As CAbbr _
                                            ) As Integer

            Dim xmlNSMgr As XmlNamespaceManager
            Dim strtmp As String

            Dim fs As FileStream = Nothing
            Dim lFileLength As Integer
            Dim byteData As Byte()

            ' &H2000 is 8192, the most bytes taken from the file. Anything beyond that is never
            ' read.
            Const MAX_CERT_SIZE As Integer = &H2000

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            'Namespace
            xmlNSMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            'AddressType,AddressNo,AddressKind
            Try

            Catch ex As Exception

            End Try

            'CertificationData
            Try
                ' FileStream(path, FileMode.Open) asks for read/write access, so a file that is
                ' read-only or locked by another writer fails to open.
                fs = New FileStream(fileName, FileMode.Open)

                ' ReDim byteData(MAX_CERT_SIZE) makes 8193 elements, and the Read below fills at
                ' most the first 8192.
                ReDim byteData(MAX_CERT_SIZE)
                lFileLength = fs.Read(byteData, 0, MAX_CERT_SIZE)
                ' The array is trimmed to the bytes actually read. Example: a 1500-byte file gives
                ' 1500 bytes, and a 20000-byte file keeps its first 8192. An empty file reads 0
                ' and ReDim to -1 leaves an empty array.
                ReDim Preserve byteData(lFileLength - 1)

                strtmp = byteArrayToHexString(byteData)

                ' The certificate is stored twice: as hex text in CertificationData and as raw
                ' bytes in SmimeSetting.CertData.
                abbr.SendConfiguration.AddressInfo.CertificationData = strtmp

                abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = byteData
                ' The address fields are read after the certificate is stored. A missing element
                ' throws NullReferenceException after CertificationData and CertData are already
                ' set.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception
                ' In this CAbbr overload any error is rethrown. No Return is reached, so a normal
                ' exit returns the Integer default 0.
                Throw
            Finally
                If Not fs Is Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception

                    End Try
                    fs = Nothing
                End If

            End Try

        End Function

        ''' <summary>
        ''' ProgramKey（S/MIME）情報設定
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="fileName"></param>
        ''' <param name="prg">情報出力先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String _
                                            , ByVal MessageNamespace As String _
                                            , ByRef fileName As String _
                                            , ByVal prg As CProgramKey _
                                            ) As Integer

            Dim xmlNSMgr As XmlNamespaceManager
            Dim strtmp As String

            Dim fs As FileStream = Nothing
            Dim lFileLength As Integer
            Dim byteData As Byte()

            Const MAX_CERT_SIZE As Integer = &H2000

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            'Namespace
            xmlNSMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            'AddressType,AddressNo,AddressKind
            Try

            Catch ex As Exception

            End Try

            'CertificationData
            Try
                ' This CProgramKey overload reads the file in the same way as the CAbbr one: at
                ' most 8192 bytes, trimmed to the count read.
                fs = New FileStream(fileName, FileMode.Open)

                ReDim byteData(MAX_CERT_SIZE)
                lFileLength = fs.Read(byteData, 0, MAX_CERT_SIZE)
                ReDim Preserve byteData(lFileLength - 1)

                strtmp = byteArrayToHexString(byteData)

                prg.SendConfiguration.AddressInfo.CertificationData = strtmp

                prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = byteData
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                ' Unlike the CAbbr overload, the empty catch below swallows errors. A missing file
                ' or element leaves prg filled up to the failing step, and the call still returns
                ' the default 0.
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception

            Finally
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

#Region " AbbrPhoto "

        ''' <summary>
        '''     Abbr(PHOTO)ファイルアップロード
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="fileName">    ファイル名
        ''' </param>
        ''' <param name="abbr">       情報
        ''' </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String _
                                            , ByVal MessageNamespace As String _
                                            , ByRef fileName As String _
                                            , ByVal abbr As CAbbr _
                                            ) As Integer

            Dim xmlNSMgr As XmlNamespaceManager

            Dim strtmp As String
            Dim fs As FileStream = Nothing

            Dim lFileLength As Integer
            Dim byteData As Byte()

            Const MAX_CERT_SIZE As Integer = &H2000

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            'Namespace
            xmlNSMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            '写真データ
            Try
                ' The photo is opened and read just as the certificate is, so the same 8192-byte
                ' limit and read/write open apply.
                fs = New FileStream(fileName, FileMode.Open)

                ReDim byteData(MAX_CERT_SIZE)
                lFileLength = fs.Read(byteData, 0, MAX_CERT_SIZE)
                ReDim Preserve byteData(lFileLength - 1)
                strtmp = byteArrayToHexString(byteData)

                abbr.SendConfiguration.AddressInfo.PhotoData = strtmp
                ' PhotoSize is the byte count kept, written as a decimal string; a 1500-byte photo
                ' gives "1500" and one over 8192 bytes gives "8192".
                abbr.SendConfiguration.AddressInfo.PhotoSize = lFileLength.ToString
                ' The three photo fields are all set only after the file read succeeds. On a
                ' failure none change, the empty catch hides the error, and the result is the
                ' default 0.
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = EEditFlag.Registered

            Catch ex As Exception

            Finally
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

#Region " ProgramKeySmime "

        ''' <summary>
        ''' ProgramKey（S/MIME）情報設定
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="fileName"></param>
        ''' <param name="programKey">情報出力先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String _
                                             , ByVal MessageNamespace As String _
                                             , ByRef fileName As String _
                                             , ByVal programKey As CProgramKey _
                                             ) As Integer

            Dim xmlNSMgr As XmlNamespaceManager
            Dim strtmp As String

            Dim fs As FileStream = Nothing
            Dim lFileLength As Integer
            Dim byteData As Byte()

            Const MAX_CERT_SIZE As Integer = &H2000

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            'Namespace
            xmlNSMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)
            Try

            Catch ex As Exception

            End Try

            'CertificationData
            Try
                ' Same sequence as the CProgramKey overload of SetAbbrSmime: the read is capped at
                ' 8192 bytes and trimmed, hex and raw bytes are stored, then the address fields.
                ' Errors are swallowed and the result is 0.
                fs = New FileStream(fileName, FileMode.Open)

                ReDim byteData(MAX_CERT_SIZE)
                lFileLength = fs.Read(byteData, 0, MAX_CERT_SIZE)
                ReDim Preserve byteData(lFileLength - 1)

                strtmp = byteArrayToHexString(byteData)

                programKey.SendConfiguration.AddressInfo.CertificationData = strtmp

                programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = byteData
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception

            Finally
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

#Region " ProgramPageNameInf "

        '/// <summary>
        '/// Programキー ページ名称 情報設定
        '/// </summary>
        '/// <param name="xmlMessage">対象XML</param>
        '/// <param name="MessageNamespace">対象ネームスペース</param>
        '/// <param name="ProgramPageNameInf">Programキー情報出力先</param>
        '/// <returns>有：True 、無：False</returns>
        Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramPageNameInf As CProgramPageNameInf) As Boolean

            Dim xmlDoc As XmlDocument = New XmlDocument

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNSMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            'Programキー ページ名称 設定XML格納用XMLDocument
            Dim programPageNameInfDoc As XmlDocument = New XmlDocument

            Dim strTemp As String = ""

            Try
                ' ProgramKeyPerPage is set before the list is checked. If its element is missing,
                ' the NullReferenceException goes to the catch and the list is not touched.
                ProgramPageNameInf.ProgramKeyPerPage = xmlDoc.SelectSingleNode("//ProgramKeyPerPage/text()").Value

                'プログラムキー ページ名称 情報のノードを取得
                Dim ProgramPageNameListNode As XmlNode = xmlDoc.SelectSingleNode("//ProgramPageNameList")

                ' Without a ProgramPageNameList element the result is False, with
                ' ProgramKeyPerPage already updated and the old list kept.
                If ProgramPageNameListNode Is Nothing Then
                    Return False
                End If
                '初期化
                Dim serialNo As Integer = 0
                ProgramPageNameInf.ProgramPageNameList = Nothing
                ' The old list is replaced by a new one, so pages from an earlier call are never
                ' mixed with these.
                ProgramPageNameInf.ProgramPageNameList = New CProgramPageNameList

                'プログラムキーをListに格納
                Dim ProgramPageNameNodeList As XmlNodeList = xmlDoc.SelectNodes("//ProgramPageName")

                For Each Node As XmlNode In ProgramPageNameNodeList
                    Dim ProgramPageName As New CProgramPageName
                    ProgramPageName.SetDefault(False)
                    ' One XmlDocument is reused, and LoadXml replaces its contents on each pass,
                    ' so the "//Index" and "//Name" searches see only the current page.
                    programPageNameInfDoc.LoadXml(Node.OuterXml)
                    '内容をセット
                    ProgramPageName.Index = programPageNameInfDoc.SelectSingleNode("//Index/text()").Value
                    ' A page with a Name text is marked IsEntry and Registered. A page without one
                    ' gets Name "" and NotRegistered, and IsEntry is not assigned on that branch.
                    If Not programPageNameInfDoc.SelectSingleNode("//Name/text()") Is Nothing Then
                        ProgramPageName.Name = programPageNameInfDoc.SelectSingleNode("//Name/text()").Value
                        ProgramPageName.IsEntry = True
                        ProgramPageName.EditFlag = EEditFlag.Registered
                    Else
                        ProgramPageName.Name = ""
                        ProgramPageName.EditFlag = EEditFlag.NotRegistered
                    End If

                    ProgramPageNameInf.ProgramPageNameList.Add(ProgramPageName)
                    serialNo += 1
                Next

                Return True

            Catch ex As Exception
                ' The exception is swallowed, and because no Return runs on this path the Boolean
                ' default False is returned.
                Dim Node As XmlNode = Nothing
            End Try

        End Function

#End Region

#Region " "

        ''' <summary>
        ''' アタッチデータのファイルを作成する
        ''' </summary>
        ''' <param name="fileName">ファイルパス</param>
        ''' <param name="strAttachData">16進文字列データ</param>
        ''' <param name="outDataSize">出力サイズ</param>
        ''' <returns>True=成功、False=失敗</returns>
        ''' <remarks>
        '''     ファイル作成に失敗した場合は、作成途中で中止されたデータを保存しないように
        '''     作成途中のファイルは消滅しなくてはならない
        ''' </remarks>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim dataByte As Byte()

            Try
                ' Text that hexStringToByteArray cannot convert gives False, with no file created
                ' and outDataSize unchanged.
                dataByte = hexStringToByteArray(strAttachData)
            Catch ex As Exception
                Return False
            End Try

            ' The byte overload sets outDataSize before the file is written, so it holds the byte
            ' count even when writing then fails, and it leaves no file behind after a failure.
            Return MakeAttachDataFile(fileName, dataByte, outDataSize)

        End Function

        '---------------------------------------------------------------------------
        ' 
        ' Function    MakeAttachDataFile    :アタッチファイル作成
        ' 
        ' Explain    ★機能
        '     byte型配列をファイルとしてSAVE
        '   
        ' Arguments    string filename    : ファイルパス
        '            byte[] byteAttachData: バイトデータ
        '            int    outDataSize  : 出力サイズ
        ' 
        ' Returns    True=成功、False=失敗
        ' 
        '---------------------------------------------------------------------------
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal byteAttachData As Byte(), ByRef outDataSize As Integer) As Boolean

            Dim fs As FileStream = Nothing

            Try
                ' outDataSize is set before the file is opened. A Nothing array throws here
                ' instead, is caught, and gives False with no file touched.
                outDataSize = byteAttachData.Length

                ' FileMode.Create makes a new file or truncates an existing one to zero length
                ' before writing.
                fs = New FileStream(fileName, FileMode.Create)

                fs.Write(byteAttachData, 0, byteAttachData.Length)

                ' Finally still runs before True is returned, and its Close flushes the written
                ' bytes to the file.
                Return True
            Catch ex As Exception
                ' The stream is closed before File.Delete, because an open handle would block the
                ' delete, so a part-written file is not left behind. If the constructor itself
                ' failed, fs is Nothing and nothing is deleted.
                If Not fs Is Nothing Then
                    Try
                        fs.Close()
                    Catch ex2 As Exception

                    End Try
                    ' Setting fs to Nothing here stops the Finally block from closing the same
                    ' stream a second time.
                    fs = Nothing
                    Try
                        File.Delete(fileName)
                    Catch ex2 As Exception

                    End Try
                End If
                Return False
            Finally
                ' On the success path the stream is closed only here. In the failure path it was
                ' already closed and set to Nothing, so this block does nothing.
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
