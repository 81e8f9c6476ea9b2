' Turns XML messages from the device into user-authentication and address-book data objects, and
' writes attachment and package files. Each parser loads the XML into an XmlDocument with
' XmlResolver cleared, queries nodes by unprefixed XPath, and fills the caller's object in place.
' Most failures inside a Try are swallowed and show up only as a 0 or False result. Authentication
' and certificate bytes come from a decoded Base64 node or from a file, are cut or padded to a
' length chosen by auth method or data type, and are stored as text through byteArrayToHexString.
' The writers go the other way, turning hex text or bytes into a file, or a track collection into
' a line-based package that ends in @End.
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Xml
Imports System.IO
Imports System.Drawing
Imports System.Security.Cryptography
Imports ICSharpCode.SharpZipLib.Zip

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility
Partial Public Class CMessageUtility

#Region "ユーザー認証メッセージから設定するメソッド"
    ''' <summary>
    ''' ユーザーリストのXML文字列からデータオブジェクトのコレクションにデータを設定します
    ''' </summary>
    ''' <param name="xmlMessage">ユーザーリストのXML文字列</param>
    ''' <param name="MessageNamespace">メッセージの名前空間</param>
    ''' <param name="UserInfoCollection">データを設定するコレクション</param>
    ''' <returns>設定した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function SetUserList(ByVal xmlMessage As String _
                                    , ByVal MessageNamespace As String _
                                    , ByRef UserInfoCollection As MFP.Device.UserAuth.CUserInfoCollection) As Integer

        ' LoadXml sits outside the Try, so malformed XML raises to the caller instead of returning
        ' 0. Clearing XmlResolver stops external entities and DTDs from being resolved while
        ' loading.
        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' The null check runs after parsing, so bad XML still throws even when there is no
        ' collection to fill.
        If UserInfoCollection Is Nothing = True Then
            Return 0
        End If


        Dim nodeUserAuthSetting As System.Xml.XmlNodeList
        Dim node As System.Xml.XmlNode
        Try
            ' An unprefixed name matches only AuthUserSetting elements that are in no namespace,
            ' at any depth of the document.
            nodeUserAuthSetting = doc.SelectNodes("//AuthUserSetting")

            '取得した件数分ループして設定処理を行う
            For Each node In nodeUserAuthSetting
                Dim u As New MFP.Device.UserAuth.CUserInfo

                ' Each node gets a fresh CUserInfo filled by SetUserInfo from that node's own XML,
                ' and a Copy of it is what goes into the collection.
                SetUserInfo(node.OuterXml, MessageNamespace, u)
                UserInfoCollection.Add(u.Copy)

            Next

            ' The node count equals the number of users added only when the loop finishes. If
            ' SetUserInfo or Add throws midway, the users already added stay in the collection but
            ' 0 is returned.
            Return nodeUserAuthSetting.Count

        Catch e As Exception
            Dim nodeRoot As System.Xml.XmlNode = Nothing
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' ユーザーリストのXML文字列からデータオブジェクトのコレクションにデータを設定します
    ''' </summary>
    ''' <param name="xmlMessage">ユーザーリストのXML文字列</param>
    ''' <param name="MessageNamespace">メッセージの名前空間</param>
    ''' <param name="UserInfoCollection">データを設定するコレクション</param>
    ''' <returns>設定した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function SetUserPackageAuthDataList(ByVal _AuthMethod As String _
                                    , ByVal _CardType As String _
                                    , ByVal xmlMessage As String _
                                    , ByVal MessageNamespace As String _
                                    , ByRef UserInfoCollection As MFP.Device.UserAuth.CUserInfoCollection) As Integer

        Dim authdatastr As String
        Dim byteCnt As Integer
        Dim archbuf() As Byte

        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        If UserInfoCollection Is Nothing = True Then
            Return 0
        End If

        Dim nodeUserAuthData As System.Xml.XmlNodeList
        Try

            Dim auth_method As String
            auth_method = _AuthMethod

            ' byteCnt is the fixed raw length of one record: 376 bytes for biometric data, and 4
            ' to 272 for cards depending on card type. An unknown method or card type leaves it at
            ' 0.
            Select Case auth_method
                Case "BiometricAuth"
                    byteCnt = 376
                Case "CardAuth"
                    ' Calling Equals on the literal keeps a Nothing _CardType from throwing. The
                    ' comparison is case-sensitive, so "felica" matches no branch.
                    If "Felica".Equals(_CardType) Then
                        byteCnt = 8
                    ElseIf "Mifare".Equals(_CardType) Then
                        byteCnt = 4
                    ElseIf "Hid".Equals(_CardType) Then
                        byteCnt = 16
                    ElseIf "FcfGeneral".Equals(_CardType) Then
                        byteCnt = 272
                    ElseIf "FcfCampus".Equals(_CardType) Then
                        byteCnt = 272
                    ElseIf "Ssfc".Equals(_CardType) Then
                        byteCnt = 272
                    ElseIf "LegicPid".Equals(_CardType) Then
                        byteCnt = 16
                    ElseIf "MifarePid".Equals(_CardType) Then
                        byteCnt = 16
                    End If
            End Select

            nodeUserAuthData = doc.SelectNodes("//AuthUserData")
            Dim doc2 As System.Xml.XmlDocument
            Dim authUserNode As System.Xml.XmlNode
            Dim authnostr As String
            For Each authUserNode In nodeUserAuthData
                ' Each AuthUserData node is reparsed as its own document, so the // queries below
                ' search only that node and not its siblings.
                doc2 = New System.Xml.XmlDocument
                doc2.XmlResolver = Nothing
                doc2.LoadXml(authUserNode.OuterXml)

                ' A missing AuthNo or AuthData text gives Nothing here. The resulting exception
                ' ends the whole loop, not just this record.
                authnostr = doc2.SelectSingleNode("//AuthNo/text()").Value
                authdatastr = doc2.SelectSingleNode("//AuthData/text()").Value
                archbuf = Convert.FromBase64String(authdatastr)
                ' The decoded bytes are forced to exactly byteCnt. With Felica (8), a 10-byte
                ' value loses its last 2 bytes and a 5-byte value gains three zero bytes. With
                ' byteCnt 0 the array becomes empty.
                ReDim Preserve archbuf(byteCnt - 1)
                authdatastr = byteArrayToHexString(archbuf)

                Dim u As MFP.Device.UserAuth.CUserInfo
                ' The user is looked up in the collection rather than created, so this relies on
                ' the collection already holding users, such as those added by SetUserList. A
                ' non-numeric AuthNo throws, and users updated before it keep their new data while
                ' 0 is returned.
                u = UserInfoCollection.ItemByAuthNo(Convert.ToInt32(authnostr))
                ' The found user object is changed in place. AuthNo keeps its original text form,
                ' while the lookup used its integer value.
                u.UserAuthData.AuthNo = authnostr
                u.UserAuthData.AuthData = authdatastr
                u.UserAuthData.DeviceAuthMethod = _AuthMethod
                u.UserAuthData.CardType = _CardType

            Next

            Return nodeUserAuthData.Count

        Catch e As Exception
            Dim nodeRoot As System.Xml.XmlNode = Nothing
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' 認証機能のユーザ情報設定のXML文字列からデータオブジェクトのコレクションにデータを設定します
    ''' </summary>
    ''' <param name="xmlMessage">ユーザ情報設定のXML文字列</param>
    ''' <param name="MessageNamespace">メッセージの名前空間</param>
    ''' <param name="outAuthSetting">データを設定するデータオブジェクト</param>
    ''' <returns>設定結果</returns>
    ''' <remarks></remarks>
    Public Shared Function SetPublicUser(ByVal xmlMessage As String _
                                    , ByVal MessageNamespace As String _
                                    , ByRef outAuthSetting As MFP.Device.UserAuth.CAuthSetting) As Boolean

        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        If outAuthSetting Is Nothing = True Then
            Return False
        End If

        Dim node As System.Xml.XmlNode
        Try
            node = doc.SelectSingleNode("//AuthUserSetting")
            Dim User As New MFP.Device.UserAuth.CUserInfo
            ' If no AuthUserSetting node exists, node is Nothing, reading OuterXml throws, and the
            ' result is False.
            SetUserInfo(node.OuterXml, MessageNamespace, User)
            ' Only the AuthUserSetting part of the parsed user is kept, as a Copy, so the
            ' temporary CUserInfo is not shared with outAuthSetting.
            outAuthSetting.PublicUserSetting = User.AuthUserSetting.Copy
            Return True
        Catch e As Exception
            Dim nodeRoot As System.Xml.XmlNode = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' ファイルから認証データを設定します
    ''' </summary>
    ''' <param name="xmlMessage">ファイルから状態チェックの結果のXML文字列</param>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="userInfo">データオブジェクト</param>
    ''' <returns>取得した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function SetAuthData(ByVal xmlMessage As String _
                                    , ByVal MessageNamespace As String _
                                    , ByRef fileName As String _
                                    , ByVal userInfo As MFP.Device.UserAuth.CUserInfo) As Integer

        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim fs As System.IO.FileStream = Nothing
        Dim size As Integer

        Try
            ' The three fields are read in order inside one Try. The first missing node stops the
            ' rest, leaving those fields on userInfo as they were.
            userInfo.UserAuthData.AuthNo = doc.SelectSingleNode("//AuthNo/text()").Value
            userInfo.UserAuthData.DeviceAuthMethod = doc.SelectSingleNode("//DeviceAuthMethod/text()").Value
            userInfo.UserAuthData.CardType = doc.SelectSingleNode("//CardType/text()").Value
        Catch ex As Exception
        End Try

        '認証データ種別に応じてファイルサイズが決定している
        Select Case userInfo.UserAuthData.AuthDataType
            ' The byte count follows the AuthDataType of userInfo. A type not listed here leaves
            ' size at 0, so the buffer below is empty and nothing is read.
            Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                size = 376
            Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                size = 8
            Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                size = 4
            Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                size = 272
            Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                size = 272
            Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                size = 272
            Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                size = 16
            Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                size = 16
        End Select

        Try
            ' The file is opened read-only and shared for reading, so other readers of the same
            ' file are not blocked.
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

            Dim data(size - 1) As Byte
            ' One Read call fills at most size bytes. A shorter file leaves the tail of data as
            ' zeros, and bytes beyond size are ignored. For example, a 5-byte Felica file gives 8
            ' bytes whose last 3 are zero.
            fs.Read(data, 0, size)

            ' The same hex text is stored in AuthData and then copied into the one type-specific
            ' field that matches AuthDataType. An unlisted type sets only AuthData.
            userInfo.UserAuthData.AuthData = byteArrayToHexString(data)

            Select Case userInfo.UserAuthData.AuthDataType
                Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                    userInfo.UserAuthData.AuthDataBio = userInfo.UserAuthData.AuthData
                Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                    userInfo.UserAuthData.AuthDataFelica = userInfo.UserAuthData.AuthData
                Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                    userInfo.UserAuthData.AuthDataMifare = userInfo.UserAuthData.AuthData
                Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    userInfo.UserAuthData.AuthDataFcfGeneric = userInfo.UserAuthData.AuthData
                Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                    userInfo.UserAuthData.AuthDataFcfCampus = userInfo.UserAuthData.AuthData
                Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                    userInfo.UserAuthData.AuthDataSsfc = userInfo.UserAuthData.AuthData
                Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                    userInfo.UserAuthData.AuthDataLegicPid = userInfo.UserAuthData.AuthData
                Case MFP.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                    userInfo.UserAuthData.AuthDataMifarePid = userInfo.UserAuthData.AuthData
            End Select

        Catch e As Exception
        Finally
            ' Closing runs whether or not reading failed, and any error from Close is also
            ' swallowed.
            If Not fs Is Nothing Then
                Try
                    fs.Close()
                Catch ex As Exception

                Finally
                    fs = Nothing
                End Try
            End If
        End Try

    End Function


#End Region

#Region "連想詳細設定メッセージから設定するメソッド"
    ''' <summary>
    ''' S/MIME証明書 追加のデータオブジェクトに証明書データを設定します
    ''' </summary>
    ''' <param name="xmlMessage">宛先のXML文字列</param>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="abbr">データオブジェクト</param>
    ''' <returns>設定結果</returns>
    ''' <remarks></remarks>
    Public Shared Function SetAbbrSmime(ByVal xmlMessage As String _
                                    , ByVal MessageNamespace As String _
                                    , ByRef fileName As String _
                                    , ByVal abbr As MFP.Device.Address.CAbbr) As Integer

        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim fs As System.IO.FileStream = Nothing

        ' Because data is declared as data(size), the array holds 8193 bytes, one more than the
        ' Read below asks for.
        Const size As Integer = 8192

        Try
        Catch ex As Exception
        End Try

        Try
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open)

            Dim data(size) As Byte
            Dim read As Integer
            ' At most 8192 bytes are read in one call, so a longer certificate file is cut. ReDim
            ' Preserve then trims to the bytes actually read: a 3000-byte file yields a 3000-byte
            ' array, and an empty file yields an empty one.
            read = fs.Read(data, 0, size)
            ReDim Preserve data(read - 1)
            Dim buf As String
            buf = byteArrayToHexString(data)
            ' The certificate is stored twice: as hex text in CertificationData and as raw bytes
            ' in SmimeSetting.CertData.
            abbr.SendConfiguration.AddressInfo.CertificationData = buf
            abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = data

            ' The address fields are read after the certificate is stored. A missing AddressType,
            ' AddressNo or AddressKind node therefore leaves the certificate set and the later
            ' fields unchanged, and the error is swallowed.
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = doc.SelectSingleNode("//AddressType/text()").Value
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = doc.SelectSingleNode("//AddressNo/text()").Value
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = doc.SelectSingleNode("//AddressKind/text()").Value

        Catch e As Exception

        Finally
            If Not fs Is Nothing Then
                Try
                    fs.Close()
                Catch ex As Exception

                Finally
                    fs = Nothing
                End Try
            End If
        End Try

    End Function

#Region "プログラムキー"

    ''' <summary>
    ''' S/MIME証明書 追加のデータオブジェクトに証明書データを設定します
    ''' </summary>
    ''' <param name="xmlMessage">宛先のXML文字列</param>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="prg">データオブジェクト</param>
    ''' <returns>設定結果</returns>
    ''' <remarks></remarks>
    Public Shared Function SetAbbrSmime(ByVal xmlMessage As String _
                                    , ByVal MessageNamespace As String _
                                    , ByRef fileName As String _
                                    , ByVal prg As MFP.Device.Address.CProgramKey) As Integer

        ' This overload takes a CProgramKey and fills it in the same steps as the CAbbr version.
        ' VB picks between the two by the type of the last argument.
        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim fs As System.IO.FileStream = Nothing

        Const size As Integer = 8192

        Try
        Catch ex As Exception
        End Try

        Try
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open)

            Dim data(size) As Byte
            Dim read As Integer
            read = fs.Read(data, 0, size)
            ReDim Preserve data(read - 1)
            Dim buf As String
            buf = byteArrayToHexString(data)
            prg.SendConfiguration.AddressInfo.CertificationData = buf
            prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = data

            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = doc.SelectSingleNode("//AddressType/text()").Value
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = doc.SelectSingleNode("//AddressNo/text()").Value
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = doc.SelectSingleNode("//AddressKind/text()").Value

        Catch e As Exception

        Finally
            If Not fs Is Nothing Then
                Try
                    fs.Close()
                Catch ex As Exception

                Finally
                    fs = Nothing
                End Try
            End If
        End Try

    End Function

    ''' <summary>
    ''' 写真データのファイル設定を行います
    ''' </summary>
    ''' <param name="abbr">データオブジェクト</param>
    ''' <param name="fileName"></param>
    ''' <remarks>写真データのファイル設定を行います</remarks>
    Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String _
                                    , ByVal MessageNamespace As String _
                                    , ByRef fileName As String _
                                    , ByVal abbr As MFP.Device.Address.CAbbr) As Integer

        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim fs As System.IO.FileStream = Nothing

        Const size As Integer = 8192

        Try
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open)

            Dim data(size) As Byte

            ' A single Read of up to 8192 bytes, so a larger photo is cut at that length.
            Dim read As Integer = fs.Read(data, 0, size)

            ReDim Preserve data(read - 1)
            Dim buf As String = byteArrayToHexString(data)

            abbr.SendConfiguration.AddressInfo.PhotoData = buf
            ' PhotoSize is the decimal text of the number of bytes read, for example "4096" for a
            ' 4096-byte file. It matches the byte length behind PhotoData.
            abbr.SendConfiguration.AddressInfo.PhotoSize = read.ToString()
            ' The edit flag is set last, so it marks the photo as modified only when reading and
            ' conversion both succeeded.
            abbr.SendConfiguration.AddressInfo.PhotoEditFlag = Common.CEnumDefine.EEditFlag.Modified

        Catch e As Exception
        Finally
            If Not fs Is Nothing Then
                Try
                    fs.Close()
                Catch ex As Exception
                Finally
                    fs = Nothing
                End Try
            End If
        End Try

    End Function

    ''' <summary>
    ''' S/MIME証明書 追加のデータオブジェクトに証明書データを設定します
    ''' </summary>
    ''' <param name="xmlMessage">宛先のXML文字列</param>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="programKey">データオブジェクト</param>
    ''' <returns>設定結果</returns>
    ''' <remarks></remarks>
    Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String _
                                    , ByVal MessageNamespace As String _
                                    , ByRef fileName As String _
                                    , ByVal programKey As MFP.Device.Address.CProgramKey) As Integer

        ' Follows the same steps as the CProgramKey overload of SetAbbrSmime, writing the
        ' certificate and address fields into programKey.
        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim fs As System.IO.FileStream = Nothing

        Const size As Integer = 8192

        Try
        Catch ex As Exception
        End Try

        Try
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open)

            Dim data(size) As Byte
            Dim read As Integer
            read = fs.Read(data, 0, size)
            ReDim Preserve data(read - 1)
            Dim buf As String
            buf = byteArrayToHexString(data)
            programKey.SendConfiguration.AddressInfo.CertificationData = buf
            programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = data

            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = doc.SelectSingleNode("//AddressType/text()").Value
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = doc.SelectSingleNode("//AddressNo/text()").Value
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = doc.SelectSingleNode("//AddressKind/text()").Value

        Catch e As Exception

        Finally
            If Not fs Is Nothing Then
                Try
                    fs.Close()
                Catch ex As Exception

                Finally
                    fs = Nothing
                End Try
            End If
        End Try

    End Function

#End Region
#End Region

#Region "パッケージデータ作成用のメソッド"
    ''' <summary>
    ''' パッケージデータを作成します
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="strAttachData">ファイルに書き込むデータ(文字列)</param>
    ''' <returns>設定結果</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAttachDataFile(ByVal fileName As String _
                                    , ByVal strAttachData As String _
                                    , ByRef outDataSize As Integer _
                                    ) As Boolean


        Dim fs As System.IO.FileStream = Nothing
        Dim data() As Byte

        Try
            ' hexStringToByteArray runs first, so if it throws, no file is created and False is
            ' returned.
            data = hexStringToByteArray(strAttachData)

            ' outDataSize is set before the file is opened. It still carries the byte count when
            ' creating or writing the file fails and False is returned.
            outDataSize = data.Length

            ' FileMode.Create replaces any existing file, so the result holds only this data.
            fs = New System.IO.FileStream(fileName, IO.FileMode.Create)
            fs.Write(data, 0, data.Length)

            Return True

        Catch e As Exception
            Return False

        Finally
            If Not fs Is Nothing Then
                Try
                    fs.Close()
                Catch ex As Exception
                Finally
                    fs = Nothing
                End Try
            End If
        End Try

    End Function

    ''' <summary>
    ''' パッケージデータを作成します
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="byteAttachData">ファイルに書き込むデータ(配列)</param>
    ''' <returns>設定結果</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAttachDataFile(ByVal fileName As String _
                                    , ByVal byteAttachData As Byte() _
                                    , ByRef outDataSize As Integer _
                                    ) As Boolean


        Dim fs As System.IO.FileStream = Nothing

        Try

            ' A Nothing array throws here, before any file is touched. outDataSize is left
            ' unchanged and False is returned.
            outDataSize = byteAttachData.Length

            ' Creates or overwrites fileName so that it holds exactly the given bytes.
            fs = New System.IO.FileStream(fileName, IO.FileMode.Create)
            fs.Write(byteAttachData, 0, byteAttachData.Length)

            Return True

        Catch e As Exception
            Return False

        Finally
            If Not fs Is Nothing Then
                Try
                    fs.Close()
                Catch ex As Exception
                Finally
                    fs = Nothing
                End Try
            End If
        End Try

    End Function

    ''' <summary>
    ''' ユーザリスト情報パッケージデータを作成します
    ''' </summary>
    ''' <param name="OapMajor"></param>
    ''' <param name="OapMinor"></param>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="oTrackInfoCollection">設定するコレクション</param>
    ''' <returns>設定結果</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeTrackPackageData(
        ByVal OapMajor As String,
        ByVal OapMinor As String,
        ByVal inProductName As String,
        ByVal fileName As String,
        ByVal oTrackInfoCollection As MFP.Device.UserAuth.CTrackInfoCollection) As Boolean


        Dim fh As PackageData.FileHeader
        Dim dh As PackageData.DataHeader

        Dim sw As System.IO.StreamWriter = Nothing

        Try
            ' The package is line-based and written in fixed order: file header, data header
            ' marked as Track data, the CTrackInfo column header, one record per kept entry, then
            ' the @End line.
            fh = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            dh = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)

            ' Passing False as the append argument truncates any existing file. The writer uses
            ' the StreamWriter default encoding, UTF-8.
            sw = New System.IO.StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine())
            sw.WriteLine(dh.GetLine())

            Dim oTrackInfo As UserAuth.CTrackInfo

            sw.WriteLine(UserAuth.CTrackInfo.GetPackageHeader)

            For Each oTrackInfo In oTrackInfoCollection
                ' Only entries flagged Appended or Registered are written. Entries with any other
                ' edit flag are left out of the package.
                If oTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.Appended OrElse _
                    oTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.Registered Then

                    sw.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord))

                End If
            Next

            ' @End closes the data. If an exception occurs earlier, the file is left without it
            ' and False is returned.
            sw.WriteLine("@End")

            Return True

        Catch e As Exception
            Return False
        Finally
            ' Closing the writer flushes its buffered lines, so the records are only certain to
            ' reach the file at this point.
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                Finally
                    sw = Nothing
                End Try
            End If
        End Try

    End Function


#End Region


End Class
End Namespace
