' Moves data from XML device messages into DataObjectV69 objects, and writes attachment payloads
' out to files. The parsing methods load the message into an XmlDocument and read elements with
' unqualified "//Name" XPath queries, so the first matching element anywhere in the message wins.
' Binary values become strings through byteArrayToHexString, or through byteArrayToString when the
' card type is "ExtraCardType_117". MakeAttachDataFileExtraCardType_117 goes the other way for
' that card type, turning a string back into bytes. Each file reader or writer closes its stream
' in Finally, and most methods catch exceptions and report failure through their return value.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device

Namespace Utility
Partial Public Class CMessageUtility

#Region "SDK Function Related"
    ''' <summary>
    ''' Decodes every AuthUserData element and copies it into the CUserInfo that ItemByAuthNo
    ''' returns for that element's AuthNo. It returns the number of AuthUserData elements, or 0 when
    ''' the collection is Nothing or anything inside the Try throws. Users updated before a failure
    ''' keep their new values. LoadXml runs before the Nothing check and outside the Try, so
    ''' malformed XML throws to the caller instead of returning 0.
    ''' </summary>
    Public Shared Function SetUserPackageAuthDataList(_AuthMethod As String, _CardType As String, _
                                                      xmlMessage As String, MessageNamespace As String, _
                                                      ByRef UserInfoCollection As DataObjectV69.Device.UserAuth.CUserInfoCollection, _
                                                      sBioType As String) As Integer

        Dim doc As New XmlDocument
        Dim scratchData() As Byte
        Dim scratchData2() As Byte
        Dim mng As XmlNamespaceManager
        Dim nAuthSize As Integer
        Dim nDataCount As Integer

        doc.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(doc.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        If UserInfoCollection Is Nothing Then
            Return 0
        End If

        Dim strAuthData As String = ""
        Dim strAuthData2 As String = ""

        Try

            Dim node As XmlNode
            Dim AuthUserData As XmlNodeList
            Dim AuthUserDataXml As XmlDocument
            Dim strAuthNo As String

            Dim oUserInfo As DataObjectV69.Device.UserAuth.CUserInfo

            ' nAuthSize is the byte length each decoded value is forced to. It stays 0 for an auth
            ' method that is not listed and for an unlisted card type, and 0 means the decoded
            ' length is kept. BiometricAuth starts at 376 and changes only when sBioType is
            ' "Au102".
            Select Case _AuthMethod
                Case "BiometricAuth"
                    nAuthSize = 376
                    If sBioType = "Au101" Then
                        nAuthSize = 376
                    ElseIf sBioType = "Au102" Then
                        nAuthSize = 536
                    End If
                Case "CardAuth"
                    Select Case _CardType
                        Case "Felica"
                            nAuthSize = 8
                        Case "Mifare"
                            nAuthSize = 4
                        Case "Hid"
                            nAuthSize = 16
                        Case "HidIClass"
                            nAuthSize = 16
                        Case "FcfGeneral"
                            nAuthSize = 272
                        Case "FcfCampus"
                            nAuthSize = 272
                        Case "Ssfc"
                            nAuthSize = 272
                        Case "LegicPid"
                            nAuthSize = 16
                        Case "MifarePid"
                            nAuthSize = 16
                        Case "FelicaPrivate"
                            nAuthSize = 16
                        Case "Multiple"
                            nAuthSize = Integer.MaxValue
                        Case "Android"
                            nAuthSize = 16 '2020/01/14 add
                        Case Else
                            nAuthSize = 0
                    End Select
            End Select

            ' The query covers the whole message, so AuthUserData elements at any depth are
            ' counted and processed.
            AuthUserData = doc.SelectNodes("//AuthUserData")
            For Each node In AuthUserData

                ' Each element is reloaded into its own document so that the "//AuthNo" and
                ' "//AuthData" queries below search only this element. Run against doc, they would
                ' always return the first user's values.
                AuthUserDataXml = New XmlDocument
                AuthUserDataXml.LoadXml(node.OuterXml)
                ' Both strings are reset for each element, so an element without AuthData or
                ' AuthData2 stores an empty string rather than the previous user's value.
                strAuthData = ""
                strAuthData2 = ""

                ' AuthNo is required. If it is missing, .Value is called on Nothing, the exception
                ' is caught, and the whole call returns 0.
                strAuthNo = AuthUserDataXml.SelectSingleNode("//AuthNo/text()").Value
                If AuthUserDataXml.SelectSingleNode("//AuthData/text()") IsNot Nothing Then
                    strAuthData = AuthUserDataXml.SelectSingleNode("//AuthData/text()").Value
                    scratchData = System.Convert.FromBase64String(strAuthData)    'BASE64文字列をBINARYに変換
                    If nAuthSize <> 0 Then
                        ' ReDim Preserve truncates or zero-pads the decoded bytes to exactly
                        ' nAuthSize. With Felica (8), 10 decoded bytes keep the first 8, and 5
                        ' decoded bytes gain 3 zero bytes.
                        ReDim Preserve scratchData(nAuthSize - 1)
                    End If

                    ' The same card-type switch is applied to AuthData2 below, so the two values
                    ' of one user always share an encoding.
                    If ("ExtraCardType_117".Equals(_CardType)) Then
                        '↓2020/02/20 upd-s Ⅲ.その他改造 拡張認証方式(117)でアスキー変換を行う。
                        strAuthData = byteArrayToString(scratchData)
                        '↑2020/02/20 upd-e
                    Else
                        strAuthData = byteArrayToHexString(scratchData)             'HEXSTRINGに変換
                    End If
                End If
                If AuthUserDataXml.SelectSingleNode("//AuthData2/text()") IsNot Nothing Then
                    strAuthData2 = AuthUserDataXml.SelectSingleNode("//AuthData2/text()").Value
                    scratchData2 = System.Convert.FromBase64String(strAuthData2)    'BASE64文字列をBINARYに変換
                    If nAuthSize <> 0 Then
                        ReDim Preserve scratchData2(nAuthSize - 1)
                    End If

                    If ("ExtraCardType_117".Equals(_CardType)) Then
                        '↓2020/02/20 upd-s Ⅲ.その他改造 拡張認証方式(117)でアスキー変換を行う。
                        strAuthData2 = byteArrayToString(scratchData2)
                        '↑2020/02/20 upd-e
                    Else
                        strAuthData2 = byteArrayToHexString(scratchData2)             'HEXSTRINGに変換
                    End If
                End If

                ' A non-numeric AuthNo makes Convert.ToInt32 throw, and the call then returns 0.
                ' The text of AuthNo, not the parsed number, is stored back on the user.
                oUserInfo = UserInfoCollection.ItemByAuthNo(Convert.ToInt32(strAuthNo))
                oUserInfo.UserAuthData.AuthNo = strAuthNo
                oUserInfo.UserAuthData.AuthData = strAuthData
                oUserInfo.UserAuthData.AuthData2 = strAuthData2
                oUserInfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                oUserInfo.UserAuthData.CardType = _CardType
                ' BiometricAuthDeviceType is written only for BiometricAuth, so other methods
                ' leave whatever value the user already had.
                If (oUserInfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth")) Then
                    oUserInfo.UserAuthData.BiometricAuthDeviceType = sBioType
                End If
            Next

            ' This line is reached only after every element was applied, so a non-zero result
            ' means all of them were processed.
            nDataCount = AuthUserData.Count
        Catch ex As Exception
            Dim node As XmlNode

            node = Nothing
            Return 0
        End Try

        Return nDataCount
    End Function

    ''' <summary>
    ''' Reads the first AuthUserSetting element into a temporary CUserInfo through SetUserInfo, then
    ''' assigns the result of Copy on its AuthUserSetting to outAuthSetting.PublicUserSetting. It
    ''' returns False when outAuthSetting is Nothing, or when the element is missing (OuterXml on
    ''' Nothing throws) or SetUserInfo throws.
    ''' </summary>
    Public Shared Function SetPublicUser( _
    xmlMessage As String, _
    MessageNamespace As String, _
    ByRef outAuthSetting As DataObjectV69.Device.UserAuth.CAuthSetting) As Boolean

        Dim doc As New XmlDocument
        Dim mng As XmlNamespaceManager

        doc.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(doc.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        If outAuthSetting Is Nothing Then
            Return False
        End If

        Dim oInfo As XmlNode

        Try

            oInfo = doc.SelectSingleNode("//AuthUserSetting")

            Dim user As New DataObjectV69.Device.UserAuth.CUserInfo
            SetUserInfo(oInfo.OuterXml, MessageNamespace, user)
            outAuthSetting.PublicUserSetting = user.AuthUserSetting.Copy

            Return True

        Catch ex As Exception
            oInfo = Nothing
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Fills AuthNo, DeviceAuthMethod and CardType from the message, then reads a fixed number of
    ''' raw bytes from fileName and stores them as AuthData and in the field for the data type.
    ''' Errors in either stage are swallowed.
    ''' </summary>
    Public Shared Function SetAuthData( _
        xmlMessage As String, _
        MessageNamespace As String, _
        ByRef fileName As String, _
        userInfo As DataObjectV69.Device.UserAuth.CUserInfo) As Integer

        Dim doc As New XmlDocument
        Dim scratchData() As Byte
        Dim mng As XmlNamespaceManager
        Dim nAuthSize As Integer
        Dim stream As System.IO.FileStream = Nothing

        doc.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(doc.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        ' The three reads share one empty Catch. If DeviceAuthMethod is missing, AuthNo is already
        ' set and CardType is not touched.
        Try
            userInfo.UserAuthData.AuthNo = doc.SelectSingleNode("//AuthNo/text()").Value
            userInfo.UserAuthData.DeviceAuthMethod = doc.SelectSingleNode("//DeviceAuthMethod/text()").Value
            userInfo.UserAuthData.CardType = doc.SelectSingleNode("//CardType/text()").Value
        Catch ex As Exception
        End Try

        ' The size comes from the AuthDataType the object reports, not from the CardType text just
        ' read. Biometric always uses 376 here, with no Au101/Au102 distinction. A type with no
        ' case keeps nAuthSize at 0, which makes an empty buffer and reads nothing.
        Select Case userInfo.UserAuthData.AuthDataType
            Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                nAuthSize = 376
            Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                nAuthSize = 8
            Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                nAuthSize = 4
            Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                nAuthSize = 272
            Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                nAuthSize = 272
            Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                nAuthSize = 272
            Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                nAuthSize = 16
            Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                nAuthSize = 16
            Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple
                nAuthSize = Integer.MaxValue
            Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android
                nAuthSize = 16
            Case Else

        End Select

        Try

            stream = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
            ' The buffer has exactly nAuthSize bytes, and the count Read returns is not checked. A
            ' file shorter than the size leaves zero bytes at the end: a 6-byte file read for
            ' Felica (8) gives 6 data bytes followed by 2 zeros.
            ReDim scratchData(nAuthSize - 1)

            stream.Read(scratchData, 0, nAuthSize)
            ' The card-type check reads the CardType just taken from the message, keeping the same
            ' ASCII/hex split as SetUserPackageAuthDataList.
            If ("ExtraCardType_117".Equals(userInfo.UserAuthData.CardType)) Then
                '↓2020/02/20 upd-s Ⅲ.その他改造 拡張認証方式(117)でアスキー変換を行う。
                ''ニ認証データでASCIIコード変換を行う。
                userInfo.UserAuthData.AuthData = byteArrayToString(scratchData)
                '↑2020/02/20 upd-e
            Else
                userInfo.UserAuthData.AuthData = byteArrayToHexString(scratchData)
            End If

            ' The converted string is also copied into the property for its data type, so both
            ' AuthData and, for example, AuthDataFelica hold the same text.
            Select Case userInfo.UserAuthData.AuthDataType
                Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                    userInfo.UserAuthData.AuthDataBio = userInfo.UserAuthData.AuthData
                Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                    userInfo.UserAuthData.AuthDataFelica = userInfo.UserAuthData.AuthData
                Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                    userInfo.UserAuthData.AuthDataMifare = userInfo.UserAuthData.AuthData
                Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    userInfo.UserAuthData.AuthDataFcfGeneric = userInfo.UserAuthData.AuthData
                Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                    userInfo.UserAuthData.AuthDataFcfCampus = userInfo.UserAuthData.AuthData
                Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                    userInfo.UserAuthData.AuthDataSsfc = userInfo.UserAuthData.AuthData
                Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                    userInfo.UserAuthData.AuthDataLegicPid = userInfo.UserAuthData.AuthData
                Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                    userInfo.UserAuthData.AuthDataMifarePid = userInfo.UserAuthData.AuthData
                Case DataObjectV69.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android
                    userInfo.UserAuthData.AuthDataAndroid = userInfo.UserAuthData.AuthData
                Case Else
            End Select
        Catch ex As Exception

        Finally

            ' Close runs inside its own Try so that a failure while closing cannot replace the
            ' result of the read.
            If stream IsNot Nothing Then
                Try
                    stream.Close()
                Catch ex As Exception
                End Try
                stream = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Loads an S/MIME certificate file of up to 8192 bytes into an abbreviation entry. The bytes
    ''' are stored both as a hex string and as raw bytes, followed by the address fields from the
    ''' message. A file that cannot be opened leaves the entry unchanged.
    ''' </summary>
    Public Shared Function SetAbbrSmime(xmlMessage As String, MessageNamespace As String, _
                                      ByRef fileName As String, abbr As DataObjectV69.Device.Address.CAbbr) As Integer

        Dim doc As New XmlDocument
        Dim scratchData() As Byte
        Dim mng As XmlNamespaceManager
        Dim nFilesize As Integer = 8192
        Dim stream As System.IO.FileStream = Nothing
        Dim readFileSize As Integer
        Dim certdata As String

        doc.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(doc.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        Try

            ' indexはセット済み

        Catch ex As Exception

        End Try

        Try

            ' SMIME証明書

            stream = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
            ' VB's ReDim takes an upper bound, so this gives 8193 slots, but Read asks for at most
            ' 8192. A larger certificate is cut at 8192 bytes.
            ReDim scratchData(nFilesize)

            readFileSize = stream.Read(scratchData, 0, nFilesize)
            ' The array is trimmed to the count actually read. A 1500-byte file leaves indexes
            ' 0..1499, and an empty file leaves an empty array.
            ReDim Preserve scratchData(readFileSize - 1)

            certdata = byteArrayToHexString(scratchData)
            abbr.SendConfiguration.AddressInfo.CertificationData = certdata    'HEXSTRINGに変換

            abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = scratchData

            ' These run after the certificate is stored. If AddressType, AddressNo or AddressKind
            ' is missing, the exception is swallowed, the certificate stays set, and the later
            ' fields are skipped.
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = doc.SelectSingleNode("//AddressType/text()").Value
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = doc.SelectSingleNode("//AddressNo/text()").Value
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = doc.SelectSingleNode("//AddressKind/text()").Value

        Catch ex As Exception

        Finally

            If stream IsNot Nothing Then
                Try
                    stream.Close()
                Catch ex As Exception
                End Try
                stream = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' This overload does the same certificate read as the CAbbr version, but writes to a
    ''' CProgramKey's SendConfiguration.
    ''' </summary>
    Public Shared Function SetAbbrSmime(xmlMessage As String, MessageNamespace As String, _
                                      ByRef fileName As String, prg As DataObjectV69.Device.Address.CProgramKey) As Integer

        Dim doc As New XmlDocument
        Dim scratchData() As Byte
        Dim mng As XmlNamespaceManager
        Dim nFilesize As Integer = 8192
        Dim stream As System.IO.FileStream = Nothing
        Dim readFileSize As Integer
        Dim certdata As String

        doc.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(doc.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        Try

            ' indexはセット済み

        Catch ex As Exception

        End Try

        Try

            ' SMIME証明書

            stream = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
            ' This has the same 8193-slot buffer as above, with the read capped at 8192 bytes and
            ' the array then trimmed to the bytes read.
            ReDim scratchData(nFilesize)

            readFileSize = stream.Read(scratchData, 0, nFilesize)
            ReDim Preserve scratchData(readFileSize - 1)

            certdata = byteArrayToHexString(scratchData)
            prg.SendConfiguration.AddressInfo.CertificationData = certdata    'HEXSTRINGに変換

            prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = scratchData

            ' A missing address element here leaves the certificate data set and skips the
            ' remaining fields.
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = doc.SelectSingleNode("//AddressType/text()").Value
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = doc.SelectSingleNode("//AddressNo/text()").Value
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = doc.SelectSingleNode("//AddressKind/text()").Value

        Catch ex As Exception

        Finally

            If stream IsNot Nothing Then
                Try
                    stream.Close()
                Catch ex As Exception
                End Try
                stream = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Reads a photo file of up to 8192 bytes into an abbreviation entry as a hex string, records
    ''' its byte count, and marks the photo as Registered.
    ''' </summary>
    Public Shared Function SetAbbrPhoto(xmlMessage As String, MessageNamespace As String, _
                                        ByRef fileName As String, abbr As DataObjectV69.Device.Address.CAbbr) As Integer

        Dim doc As New XmlDocument
        Dim scratchData() As Byte
        Dim mng As XmlNamespaceManager
        Dim nFilesize As Integer = 8192
        Dim stream As System.IO.FileStream = Nothing
        Dim readFileSize As Integer
        Dim photodata As String

        doc.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(doc.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        Try

            stream = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
            ReDim scratchData(nFilesize)

            ' Only one Read call is made, so the data and the size both reflect at most 8192
            ' bytes.
            readFileSize = stream.Read(scratchData, 0, nFilesize)

            ReDim Preserve scratchData(readFileSize - 1)

            photodata = byteArrayToHexString(scratchData)             'HEXSTRINGに変換

            ' Base64で送る必要無し。
            abbr.SendConfiguration.AddressInfo.PhotoData = photodata
            ' PhotoSize is the number of bytes read as decimal text, so a 5000-byte file gives
            ' "5000". A 10000-byte file gives "8192", because the data was cut.
            abbr.SendConfiguration.AddressInfo.PhotoSize = readFileSize.ToString
            ' The flag is set only when every earlier step succeeded. If the open or read fails,
            ' the entry is left unchanged.
            abbr.SendConfiguration.AddressInfo.PhotoEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered

        Catch ex As Exception

        Finally
            If stream IsNot Nothing Then
                Try
                    stream.Close()
                Catch ex As Exception
                End Try
                stream = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' This does the same as the CProgramKey overload of SetAbbrSmime, including the 8192-byte
    ''' limit and the hex plus raw storage.
    ''' </summary>
    Public Shared Function SetProgramKeySmime(xmlMessage As String, MessageNamespace As String, _
                                          ByRef fileName As String, programKey As DataObjectV69.Device.Address.CProgramKey) As Integer

        Dim doc As New XmlDocument
        Dim scratchData() As Byte
        Dim mng As XmlNamespaceManager
        Dim nFilesize As Integer = 8192
        Dim stream As System.IO.FileStream = Nothing
        Dim readFileSize As Integer
        Dim certdata As String

        doc.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(doc.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        Try

            ' indexはセット済み

        Catch ex As Exception

        End Try

        Try

            ' SMIME証明書

            stream = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
            ' The upper bound of 8192 gives 8193 slots, while the read stays capped at 8192 and is
            ' trimmed afterwards.
            ReDim scratchData(nFilesize)

            readFileSize = stream.Read(scratchData, 0, nFilesize)

            ReDim Preserve scratchData(readFileSize - 1)

            certdata = byteArrayToHexString(scratchData)
            programKey.SendConfiguration.AddressInfo.CertificationData = certdata    'HEXSTRINGに変換

            programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = scratchData

            ' As in the other readers, a missing address element is swallowed after the
            ' certificate has already been stored.
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = doc.SelectSingleNode("//AddressType/text()").Value
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = doc.SelectSingleNode("//AddressNo/text()").Value
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = doc.SelectSingleNode("//AddressKind/text()").Value

        Catch ex As Exception

        Finally

            If stream IsNot Nothing Then
                Try
                    stream.Close()
                Catch ex As Exception
                End Try
                stream = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Sets ProgramKeyPerPage and rebuilds ProgramPageNameList from the message. It returns True
    ''' only when every ProgramPageName was added without an exception.
    ''' </summary>
    Public Shared Function SetProgramPageNameInf( _
        xmlMessage As String, _
        MessageNamespace As String, _
        ByRef ProgramPageNameInf As DataObjectV69.Device.Address.Parameter.CProgramPageNameInf) As Boolean

        Dim doc As New XmlDocument
        Dim mng As XmlNamespaceManager

        doc.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(doc.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        Dim oInfo As XmlNode
        Dim ProgramPageName As DataObjectV69.Device.Address.Parameter.CProgramPageName
        Dim ProgramPageNames As XmlNodeList

        Dim ProgramPageNameXml As New XmlDocument
        Dim oResult As Boolean
        Dim strIsEntry As String = ""

        Try
            ' This runs before the list check, so a message without ProgramPageNameList still
            ' updates ProgramKeyPerPage and then returns False. A missing ProgramKeyPerPage also
            ' returns False, through the Catch.
            ProgramPageNameInf.ProgramKeyPerPage = doc.SelectSingleNode("//ProgramKeyPerPage/text()").Value

            oInfo = doc.SelectSingleNode("//ProgramPageNameList")

            If oInfo Is Nothing Then
                Return False
            End If

            Dim listCnt As Integer = 0
            ProgramPageNameInf.ProgramPageNameList = Nothing
            ' The existing list is replaced, not merged, so entries absent from the message are
            ' gone afterwards.
            ProgramPageNameInf.ProgramPageNameList = New DataObjectV69.Device.Address.Parameter.CProgramPageNameList
            ' This searches the whole message, not just the ProgramPageNameList element found
            ' above.
            ProgramPageNames = doc.SelectNodes("//ProgramPageName")

            For Each oInfo In ProgramPageNames

                ProgramPageName = New DataObjectV69.Device.Address.Parameter.CProgramPageName
                ProgramPageName.SetDefault(False)

                ' One XmlDocument is reused, and each LoadXml replaces its content, so the
                ' "//Index" and "//Name" queries see only the current page name.
                ProgramPageNameXml.LoadXml(oInfo.OuterXml)

                ' A missing Index throws, and the method returns False. The list then keeps only
                ' the pages added before the failure.
                ProgramPageName.Index = ProgramPageNameXml.SelectSingleNode("//Index/text()").Value
                If ProgramPageNameXml.SelectSingleNode("//Name/text()") IsNot Nothing Then
                    ProgramPageName.Name = ProgramPageNameXml.SelectSingleNode("//Name/text()").Value
                    ' A page counts as registered only when Name has text. An empty or missing
                    ' Name gives an empty string and NotRegistered, and IsEntry is not set on that
                    ' path.
                    ProgramPageName.IsEntry = True
                    ProgramPageName.EditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    ProgramPageName.Name = ""
                    ProgramPageName.EditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End If

                ProgramPageNameInf.ProgramPageNameList.Add(ProgramPageName)

                listCnt = listCnt + 1
            Next
            oResult = True
        Catch ex As Exception
            oInfo = Nothing
            oResult = False
        End Try

        Return oResult

    End Function

    ''' <summary>
    ''' Decodes a hex string through hexStringToByteArray and writes the bytes to fileName. Create
    ''' mode overwrites any existing file. outDataSize is set before the file is opened, so it can
    ''' hold the length even when the method returns False.
    ''' </summary>
    Public Shared Function MakeAttachDataFile( _
        ByVal fileName As String, _
        strAttachData As String, _
        ByRef outDataSize As Integer) As Boolean

        Dim attachData() As Byte
        Dim stream As System.IO.FileStream = Nothing

        Try

            attachData = hexStringToByteArray(strAttachData)

            outDataSize = attachData.Length

            stream = New System.IO.FileStream(fileName, System.IO.FileMode.Create)

            stream.Write(attachData, 0, attachData.Length)

            Return True

        Catch ex As Exception

            Return False

        Finally
            If stream IsNot Nothing Then
                Try
                    stream.Close()
                Catch ex As Exception
                End Try
                stream = Nothing
            End If
        End Try

    End Function

    '↓2020/02/20 add-s Ⅲ.その他改造 拡張認証方式(117)でアスキー変換を行う。
    Public Shared Function MakeAttachDataFileExtraCardType_117( _
        ByVal fileName As String, _
        strAttachData As String, _
        ByRef outDataSize As Integer) As Boolean

        ' Writes strAttachData to fileName after StringToByteArray converts it, the reverse of the
        ' byteArrayToString path used when reading "ExtraCardType_117" data. Its size and
        ' overwrite behaviour match the hex version.
        Dim attachData() As Byte
        Dim stream As System.IO.FileStream = Nothing

        Try
            '拡張認証方式(117)でアスキー変換を行う。
            attachData = StringToByteArray(strAttachData)

            outDataSize = attachData.Length

            stream = New System.IO.FileStream(fileName, System.IO.FileMode.Create)

            stream.Write(attachData, 0, attachData.Length)

            Return True

        Catch ex As Exception

            Return False

        Finally
            If stream IsNot Nothing Then
                Try
                    stream.Close()
                Catch ex As Exception
                End Try
                stream = Nothing
            End If
        End Try

    End Function
    '↑2020/02/20 add-e
    Public Shared Function MakeAttachDataFile( _
        fileName As String, _
        byteAttachData() As Byte, _
        ByRef outDataSize As Integer) As Boolean

        Dim stream As System.IO.FileStream = Nothing

        Try

            ' A Nothing array throws here, inside the Try, so the method returns False and does
            ' not touch the file.
            outDataSize = byteAttachData.Length

            stream = New System.IO.FileStream(fileName, System.IO.FileMode.Create)

            stream.Write(byteAttachData, 0, byteAttachData.Length)

            Return True

        Catch ex As Exception

            Return False

        Finally

            If stream IsNot Nothing Then
                Try
                    stream.Close()
                Catch ex As Exception
                End Try
                stream = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Decodes Base64 text and writes the bytes to fileName, overwriting any existing file, then
    ''' reports the byte count.
    ''' </summary>
    Public Shared Function MakeAttachDataFile_IconData(fileName As String, strAttachData As String, ByRef outDataSize As Integer) As Boolean

        Dim attachData() As Byte
        Dim stream As System.IO.FileStream = Nothing
        Dim b64 As String = strAttachData

        Dim ms As System.IO.MemoryStream
        ' The decoding happens before the Try. Invalid Base64 or a Nothing string therefore throws
        ' to the caller instead of returning False. The MemoryStream's ToArray returns the decoded
        ' bytes unchanged.
        ms = New System.IO.MemoryStream(System.Convert.FromBase64String(b64))
        attachData = ms.ToArray

        Try

            outDataSize = attachData.Length

            stream = New System.IO.FileStream(fileName, System.IO.FileMode.Create)

            ' Only failures from creating or writing the file reach the Catch, where they become
            ' False. outDataSize has already been set by then.
            stream.Write(attachData, 0, attachData.Length)

            Return True

        Catch ex As Exception

            Return False

        Finally
            If stream IsNot Nothing Then
                Try
                    stream.Close()
                Catch ex As Exception
                End Try
                stream = Nothing
            End If
        End Try

    End Function


#End Region

End Class
End Namespace
