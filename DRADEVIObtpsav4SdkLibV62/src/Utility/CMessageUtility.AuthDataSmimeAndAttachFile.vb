' Reads device messages and binary files into user-authentication, address-book and program-key
' objects, and writes attachment data back to files. Message values are picked from an XmlDocument
' with unprefixed XPath queries such as //AuthNo/text(). Binary payloads either arrive as Base64
' in the XML and are resized to a length set by the authentication or card type, or are read from
' a file. They are then stored as text through byteArrayToHexString or, for card type
' ExtraCardType_117, through byteArrayToString. The MakeAttachDataFile functions go the other way,
' turning hex text, ExtraCardType_117 text, raw bytes or Base64 icon data into bytes in a newly
' created or overwritten file.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' パッケージ認証データを格納する
        ''' </summary>
        ''' <param name="_AuthMethod">機器認証方法</param>
        ''' <param name="_CardType">カードタイプ</param>
        ''' <param name="xmlMessage">SetDeviceStatusで渡されたメッセージ</param>
        ''' <param name="MessageNamespace">メッセージのNamespace</param>
        ''' <param name="UserInfoCollection">パッケージ認証データコレクション</param>
        ''' <returns>認証データ数</returns>
        Public Shared Function SetUserPackageAuthDataList(ByVal _AuthMethod As String, ByVal _CardType As String, ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal sBioType As String) As Integer

            'XmlDocument生成
            Dim xmlDoc As New System.Xml.XmlDocument
            'XmlDocument読み込み
            xmlDoc.LoadXml(xmlMessage)
            'XmlNamespaceManager生成
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            ' LoadXml runs before both the Nothing check and the Try, so malformed xmlMessage
            ' throws to the caller instead of returning 0.
            nsmgr.AddNamespace("m", MessageNamespace)

            'パッケージ認証データを格納するリストが無ければ終了
            If UserInfoCollection Is Nothing Then Return 0

            '内部関数で使うローカル変数を初期化
            Dim intLength As Integer
            Dim sAuthData As String = ""
            Dim sAuthData2 As String = ""

            Try

                ' intLength is the byte length each decoded AuthData and AuthData2 is forced to.
                ' It stays 0, which means no resizing, for any method other than BiometricAuth and
                ' CardAuth. BiometricAuth uses 376 unless sBioType is "Au102", which gives 536.
                Select Case _AuthMethod
                    Case "BiometricAuth"
                        intLength = 376
                        If sBioType = "Au101" Then
                            intLength = 376
                        ElseIf sBioType = "Au102" Then
                            intLength = 536
                        End If

                    Case "CardAuth"
                        ' Card types are compared case-sensitively. Any unlisted type,
                        ' ExtraCardType_117 included, falls to 0 and keeps its decoded length.
                        If "Felica".Equals(_CardType) Then
                            intLength = 8
                        ElseIf "Mifare".Equals(_CardType) Then
                            intLength = 4
                        ElseIf "Hid".Equals(_CardType) Then
                            intLength = 16
                        ElseIf "HidIClass".Equals(_CardType) Then
                            intLength = 16
                        ElseIf "FcfGeneral".Equals(_CardType) Then
                            intLength = 272
                        ElseIf "FcfCampus".Equals(_CardType) Then
                            intLength = 272
                        ElseIf "Ssfc".Equals(_CardType) Then
                            intLength = 272
                        ElseIf "LegicPid".Equals(_CardType) Then
                            intLength = 16
                        ElseIf "MifarePid".Equals(_CardType) Then
                            intLength = 16
                        ElseIf "FelicaPrivate".Equals(_CardType) Then
                            intLength = 16
                        ElseIf "Multiple".Equals(_CardType) Then
                            ' With 0, ReDim Preserve below is skipped and the decoded data keeps
                            ' its own length.
                            intLength = 0
                        ElseIf "Android".Equals(_CardType) Then
                            intLength = 16
                        Else
                            intLength = 0
                        End If

                End Select

                'AuthUserDataノードリスト取得
                Dim AuthUserDataList As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//AuthUserData")
                ' Each AuthUserData node is loaded into its own document because the // queries
                ' below search a whole document; run on the shared document, //AuthNo would return
                ' the first user's value every time.
                For Each AuthUserDataNode As System.Xml.XmlNode In AuthUserDataList
                    '個別のAuthUserDataノードについてXmlDocument生成
                    Dim xmlAuthUserDataDoc As New System.Xml.XmlDocument
                    '読み込み
                    xmlAuthUserDataDoc.LoadXml(AuthUserDataNode.OuterXml)
                    ' Both strings are reset on each pass, so a user without AuthData or AuthData2
                    ' gets "" instead of the previous user's data.
                    sAuthData = ""
                    sAuthData2 = ""

                    '認証No取得
                    Dim iAuthNo As String
                    ' A missing AuthNo makes .Value throw on Nothing, which ends the loop with a
                    ' return of 0, while users processed before it keep their updates.
                    iAuthNo = xmlAuthUserDataDoc.SelectSingleNode("//AuthNo/text()").Value


                    Dim AuthDataBytes As Byte()
                    Dim AuthDataBytes2 As Byte()

                    '認証データ取得
                    If xmlAuthUserDataDoc.SelectSingleNode("//AuthData/text()") IsNot Nothing Then
                        sAuthData = xmlAuthUserDataDoc.SelectSingleNode("//AuthData/text()").Value
                        AuthDataBytes = Convert.FromBase64String(sAuthData)

                        If intLength <> 0 Then
                            ' ReDim Preserve cuts or zero-pads the array to intLength bytes. For
                            ' example, Felica (8) with 10 decoded bytes keeps the first 8, and
                            ' with 5 decoded bytes three zero bytes are added. Invalid Base64
                            ' makes FromBase64String throw, and the method returns 0.
                            ReDim Preserve AuthDataBytes(intLength - 1)
                        End If

                        ' ExtraCardType_117 data is turned into text with byteArrayToString; every
                        ' other card type is stored as hex text.
                        If "ExtraCardType_117".Equals(_CardType) Then
                            sAuthData = byteArrayToString(AuthDataBytes)
                        Else
                            sAuthData = byteArrayToHexString(AuthDataBytes)
                        End If


                    End If

                    '認証データ2取得
                    If xmlAuthUserDataDoc.SelectSingleNode("//AuthData2/text()") IsNot Nothing Then
                        sAuthData2 = xmlAuthUserDataDoc.SelectSingleNode("//AuthData2/text()").Value
                        ' AuthData2 is decoded, resized and converted exactly like AuthData, using
                        ' the same intLength.
                        AuthDataBytes2 = Convert.FromBase64String(sAuthData2)

                        If intLength <> 0 Then
                            ReDim Preserve AuthDataBytes2(intLength - 1)
                        End If

                        If "ExtraCardType_117".Equals(_CardType) Then
                            sAuthData2 = byteArrayToString(AuthDataBytes2)
                        Else
                            sAuthData2 = byteArrayToHexString(AuthDataBytes2)
                        End If


                    End If


                    '認証Noをキーにコレクションからインスタンスを取得
                    Dim UserInfoItem As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo = UserInfoCollection.ItemByAuthNo(Convert.ToInt32(iAuthNo))

                    ' The user is looked up by AuthNo converted to Int32, so a non-numeric AuthNo
                    ' throws and the method returns 0.
                    UserInfoItem.UserAuthData.AuthNo = iAuthNo
                    UserInfoItem.UserAuthData.AuthData = sAuthData
                    UserInfoItem.UserAuthData.AuthData2 = sAuthData2
                    UserInfoItem.UserAuthData.DeviceAuthMethod = _AuthMethod
                    UserInfoItem.UserAuthData.CardType = _CardType
                    ' BiometricAuthDeviceType is written only for BiometricAuth, so other methods
                    ' leave any value that is already there.
                    If UserInfoItem.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth") Then
                        UserInfoItem.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                Next

                ' The count is the number of AuthUserData nodes found. Since any failure returns 0
                ' instead, a non-zero result means every node was applied.
                Return AuthUserDataList.Count

            Catch ex As Exception
                'エラー発生時は0で返す
                Return 0
            End Try

        End Function

        ''' <summary>
        ''' パブリックユーザー情報をセットする
        ''' </summary>
        ''' <param name="xmlMessage">SetDeviceStatusで渡されたメッセージ</param>
        ''' <param name="MessageNamespace">メッセージのNamespace</param>
        ''' <param name="outAuthSetting">更新元の認証設定情報</param>
        ''' <returns>True:更新成功 False:更新失敗</returns>
        Public Shared Function SetPublicUser(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef outAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
            'XmlDocument生成
            Dim xmlDoc As New System.Xml.XmlDocument
            'XmlDocument読み込み
            xmlDoc.LoadXml(xmlMessage)
            'XmlNamespaceManager生成
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            ' LoadXml above runs before the Nothing check on outAuthSetting, so malformed XML
            ' throws to the caller even when there is nothing to update.
            nsmgr.AddNamespace("m", MessageNamespace)

            '認証設定情報が無ければ終了
            If outAuthSetting Is Nothing Then Return False

            ' SetUserInfo parses the AuthUserSetting node into a fresh CUserInfo, and a copy of
            ' that setting becomes PublicUserSetting. A missing node throws on OuterXml, and a
            ' Deserialize failure, or a Nothing result that leaves AuthUserSetting unset, throws
            ' as well; all of these return False with PublicUserSetting unchanged.
            Try
                'AuthUserSettingノードのXmlNode取得
                Dim xmlNode As System.Xml.XmlNode
                xmlNode = xmlDoc.SelectSingleNode("//AuthUserSetting")
                '更新するUserInfo作成
                Dim userInfo As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo
                'UserInfo設定
                SetUserInfo(xmlNode.OuterXml, MessageNamespace, userInfo)
                'パブリックユーザー用の設定をセット
                outAuthSetting.PublicUserSetting = userInfo.AuthUserSetting.Copy
                Return True
            Catch ex As Exception
                'エラー発生時は失敗
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fills userInfo's auth number, method and card type from the message, then reads the auth
        ''' data from fileName, converts it to text, and copies it into the field that matches
        ''' AuthDataType. The function returns 0 on every path.
        ''' </summary>
        Public Shared Function SetAuthData(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal userInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo) As Integer
            Dim fs As System.IO.FileStream = Nothing

            'XmlDocument生成
            Dim xmlDoc As New System.Xml.XmlDocument
            'XmlDocument読み込み
            xmlDoc.LoadXml(xmlMessage)
            'XmlNamespaceManager生成
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The three values are read in order. The first missing node throws, the exception is
            ' swallowed, and that field and the ones after it keep their earlier values.
            Try
                userInfo.UserAuthData.AuthNo = xmlDoc.SelectSingleNode("//AuthNo/text()").Value
                userInfo.UserAuthData.DeviceAuthMethod = xmlDoc.SelectSingleNode("//DeviceAuthMethod/text()").Value
                userInfo.UserAuthData.CardType = xmlDoc.SelectSingleNode("//CardType/text()").Value
            Catch ex As Exception
            End Try

            Dim intLength As Integer

            ' intLength is the number of bytes read from the file for each AuthDataType. Multiple
            ' starts at Integer.MaxValue and is replaced by the file length once the file is open.
            ' Biometric is fixed at 376 here, with no per-device variant.
            Select Case userInfo.UserAuthData.AuthDataType
                Case CUserAuthData.AuthDataTypeEnum.Biometric
                    intLength = 376
                Case CUserAuthData.AuthDataTypeEnum.Felica
                    intLength = 8
                Case CUserAuthData.AuthDataTypeEnum.Mifare
                    intLength = 4
                Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    intLength = 272
                Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                    intLength = 272
                Case CUserAuthData.AuthDataTypeEnum.Ssfc
                    intLength = 272
                Case CUserAuthData.AuthDataTypeEnum.LegicPid
                    intLength = 16
                Case CUserAuthData.AuthDataTypeEnum.MifarePid
                    intLength = 16
                Case CUserAuthData.AuthDataTypeEnum.Multiple
                    intLength = Integer.MaxValue
                Case CUserAuthData.AuthDataTypeEnum.Android
                    intLength = 16
                Case Else
                    intLength = 0
            End Select

            Try

                '暗号化した文字列をファイルから読み込む
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                ' For example, a 120-byte file with Multiple gives a 120-byte buffer. For a file
                ' longer than Integer.MaxValue bytes, CInt throws and the Catch returns 0.
                If userInfo.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Multiple Then intLength = CInt(fs.Length)
                ' With intLength 0 the buffer is empty and nothing is read. Read may return fewer
                ' bytes than requested, and the rest of the buffer stays zero; for example, Felica
                ' asks for 8 bytes, so a 6-byte file leaves the last two bytes zero.
                Dim cipherBin() As Byte = New Byte(intLength - 1) {}
                fs.Read(cipherBin, 0, intLength)

                If "ExtraCardType_117".Equals(userInfo.UserAuthData.CardType) Then
                    userInfo.UserAuthData.AuthData = byteArrayToString(cipherBin)
                Else
                    userInfo.UserAuthData.AuthData = byteArrayToHexString(cipherBin)
                End If

                ' The converted text is also copied into the type-specific field. Multiple and
                ' unlisted types keep it only in AuthData.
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
                Return 0

            Catch ex As Exception
                Return 0

            Finally

                'ファイルクローズ
                If fs IsNot Nothing Then
                    ' Errors from Close are ignored, so they cannot replace the value already
                    ' chosen by the Try or Catch.
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If

            End Try

        End Function

        ''' <summary>
        ''' Reads up to 8192 bytes of certificate from fileName and stores them both as hex text in
        ''' CertificationData and as bytes in SmimeSetting.CertData. It then copies AddressType,
        ''' AddressNo and AddressKind from the message into SmimeSetting. Failures inside the second
        ''' Try are swallowed, and the function yields the Integer default of 0.
        ''' </summary>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr) As Integer

            'XmlDocument生成
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim intLength As Integer = 8192

            Dim fs As System.IO.FileStream = Nothing
            Dim strHexCertData As String

            'XmlDocument読み込み
            xmlDoc.LoadXml(xmlMessage)
            'XmlNamespaceManager生成
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As Exception

            End Try

            Try

                '暗号化した文字列をファイルから読み込む
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ' The buffer has intLength + 1 elements because VB array bounds are inclusive, but
                ' only intLength bytes are requested, and ReDim Preserve then trims the array to
                ' the bytes actually read. For example, a 3000-byte file gives a 3000-byte array,
                ' a 10000-byte file gives its first 8192 bytes, and an empty file gives an empty
                ' array.
                Dim cipherBin() As Byte = New Byte(intLength) {}
                Dim iSize As Integer = fs.Read(cipherBin, 0, intLength)
                ReDim Preserve cipherBin(iSize - 1)
                strHexCertData = byteArrayToHexString(cipherBin)

                'abbr.SendConfiguration.AddressInfo.SmimeSetting の中でverifyしてないすべてのデータを設定する。
                'CertificationDataは、とりあえず暫定対応(abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData に格納する)
                abbr.SendConfiguration.AddressInfo.CertificationData = strHexCertData
                ' The certificate is stored before the address fields are read. A missing
                ' AddressType, AddressNo or AddressKind node therefore leaves the certificate set,
                ' while that field and the ones after it stay unchanged.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = cipherBin

                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception

            Finally

                'ファイルクローズ
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If

            End Try

        End Function

        ''' <summary>
        ''' Performs the same steps as the CAbbr overload, applied to a CProgramKey's address
        ''' information. The overload is chosen by the type of the last argument.
        ''' </summary>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal prg As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey) As Integer

            'XmlDocument生成
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim intLength As Integer = 8192

            Dim fs As System.IO.FileStream = Nothing
            Dim strHexCertData As String

            'XmlDocument読み込み
            xmlDoc.LoadXml(xmlMessage)
            'XmlNamespaceManager生成
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As Exception

            End Try

            Try

                '暗号化した文字列をファイルから読み込む
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ' Uses the same 8192-byte cap and trim to the bytes actually read as the CAbbr
                ' overload.
                Dim cipherBin() As Byte = New Byte(intLength) {}
                Dim iSize As Integer = fs.Read(cipherBin, 0, intLength)
                ReDim Preserve cipherBin(iSize - 1)
                strHexCertData = byteArrayToHexString(cipherBin)

                'prg.SendConfiguration.AddressInfo.SmimeSetting の中でverifyしてないすべてのデータを設定する。
                'CertificationDataは、とりあえず暫定対応(prg.SendConfiguration.AddressInfo.SmimeSetting.CertData に格納する)
                prg.SendConfiguration.AddressInfo.CertificationData = strHexCertData
                prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = cipherBin

                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception

            Finally

                'ファイルクローズ
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If

            End Try

        End Function

        ''' <summary>
        ''' Reads up to 8192 bytes of photo data from fileName into the address as hex text, sets
        ''' PhotoSize to the byte count as a decimal string, and marks PhotoEditFlag as Appended.
        ''' Failures are swallowed, and the function yields 0.
        ''' </summary>
        Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr) As Integer

            'XmlDocument生成
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim intLength As Integer = 8192

            Dim fs As System.IO.FileStream = Nothing
            Dim strHexPhotoData As String
            Dim strSizeData As String

            'XmlDocument読み込み
            xmlDoc.LoadXml(xmlMessage)
            'XmlNamespaceManager生成
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try

                'ファイルから読み込む
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                Dim cipherBin() As Byte = New Byte(intLength) {}
                Dim iSize As Integer = fs.Read(cipherBin, 0, intLength)
                ReDim Preserve cipherBin(iSize - 1)
                strHexPhotoData = byteArrayToHexString(cipherBin)
                ' For example, a 2048-byte file gives PhotoSize "2048", and a larger file is cut
                ' off at 8192 bytes, giving "8192".
                strSizeData = iSize.ToString

                'SetPhotoSmimeされた中でverifyしてないすべてのデータを設定する。
                abbr.SendConfiguration.AddressInfo.PhotoData = strHexPhotoData
                abbr.SendConfiguration.AddressInfo.PhotoSize = strSizeData
                ' The edit flag is set only after the data and size are stored, so a failure while
                ' reading leaves all three properties as they were.
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended

            Catch ex As Exception

            Finally

                'ファイルクローズ
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If

            End Try

        End Function

        'Smime登録
        Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal programKey As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey) As Integer

            'XmlDocument生成
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim intLength As Integer = 8192

            Dim fs As System.IO.FileStream = Nothing
            Dim strHexCertData As String

            'XmlDocument読み込み
            xmlDoc.LoadXml(xmlMessage)
            'XmlNamespaceManager生成
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As Exception

            End Try

            Try

                '暗号化した文字列をファイルから読み込む
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                Dim cipherBin() As Byte = New Byte(intLength) {}
                Dim iSize As Integer = fs.Read(cipherBin, 0, intLength)
                ReDim Preserve cipherBin(iSize - 1)
                strHexCertData = byteArrayToHexString(cipherBin)

                'programKey.SendConfiguration.AddressInfo.SmimeSetting の中でverifyしてないすべてのデータを設定する。
                'CertificationDataは、とりあえず暫定対応(programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData に格納する)
                programKey.SendConfiguration.AddressInfo.CertificationData = strHexCertData
                programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = cipherBin

                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception

            Finally

                'ファイルクローズ
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If

            End Try

        End Function

        'Programページ用ページキー名称情報
        Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramPageNameInf As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CProgramPageNameInf) As Boolean
            ' Reads ProgramKeyPerPage and every ProgramPageName from the message into
            ' ProgramPageNameInf, replacing its page-name list with a new one. Returns True when
            ' the list is rebuilt, and False when ProgramPageNameList is absent or reading any
            ' node fails.
            Dim result As Boolean
            'XmlDocument生成
            Dim xmlDoc As New System.Xml.XmlDocument
            'XmlDocument読み込み
            xmlDoc.LoadXml(xmlMessage)
            'XmlNamespaceManager生成
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlSingleDoc As New System.Xml.XmlDocument
            Dim UserInfoNode As System.Xml.XmlNode
            Dim ProgramPageName As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CProgramPageName
            Dim keyString As String = ""

            Try
                ' KPP
                ProgramPageNameInf.ProgramKeyPerPage = xmlDoc.SelectSingleNode("//ProgramKeyPerPage/text()").Value

                ' ProgramPageNameコレクション設定
                UserInfoNode = xmlDoc.SelectSingleNode("//ProgramPageNameList") 'ノードが無い場合はNothing (機種依存)
                ' ProgramKeyPerPage has already been stored when this returns False, while the old
                ' page-name list is kept.
                If UserInfoNode Is Nothing Then
                    Return False
                End If

                Dim idx As Integer = 0
                ' The list is replaced rather than appended to, so entries from an earlier call do
                ' not remain.
                ProgramPageNameInf.ProgramPageNameList = Nothing
                ProgramPageNameInf.ProgramPageNameList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CProgramPageNameList
                ' 該当するノードのリストを取得する
                Dim ProgramPageNameList As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//ProgramPageName")
                ' 取得したノードの数だけ繰り返す
                For Each ProgramPageNameNode As System.Xml.XmlNode In ProgramPageNameList
                    ' A new object is made for each node, so list entries stay separate.
                    ' xmlSingleDoc is reused, and each LoadXml replaces its previous content, so
                    ' the // queries see only the current node.
                    ProgramPageName = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CProgramPageName
                    ProgramPageName.SetDefault(True)

                    ' 個別のノードに対してXmlDocumentを生成する
                    xmlSingleDoc.LoadXml(ProgramPageNameNode.OuterXml)

                    ' ProgramPageNameの各項目を初期化
                    ProgramPageName.Index = xmlSingleDoc.SelectSingleNode("//Index/text()").Value

                    ' A name read is Registered (as loaded). An absent Name, and an empty <Name/> with
                    ' no text node, both count as no entry: Name becomes "" and EditFlag NotRegistered.
                    ' IsEntry is then left at its SetDefault value.
                    If xmlSingleDoc.SelectSingleNode("//Name/text()") IsNot Nothing Then
                        ProgramPageName.Name = xmlSingleDoc.SelectSingleNode("//Name/text()").Value
                        ProgramPageName.IsEntry = True
                        ProgramPageName.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        ProgramPageName.Name = ""
                        ProgramPageName.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End If

                    ' Pages are added in document order. A node without an Index throws, the Catch
                    ' returns False, and the list keeps the pages added before it.
                    ProgramPageNameInf.ProgramPageNameList.Add(ProgramPageName)

                    idx += 1

                Next

                result = True

            Catch ex As Exception

                UserInfoNode = Nothing
                result = False

            End Try

            Return result

        End Function


        ''' <summary>
        ''' Converts hex text to bytes with hexStringToByteArray and writes them to fileName,
        ''' creating the file or overwriting an existing one. outDataSize is set before the file is
        ''' opened, so if opening or writing fails it still holds the byte count even though False
        ''' is returned.
        ''' </summary>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim fs As System.IO.FileStream = Nothing
            Dim bytDecryptPass() As Byte

            Try
                bytDecryptPass = hexStringToByteArray(strAttachData)
                outDataSize = bytDecryptPass.Length

                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(bytDecryptPass, 0, bytDecryptPass.Length)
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

        ''' <summary>
        ''' Works like the hex version but turns the text into bytes with StringToByteArray, the
        ''' counterpart of the byteArrayToString path used for ExtraCardType_117.
        ''' </summary>
        Public Shared Function MakeAttachDataFileExtraCardType_117(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim fs As System.IO.FileStream = Nothing
            Dim bytDecryptPass() As Byte

            Try
                bytDecryptPass = StringToByteArray(strAttachData)
                outDataSize = bytDecryptPass.Length

                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(bytDecryptPass, 0, bytDecryptPass.Length)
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

        ''' <summary>
        ''' Writes the given bytes as they are. A Nothing array throws inside the Try and returns
        ''' False, with outDataSize unchanged.
        ''' </summary>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal byteAttachData As Byte(), ByRef outDataSize As Integer) As Boolean

            Dim fs As System.IO.FileStream = Nothing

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

        End Function

        ''' <summary>
        ''' Decodes Base64 icon data and writes the bytes to fileName. Decoding happens before the
        ''' Try, so invalid Base64 or a Nothing string throws to the caller instead of returning
        ''' False. ms.ToArray returns a new array holding the same bytes as ra.
        ''' </summary>
        Public Shared Function MakeAttachDataFile_IconData(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim fs As System.IO.FileStream = Nothing
            Dim bytDecryptPass() As Byte

            Dim ra As Byte() = Convert.FromBase64String(strAttachData)
            Dim ms As New System.IO.MemoryStream(ra)
            bytDecryptPass = ms.ToArray

            Try

                outDataSize = bytDecryptPass.Length

                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(bytDecryptPass, 0, bytDecryptPass.Length)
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

    End Class

End Namespace
