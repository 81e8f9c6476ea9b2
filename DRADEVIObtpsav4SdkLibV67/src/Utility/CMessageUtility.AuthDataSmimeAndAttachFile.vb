' Moves authentication and address-book data between device XML messages, binary files and the SDK
' data objects. The read side decodes Base64 or file bytes, forces them to a per-type byte length
' and stores them as text on CUserInfo, CAbbr or CProgramKey objects; the write side turns text or
' Base64 back into bytes in an overwritten file. The byte-to-text helpers are chosen by card type:
' ExtraCardType_117 goes through byteArrayToString and StringToByteArray, and every other type
' goes through the hex-string helpers. Most methods swallow their exceptions, so a partly filled
' target object or a False/0 result is how failure shows.
Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography.X509Certificates
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common


Namespace Utility
    Partial Public Class CMessageUtility

        ''**************************************************************************************************
        ''*  Method     : SetUserPackageAuthDataList
        ''*  Description: 本体で取得したリストパッケージを認証情報構造体に設定する。
        ''**************************************************************************************************
        Public Shared Function SetUserPackageAuthDataList(_AuthMethod As String, _CardType As String, xmlMessage As String, MessageNamespace As String, ByRef UserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal sBioType As String) As Integer

            'XmlDocumentオブジェクト生成
            Dim messageDom As New XmlDocument
            ' Each method in this file builds a namespace manager with the "m" prefix; the XPath
            ' queries below use unprefixed names.
            Dim oNsmgr As XmlNamespaceManager

            'XmlDocumentオブジェクトへの読み込み
            messageDom.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクト生成
            oNsmgr = New XmlNamespaceManager(messageDom.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            ' The message is parsed before this check, so malformed XML throws to the caller even
            ' when the collection is Nothing.
            If (UserInfoCollection Is Nothing) Then
                Return 0
            End If

            ' The target length each decoded value is padded or cut to. It stays at the Integer
            ' default 0 when _AuthMethod is neither BiometricAuth nor CardAuth, and 0 means the
            ' decoded bytes keep their own length.
            Dim nBioDataByteSize As Integer
            ''バイナリデータバイトサイズを認証タイプ別に設定
            If (_AuthMethod = "BiometricAuth") Then
                ' Biometric data defaults to 376 bytes; only sBioType "Au102" raises it to 536, so
                ' an unknown or empty biometric type is sized like Au101.
                nBioDataByteSize = 376
                If (sBioType = "Au101") Then
                    nBioDataByteSize = 376
                ElseIf (sBioType = "Au102") Then
                    nBioDataByteSize = 536
                End If

            ElseIf (_AuthMethod = "CardAuth") Then

                ' String.Equals on a literal is case-sensitive, so "felica" falls to the Else
                ' branch and its size of 0.
                If ("Felica".Equals(_CardType)) Then
                    nBioDataByteSize = 8
                ElseIf ("Mifare".Equals(_CardType)) Then
                    nBioDataByteSize = 4
                ElseIf ("Hid".Equals(_CardType)) Then
                    nBioDataByteSize = 16
                ElseIf ("HidIClass".Equals(_CardType)) Then
                    nBioDataByteSize = 16
                ElseIf ("FcfGeneral".Equals(_CardType)) Then
                    nBioDataByteSize = 272
                ElseIf ("FcfCampus".Equals(_CardType)) Then
                    nBioDataByteSize = 272
                ElseIf ("Ssfc".Equals(_CardType)) Then
                    nBioDataByteSize = 272
                ElseIf ("LegicPid".Equals(_CardType)) Then
                    nBioDataByteSize = 16
                ElseIf ("MifarePid".Equals(_CardType)) Then
                    nBioDataByteSize = 16
                ElseIf ("FelicaPrivate".Equals(_CardType)) Then
                    nBioDataByteSize = 16
                ElseIf ("Multiple".Equals(_CardType)) Then
                    ' With 0 the decoded bytes keep their own length.
                    nBioDataByteSize = 0
                ElseIf ("Android".Equals(_CardType)) Then
                    nBioDataByteSize = 16
                Else
                    ' Any card type not listed, including ExtraCardType_117, keeps its decoded
                    ' length with no padding or truncation.
                    nBioDataByteSize = 0
                End If
            End If

            Dim _AuthUserDataList As XmlNodeList
            ' The "//" search finds AuthUserData elements anywhere in the message, however deeply
            ' nested.
            _AuthUserDataList = messageDom.SelectNodes("//AuthUserData")
            Dim otmpxmlNode As XmlNode
            Dim oAuthUserData As XmlDocument
            Dim sAuthNo As String
            Dim sAuthData As String
            Dim sAuthData2 As String
            Dim tmpBinaryData As Byte()
            Dim tmpBinaryData2 As Byte()
            Dim nCount As Integer
            Try
                ' Each entry is copied into its own XmlDocument so that the "//AuthNo" style
                ' queries below search only that entry and not the whole message.
                For Each otmpxmlNode In _AuthUserDataList

                    oAuthUserData = New XmlDocument
                    oAuthUserData.LoadXml(otmpxmlNode.OuterXml)
                    sAuthData = ""
                    sAuthData2 = ""
                    'AuthNo
                    sAuthNo = oAuthUserData.SelectSingleNode("//AuthNo/text()").Value
                    'AuthData
                    If Not (oAuthUserData.SelectSingleNode("//AuthData/text()") Is Nothing) Then
                        sAuthData = oAuthUserData.SelectSingleNode("//AuthData/text()").Value
                        tmpBinaryData = System.Convert.FromBase64String(sAuthData)
                        'バイナリData設定（バイナリデータバイトサイズ満たない場合に「\0」分補完,この前処理必要）
                        If Not nBioDataByteSize = 0 Then
                            ' Array.Resize pads with zero bytes or drops the tail. Example: a
                            ' Felica value that decodes to 5 bytes gains 3 zero bytes to reach 8,
                            ' and a 20-byte value sized 16 loses its last 4 bytes.
                            Array.Resize(tmpBinaryData, nBioDataByteSize)
                        End If
                        ' The same card-type test picks the text form on both AuthData and
                        ' AuthData2, so the two fields of one user always share an encoding.
                        If ("ExtraCardType_117").Equals(_CardType) Then
                            sAuthData = byteArrayToString(tmpBinaryData)
                        Else
                            sAuthData = byteArrayToHexString(tmpBinaryData)
                        End If
                    End If

                    'AuthData2
                    If Not (oAuthUserData.SelectSingleNode("//AuthData2/text()") Is Nothing) Then
                        ' AuthData2 gets the same decode, resize and text conversion as AuthData.
                        ' When absent it stays "" and overwrites any earlier value on the user.
                        sAuthData2 = oAuthUserData.SelectSingleNode("//AuthData2/text()").Value
                        tmpBinaryData2 = System.Convert.FromBase64String(sAuthData2)
                        'バイナリData設定（バイナリデータバイトサイズ満たない場合に「\0」分補完,この前処理必要）
                        If Not nBioDataByteSize = 0 Then
                            Array.Resize(tmpBinaryData2, nBioDataByteSize)
                        End If
                        If ("ExtraCardType_117").Equals(_CardType) Then
                            sAuthData2 = byteArrayToString(tmpBinaryData2)
                        Else
                            sAuthData2 = byteArrayToHexString(tmpBinaryData2)
                        End If
                    End If
                    ''格納
                    Dim tmpUserInfo As CUserInfo

                    ' The user is found by numeric AuthNo. A non-numeric AuthNo, or a lookup
                    ' failure, raises an exception that ends the whole loop.
                    tmpUserInfo = UserInfoCollection.ItemByAuthNo(Convert.ToInt32(sAuthNo))

                    tmpUserInfo.UserAuthData.AuthNo = sAuthNo

                    tmpUserInfo.UserAuthData.AuthData = sAuthData
                    tmpUserInfo.UserAuthData.AuthData2 = sAuthData2
                    tmpUserInfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                    tmpUserInfo.UserAuthData.CardType = _CardType
                    ' The biometric device type is written only for BiometricAuth, so card users
                    ' keep whatever value they already had.
                    If (tmpUserInfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth") = True) Then
                        tmpUserInfo.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                Next
                ' The count is the number of AuthUserData nodes, set only after every entry is
                ' stored. Any failure returns 0, while users updated before the failing entry keep
                ' their new values.
                nCount = _AuthUserDataList.Count
            Catch ex As Exception
                otmpxmlNode = Nothing
                nCount = 0
            End Try

            Return nCount

        End Function


        ''' <summary>
        ''' Returns True only when an AuthUserSetting element was found and its settings copied to
        ''' PublicUserSetting.
        ''' </summary>
        Public Shared Function SetPublicUser(xmlMessage As String, MessageNamespace As String, ByRef outAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            'XmlDocumentオブジェクト生成
            Dim messageDom As New XmlDocument
            Dim oNsmgr As XmlNamespaceManager

            'XmlDocumentオブジェクトへの読み込み
            messageDom.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクト生成
            oNsmgr = New XmlNamespaceManager(messageDom.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            ' As in the list method, the XML is parsed before this null check.
            If (outAuthSetting Is Nothing) Then
                Return False
            End If
            Dim userInfoNode As XmlNode
            Try
                ' Takes the first AuthUserSetting in document order. If there is none, OuterXml on
                ' Nothing throws and the method returns False.
                userInfoNode = messageDom.SelectSingleNode("//AuthUserSetting")
                Dim tmpUserInfo As New CUserInfo

                ''公用ユーザーを設定する
                SetUserInfo(userInfoNode.OuterXml, MessageNamespace, tmpUserInfo)

                ' Only the AuthUserSetting part of the scratch user is carried over. The rest of
                ' tmpUserInfo is dropped.
                outAuthSetting.PublicUserSetting = tmpUserInfo.AuthUserSetting.Copy()
                Return True
            Catch ex As Exception
                userInfoNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads one user's identity from the message, then reads that user's raw auth data from
        ''' fileName into UserAuthData as text.
        ''' </summary>
        Public Shared Function SetAuthData(xmlMessage As String, MessageNamespace As String, ByRef fileName As String, userInfo As DataObjectV67.Device.UserAuth.CUserInfo) As Integer

            'XmlDocumentオブジェクト生成
            Dim messageDom As New XmlDocument
            Dim oNsmgr As XmlNamespaceManager

            'XmlDocumentオブジェクトへの読み込み
            messageDom.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクト生成
            oNsmgr = New XmlNamespaceManager(messageDom.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' These three assignments stop at the first missing element, with no error;
                ' earlier fields keep their new values and later ones keep their old ones.
                userInfo.UserAuthData.AuthNo = messageDom.SelectSingleNode("//AuthNo/text()").Value
                userInfo.UserAuthData.DeviceAuthMethod = messageDom.SelectSingleNode("//DeviceAuthMethod/text()").Value
                userInfo.UserAuthData.CardType = messageDom.SelectSingleNode("//CardType/text()").Value

            Catch ex As Exception

            End Try


            Dim nBioDataByteSize As Integer

            ' Sizing here follows AuthDataType, not the CardType string. Biometric is always 376
            ' (the 536 size used by SetUserPackageAuthDataList is never chosen), and types with no
            ' Case, such as Hid, leave the size at 0.
            Select Case userInfo.UserAuthData.AuthDataType
                Case CUserAuthData.AuthDataTypeEnum.Biometric
                    nBioDataByteSize = 376
                Case CUserAuthData.AuthDataTypeEnum.Felica
                    nBioDataByteSize = 8
                Case CUserAuthData.AuthDataTypeEnum.Mifare
                    nBioDataByteSize = 4
                Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    nBioDataByteSize = 272
                Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                    nBioDataByteSize = 272
                Case CUserAuthData.AuthDataTypeEnum.Ssfc
                    nBioDataByteSize = 272
                Case CUserAuthData.AuthDataTypeEnum.LegicPid
                    nBioDataByteSize = 16
                Case CUserAuthData.AuthDataTypeEnum.MifarePid
                    nBioDataByteSize = 16
                Case CUserAuthData.AuthDataTypeEnum.Multiple
                    nBioDataByteSize = Integer.MaxValue
                Case CUserAuthData.AuthDataTypeEnum.Android
                    nBioDataByteSize = 16
            End Select

            Dim ifs As FileStream = Nothing
            Dim tmpBinaryData As Byte()
            Try
                ' Opened read-only and shared for reading, so other readers can hold the file open
                ' at the same time.
                ifs = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                ' VB ReDim takes an upper bound, so size minus 1 gives exactly nBioDataByteSize
                ' elements. With size 0 the array is empty and nothing is read.
                ReDim tmpBinaryData(nBioDataByteSize - 1)

                ' A single Read. A file shorter than the size leaves the rest of the new array as
                ' zero bytes, which pads it the same way Array.Resize does in the list method;
                ' bytes past the size are ignored.
                ifs.Read(tmpBinaryData, 0, nBioDataByteSize)
                If ("ExtraCardType_117").Equals(userInfo.UserAuthData.CardType) Then
                    userInfo.UserAuthData.AuthData = byteArrayToString(tmpBinaryData)
                Else
                    userInfo.UserAuthData.AuthData = byteArrayToHexString(tmpBinaryData)
                End If
                ' Copies the converted text into the field for its data type as well. Multiple has
                ' no Case here, so only AuthData is set for it.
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
                    Case CUserAuthData.AuthDataTypeEnum.Android
                        userInfo.UserAuthData.AuthDataAndroid = userInfo.UserAuthData.AuthData
                End Select
            Catch ex As Exception
                '処理なし
            Finally
                ' Close runs on success and on a swallowed error alike. Its own exceptions are
                ' ignored so that none can escape the Finally.
                If Not (ifs Is Nothing) Then
                    Try
                        ifs.Close()
                    Catch ex As Exception

                    End Try
                    ifs = Nothing
                End If
            End Try


        End Function


        ''' <summary> アドレス帳(SMIME証明書)バイナリファイル作成
        ''' </summary>
        Public Shared Function SetAbbrSmime(xmlMessage As String, MessageNamespace As String, ByRef fileName As String, abbr As DataObjectV67.Device.Address.CAbbr) As Integer

            ' Reads an S/MIME certificate file into an address-book entry as both hex text and raw
            ' bytes, together with the address identifiers from the message.
            Dim nCntBinaryData As Integer
            Dim tmpBinaryData As Byte()
            Dim nMaxFileSize As Integer
            Dim sCertData As String

            ''''' message parse
            Dim messageDom As New XmlDocument
            nMaxFileSize = 8192
            messageDom.LoadXml(xmlMessage)

            Dim oNsmgr As XmlNamespaceManager
            oNsmgr = New XmlNamespaceManager(messageDom.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As Exception
            End Try

            Dim ifs As FileStream = Nothing
            Try

                ' FileMode.Open with no access argument asks for read/write access, so the file
                ' must exist and be writable by the process.
                ifs = New FileStream(fileName, FileMode.Open)

                ' An upper bound of 8192 makes 8193 elements, but at most 8192 bytes are read.
                ' Longer certificates are cut to what the one Read returns.
                ReDim tmpBinaryData(nMaxFileSize)
                nCntBinaryData = ifs.Read(tmpBinaryData, 0, nMaxFileSize)
                ' Trims the buffer to the bytes actually read. Example: a 1500-byte file gives a
                ' count of 1500, then ReDim Preserve (1499), which keeps 1500 bytes. An empty file
                ' gives an upper bound of -1, which is an empty array.
                ReDim Preserve tmpBinaryData(nCntBinaryData - 1)

                sCertData = byteArrayToHexString(tmpBinaryData)

                ' The hex text and the raw bytes are stored side by side and come from the same
                ' trimmed buffer.
                abbr.SendConfiguration.AddressInfo.CertificationData = sCertData
                abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = tmpBinaryData
                ' These lookups come after the certificate is stored. If an element is missing,
                ' the exception is swallowed, the certificate data stays set and the later address
                ' fields keep their old values.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = messageDom.SelectSingleNode("//AddressType/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = messageDom.SelectSingleNode("//AddressNo/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = messageDom.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception
            Finally

                If Not (ifs Is Nothing) Then
                    Try
                        ifs.Close()
                    Catch ex As Exception

                    End Try
                    ifs = Nothing
                End If
            End Try

        End Function

        ''' <summary> アドレス帳(SMIME証明書)バイナリファイル作成
        ''' </summary>
        Public Shared Function SetAbbrSmime(xmlMessage As String, MessageNamespace As String, ByRef fileName As String, prg As DataObjectV67.Device.Address.CProgramKey) As Integer

            ' Same steps as the CAbbr overload, writing into a CProgramKey's send configuration
            ' instead.
            Dim nCntBinaryData As Integer
            Dim tmpBinaryData As Byte()
            Dim nMaxFileSize As Integer
            Dim sCertData As String

            ''''' message parse
            Dim messageDom As New XmlDocument
            nMaxFileSize = 8192
            messageDom.LoadXml(xmlMessage)

            Dim oNsmgr As XmlNamespaceManager
            oNsmgr = New XmlNamespaceManager(messageDom.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As Exception
            End Try

            Dim ifs As FileStream = Nothing
            Try

                ifs = New FileStream(fileName, FileMode.Open)

                ' The buffer is one element larger than the 8192-byte read limit, and the ReDim
                ' Preserve below trims it to the count actually read.
                ReDim tmpBinaryData(nMaxFileSize)
                nCntBinaryData = ifs.Read(tmpBinaryData, 0, nMaxFileSize)
                ReDim Preserve tmpBinaryData(nCntBinaryData - 1)

                sCertData = byteArrayToHexString(tmpBinaryData)

                ' The text and byte forms of the certificate are set before the address fields, so
                ' a missing address element leaves them filled.
                prg.SendConfiguration.AddressInfo.CertificationData = sCertData
                prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = tmpBinaryData
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = messageDom.SelectSingleNode("//AddressType/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = messageDom.SelectSingleNode("//AddressNo/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = messageDom.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception
            Finally

                If Not (ifs Is Nothing) Then
                    Try
                        ifs.Close()
                    Catch ex As Exception

                    End Try
                    ifs = Nothing
                End If
            End Try

        End Function


        ''' <summary> アドレス帳(写真)バイナリファイル作成
        ''' </summary>
        Public Shared Function SetAbbrPhoto(xmlMessage As String, MessageNamespace As String, ByRef fileName As String, abbr As DataObjectV67.Device.Address.CAbbr) As Integer

            ' Loads a photo file into an address-book entry as hex text, with its byte count and a
            ' Registered edit flag.
            Dim tmpBinaryData As Byte()
            Dim nWkLength As Integer
            Dim nMaxFileSize As Integer
            Dim sPhotoData As String

            ''''' message parse
            Dim messageDom As New XmlDocument
            nMaxFileSize = 8192
            messageDom.LoadXml(xmlMessage)

            Dim oNsmgr As XmlNamespaceManager
            oNsmgr = New XmlNamespaceManager(messageDom.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Dim ifs As FileStream = Nothing

            Try
                ifs = New FileStream(fileName, FileMode.Open)

                ' Same one-Read, 8192-byte limit and trim to count as the certificate methods.
                ReDim tmpBinaryData(nMaxFileSize)
                nWkLength = ifs.Read(tmpBinaryData, 0, nMaxFileSize)
                ReDim Preserve tmpBinaryData(nWkLength - 1)

                sPhotoData = byteArrayToHexString(tmpBinaryData)

                abbr.SendConfiguration.AddressInfo.PhotoData = sPhotoData
                ' PhotoSize is the decimal string of the bytes read, so a 3000-byte photo stores
                ' "3000", whatever the length of the hex text.
                abbr.SendConfiguration.AddressInfo.PhotoSize = nWkLength.ToString()
                ' The flag is set only after data and size are stored, so a failed read leaves the
                ' previous flag in place.
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Registered
            Catch ex As Exception
            Finally

                If Not (ifs Is Nothing) Then
                    Try
                        ifs.Close()
                    Catch ex As Exception

                    End Try
                    ifs = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Does the same work as the CProgramKey overload of SetAbbrSmime: a certificate file of up
        ''' to 8192 bytes plus AddressType, AddressNo and AddressKind from the message.
        ''' </summary>
        Public Shared Function SetProgramKeySmime(xmlMessage As String, MessageNamespace As String, ByRef fileName As String, programKey As CProgramKey) As Integer

            Dim nCntBinaryData As Integer
            Dim tmpBinaryData As Byte()
            Dim nMaxFileSize As Integer
            Dim sCertData As String

            ''''' message parse
            Dim messageDom As New XmlDocument
            nMaxFileSize = 8192
            messageDom.LoadXml(xmlMessage)

            Dim oNsmgr As XmlNamespaceManager
            oNsmgr = New XmlNamespaceManager(messageDom.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As Exception
            End Try

            Dim ifs As FileStream = Nothing
            Try

                ifs = New FileStream(fileName, FileMode.Open)

                ' One Read of at most 8192 bytes into an 8193-element buffer, trimmed just below.
                ReDim tmpBinaryData(nMaxFileSize)
                nCntBinaryData = ifs.Read(tmpBinaryData, 0, nMaxFileSize)

                ReDim Preserve tmpBinaryData(nCntBinaryData - 1)

                sCertData = byteArrayToHexString(tmpBinaryData)

                programKey.SendConfiguration.AddressInfo.CertificationData = sCertData
                programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = tmpBinaryData
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = messageDom.SelectSingleNode("//AddressType/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = messageDom.SelectSingleNode("//AddressNo/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = messageDom.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As Exception
            Finally

                If Not (ifs Is Nothing) Then
                    Try
                        ifs.Close()
                    Catch ex As Exception

                    End Try
                    ifs = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Returns True only when ProgramKeyPerPage is present, a ProgramPageNameList element
        ''' exists, and every page entry has an Index.
        ''' </summary>
        Public Shared Function SetProgramPageNameInf(xmlMessage As String, MessageNamespace As String, ByRef ProgramPageNameInf As DataObjectV67.Device.Address.Parameter.CProgramPageNameInf) As Boolean

            Dim nCnt As Integer
            Dim oNsmgr As Xml.XmlNamespaceManager
            Dim messageDom As New Xml.XmlDocument


            ''''' message parse
            messageDom.LoadXml(xmlMessage)

            oNsmgr = New XmlNamespaceManager(messageDom.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)


            Dim tmpPageName As DataObjectV67.Device.Address.Parameter.CProgramPageName
            Dim tmpXmlNodeList As XmlNodeList
            Dim tmpObjDomDoc As New System.Xml.XmlDocument
            Dim sWkValue As String
            sWkValue = ""

            Dim ProgramPageNameList As XmlNode

            Try
                ' Runs before the list check, so ProgramKeyPerPage is updated even when the method
                ' then returns False.
                ProgramPageNameInf.ProgramKeyPerPage = messageDom.SelectSingleNode("//ProgramKeyPerPage/text()").Value

                '' add ProgramPageNameList
                ProgramPageNameList = messageDom.SelectSingleNode("//ProgramPageNameList")
                ' A missing list element returns False and leaves the existing ProgramPageNameList
                ' untouched.
                If (ProgramPageNameList Is Nothing) Then
                    Return False
                Else
                    nCnt = 0
                    ProgramPageNameInf.ProgramPageNameList = Nothing
                    ' The old list is replaced, not merged, so pages absent from the message are
                    ' gone afterwards.
                    ProgramPageNameInf.ProgramPageNameList = New DataObjectV67.Device.Address.Parameter.CProgramPageNameList
                    ' Searches for ProgramPageName elements anywhere in the message, not only
                    ' those inside ProgramPageNameList.
                    tmpXmlNodeList = messageDom.SelectNodes("//ProgramPageName")

                    For Each oPageNode As XmlNode In tmpXmlNodeList
                        tmpPageName = New DataObjectV67.Device.Address.Parameter.CProgramPageName
                        tmpPageName.SetDefault(False)
                        ' The one scratch document is reused: LoadXml replaces its content with
                        ' the current page, so the queries see only that page.
                        tmpObjDomDoc.LoadXml(oPageNode.OuterXml)
                        ' A page with no Index throws. The pages added so far stay in the new
                        ' list, and the method falls through the Catch to return the Boolean
                        ' default False.
                        tmpPageName.Index = tmpObjDomDoc.SelectSingleNode("//Index/text()").Value

                        ' A page with a Name text node is an entry marked Registered. A page
                        ' without one gets an empty name and NotRegistered, and IsEntry keeps the
                        ' value SetDefault(False) gave it.
                        If Not (tmpObjDomDoc.SelectSingleNode("//Name/text()") Is Nothing) Then

                            tmpPageName.Name = tmpObjDomDoc.SelectSingleNode("//Name/text()").Value
                            tmpPageName.IsEntry = True
                            tmpPageName.EditFlag = CEnumDefine.EEditFlag.Registered

                        Else
                            tmpPageName.Name = ""
                            tmpPageName.EditFlag = CEnumDefine.EEditFlag.NotRegistered

                        End If

                        ProgramPageNameInf.ProgramPageNameList.Add(tmpPageName)
                        nCnt = nCnt + 1
                    Next

                End If

                Return True
            Catch ex As Exception
                '***************
                '* 処理なし    *
                '***************
                ProgramPageNameList = Nothing
            End Try
        End Function

        ''' <summary>
        ''' password付属情報ファイルの作成
        ''' </summary>
        ''' <param name="fileName">ファイル名</param>
        ''' <param name="strAttachData">ファイルに書き込むバイナリデータ(16進文字列)</param>
        ''' <param name="outDataSize">ファイル生成した後のファイルサイズ</param>
        ''' <remarks></remarks>

        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            ' Writes hex text as binary bytes to fileName, replacing any existing file, and
            ' reports the byte count.
            Dim byteAttachData As Byte()
            Dim ofs As FileStream = Nothing

            Try
                byteAttachData = hexStringToByteArray(strAttachData)
                ' outDataSize is set before the file is created, so when the file cannot be opened
                ' it still holds the byte count even though the method returns False.
                outDataSize = byteAttachData.Length
                ' 書き込むファイルが既に存在している場合は、上書きする
                ofs = New FileStream(fileName, FileMode.Create)

                ' Close in the Finally flushes and releases the file on every path, including
                ' after a failed Write.
                ofs.Write(byteAttachData, 0, byteAttachData.Length)
                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not (ofs Is Nothing) Then
                    Try
                        ofs.Close()
                    Catch ex As Exception
                    End Try
                    ofs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' ExtracardType117 password付属情報ファイルの作成
        ''' </summary>
        ''' <param name="fileName">ファイル名</param>
        ''' <param name="strAttachData">ファイルに書き込む文字列データ</param>
        ''' <param name="outDataSize">ファイル生成した後のファイルサイズ</param>
        ''' <remarks></remarks>

        Public Shared Function MakeAttachDataFileExtraCardType_117(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim byteAttachData As Byte()
            Dim ofs As FileStream = Nothing

            Try
                ' Uses StringToByteArray, the write-side pairing for ExtraCardType_117 data, which
                ' the read methods turn to text with byteArrayToString rather than hex.
                byteAttachData = StringToByteArray(strAttachData)
                outDataSize = byteAttachData.Length
                ' 書き込むファイルが既に存在している場合は、上書きする
                ofs = New FileStream(fileName, FileMode.Create)

                ' As with the hex variant, the file is truncated by FileMode.Create and
                ' outDataSize is already set if this write fails.
                ofs.Write(byteAttachData, 0, byteAttachData.Length)
                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not (ofs Is Nothing) Then
                    Try
                        ofs.Close()
                    Catch ex As Exception
                    End Try
                    ofs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Writes bytes the caller has already decoded. A Nothing array throws on Length and the
        ''' method returns False with outDataSize unchanged.
        ''' </summary>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal byteAttachData As Byte(), ByRef outDataSize As Integer) As Boolean
            Dim ofs As FileStream = Nothing
            Try
                ' The size reported is the array length, which is also exactly what Write puts in
                ' the file.
                outDataSize = byteAttachData.Length
                ' 書き込むファイルが既に存在している場合は、上書きする
                ofs = New FileStream(fileName, FileMode.Create)

                ofs.Write(byteAttachData, 0, byteAttachData.Length)
                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not (ofs Is Nothing) Then
                    Try
                        ofs.Close()
                    Catch ex As Exception
                    End Try
                    ofs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Writes Base64-encoded icon data to fileName as raw bytes.
        ''' </summary>
        Public Shared Function MakeAttachDataFile_IconData(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean
            Dim byteAttachData As Byte()
            Dim ofs As FileStream = Nothing
            ' The Base64 decode runs outside the Try, so invalid Base64 throws FormatException to
            ' the caller instead of returning False. MemoryStream.ToArray returns the decoded
            ' bytes in a new array.
            byteAttachData = New MemoryStream(System.Convert.FromBase64String(strAttachData)).ToArray()

            Try
                ' From here on it follows the byte-array overload: report the length, overwrite
                ' the file, write once and close in Finally.
                outDataSize = byteAttachData.Length
                ' 書き込むファイルが既に存在している場合は、上書きする
                ofs = New FileStream(fileName, FileMode.Create)

                ofs.Write(byteAttachData, 0, byteAttachData.Length)
                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not (ofs Is Nothing) Then
                    Try
                        ofs.Close()
                    Catch ex As Exception
                    End Try
                    ofs = Nothing
                End If
            End Try
        End Function

    End Class

End Namespace
