' Reads device messages in XML and copies their values onto user-authentication, address-book and
' program-key objects, and writes attachment data out to files. The setters load the message
' string into an XmlDocument and look up elements with "//" XPath queries that search the whole
' document. Card, biometric, certificate and photo bytes are turned into text with
' byteArrayToHexString, and hex text is turned back into bytes with hexStringToByteArray. Almost
' every step runs inside a Try whose Catch swallows the error, so callers see a False or 0 result,
' or fields left as they were, instead of an exception.
Imports System.Text
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Job
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Works out one fixed byte length from the auth method and the card or biometric type. For
        ''' every AuthUserData element it Base64-decodes AuthData and AuthData2, fits them to that
        ''' length and hex-encodes them. It stores them, with the method and card type, on the
        ''' CUserInfo whose AuthNo matches. Returns the number of AuthUserData elements, or 0 when
        ''' the collection is Nothing or any step throws. Users updated before a failing element
        ''' keep their new values even though 0 is returned.
        ''' </summary>
        Public Shared Function SetUserPackageAuthDataList(ByVal _AuthMethod As String, ByVal _CardType As String, ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                        ByRef UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal sBioType As String) As Int32
            Dim sAuthData() As Byte
            Dim sAuthData2() As Byte
            Dim sys_authsize As Int32
            Dim AuthDataStr As String
            Dim AuthData2Str As String
            Dim sAuthNo As String

            ' LoadXml runs before the Nothing check and outside the Try, so malformed XML throws
            ' to the caller even when the collection is Nothing.
            Dim xml As XmlDocument = New XmlDocument
            xml.LoadXml(xmlMessage)
            Dim xnsm As XmlNamespaceManager = _
                New XmlNamespaceManager(xml.NameTable)
            xnsm.AddNamespace("m", MessageNamespace)
            ' A Nothing collection returns 0 before any element is read or any user is changed.
            If UserInfoCollection Is Nothing Then
                Return 0
            End If
            AuthDataStr = ""
            AuthData2Str = ""
            Try
                Select Case _AuthMethod
                    Case "BiometricAuth"
                        ' 376 is the biometric default. Only Au102 changes it, to 536. Au101, any
                        ' other value and Nothing all keep 376.
                        sys_authsize = 376
                        If sBioType = "Au101" Then
                            sys_authsize = 376
                        ElseIf sBioType = "Au102" Then
                            sys_authsize = 536
                        End If
                    Case "CardAuth"
                        ' Putting the literal first means a Nothing card type does not throw; it
                        ' matches no branch and falls to the Else. Each comparison is
                        ' case-sensitive, so "felica" also falls to the Else.
                        If "Felica".Equals(_CardType) Then
                            sys_authsize = 8
                        ElseIf "Mifare".Equals(_CardType) Then
                            sys_authsize = 4
                        ElseIf "Hid".Equals(_CardType) Then
                            sys_authsize = 16
                        ElseIf "HidIClass".Equals(_CardType) Then
                            sys_authsize = 16
                        ElseIf "FcfGeneral".Equals(_CardType) Then
                            sys_authsize = 272
                        ElseIf "FcfCampus".Equals(_CardType) Then
                            sys_authsize = 272
                        ElseIf "Ssfc".Equals(_CardType) Then
                            sys_authsize = 272
                        ElseIf "LegicPid".Equals(_CardType) Then
                            sys_authsize = 16
                        ElseIf "MifarePid".Equals(_CardType) Then
                            sys_authsize = 16
                        ElseIf "FelicaPrivate".Equals(_CardType) Then
                            sys_authsize = 16
                        ElseIf "Multiple".Equals(_CardType) Then
                            sys_authsize = 0
                        ElseIf "Android".Equals(_CardType) Then
                            sys_authsize = 16
                        Else
                            sys_authsize = 0
                        End If
                End Select

                ' Unprefixed names in XPath match only elements in no namespace, so AuthUserData
                ' elements under a default namespace are not found, and the method returns 0.
                Dim xnl As XmlNodeList = xml.SelectNodes("//AuthUserData")
                For Each node As XmlNode In xnl
                    ' Each element is reloaded as its own document. A "//" query on the node
                    ' itself would search the whole message and return the first user's AuthNo and
                    ' AuthData for every element.
                    Dim chileXmlDoc As XmlDocument = New XmlDocument
                    chileXmlDoc.LoadXml(node.OuterXml)
                    ' Reset per element so that a user with no AuthData or AuthData2 text gets an
                    ' empty string rather than the previous user's value.
                    AuthDataStr = ""
                    AuthData2Str = ""
                    ' AuthNo is required. A missing element makes SelectSingleNode return Nothing,
                    ' and reading Value then throws, which ends the loop with a result of 0.
                    sAuthNo = chileXmlDoc.SelectSingleNode("//AuthNo/text()").Value
                    If chileXmlDoc.SelectSingleNode("//AuthData/text()") IsNot Nothing Then
                        AuthDataStr = chileXmlDoc.SelectSingleNode("//AuthData/text()").Value
                        ' Text that is not valid Base64 throws a FormatException, which also ends
                        ' in 0.
                        sAuthData = System.Convert.FromBase64String(AuthDataStr)

                        If sys_authsize <> 0 Then
                            ' Fits the decoded bytes to the card's fixed length. Longer data is
                            ' cut and shorter data is padded with zero bytes. For Mifare (4), a
                            ' 6-byte value keeps its first 4 bytes, and a 2-byte value gains two
                            ' zero bytes. A size of 0 keeps the decoded length; this comes from the
                            ' Multiple card type, an unknown card type or from an auth method that
                            ' matches neither case.
                            ReDim Preserve sAuthData(sys_authsize - 1)
                        End If

                        AuthDataStr = byteArrayToHexString(sAuthData)
                    End If

                    If chileXmlDoc.SelectSingleNode("//AuthData2/text()") IsNot Nothing Then
                        AuthData2Str = chileXmlDoc.SelectSingleNode("//AuthData2/text()").Value
                        sAuthData2 = System.Convert.FromBase64String(AuthData2Str)

                        ' AuthData2 is fitted to the same length as AuthData. For Felica (8), a
                        ' 10-byte value keeps its first 8 bytes.
                        If sys_authsize <> 0 Then
                            ReDim Preserve sAuthData2(sys_authsize - 1)
                        End If

                        AuthData2Str = byteArrayToHexString(sAuthData2)
                    End If

                    Dim userInfo As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo
                    ' AuthNo must parse as an Int32; text such as "A1" throws and ends in 0. The
                    ' lookup uses the parsed number, while the stored AuthNo keeps the original
                    ' text, so "007" finds user 7 but is stored as "007".
                    userInfo = UserInfoCollection.ItemByAuthNo(Convert.ToInt32(sAuthNo))
                    userInfo.UserAuthData.AuthNo = sAuthNo
                    userInfo.UserAuthData.AuthData = AuthDataStr
                    userInfo.UserAuthData.AuthData2 = AuthData2Str
                    userInfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                    userInfo.UserAuthData.CardType = _CardType

                    ' The biometric device type is written only for BiometricAuth; for card auth
                    ' the user's existing value stays as it was.
                    If userInfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth") Then
                        userInfo.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                Next
                ' Reached only when every element succeeded, so the count equals the number of
                ' users updated.
                Return xnl.Count
            Catch exx As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
                Return 0
            End Try
        End Function
        ''' <summary>
        ''' Finds the first AuthUserSetting element and passes its XML, with a new CUserInfo, to
        ''' SetUserInfo. It then puts the result of Copy on that user's AuthUserSetting into
        ''' outAuthSetting.PublicUserSetting. Returns True on success. It returns False when
        ''' outAuthSetting is Nothing or any step throws, for example when the message has no
        ''' AuthUserSetting element and OuterXml is read on Nothing.
        ''' </summary>
        Public Shared Function SetPublicUser(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef outAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting) As Boolean
            Dim xml As XmlDocument = New XmlDocument
            xml.LoadXml(xmlMessage)
            Dim xnsm As XmlNamespaceManager = _
                New XmlNamespaceManager(xml.NameTable)
            xnsm.AddNamespace("m", MessageNamespace)
            If outAuthSetting Is Nothing Then
                Return False
            End If

            Try
                Dim selectedNode As XmlNode = xml.SelectSingleNode("//AuthUserSetting")
                Dim publicUser As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo
                publicUser = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo
                SetUserInfo(selectedNode.OuterXml, MessageNamespace, publicUser)
                ' PublicUserSetting is replaced only after SetUserInfo returns, so a failure
                ' leaves the earlier setting in place.
                outAuthSetting.PublicUserSetting = publicUser.AuthUserSetting.Copy
                Return True
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Copies AuthNo, DeviceAuthMethod and CardType from the message onto
        ''' userInfo.UserAuthData. It then reads a type-dependent number of bytes from fileName and
        ''' stores their hex form in AuthData and in the matching per-type property. Errors in
        ''' either stage are swallowed, so a failure in the XML stage still lets the file stage run.
        ''' </summary>
        Public Shared Function SetAuthData(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal userInfo As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo) As Int32
            Dim sz As Integer
            Dim databuf() As Byte
            Dim sAuthNo As String
            Dim fs As System.IO.FileStream = Nothing

            Dim xml As XmlDocument = New XmlDocument
            xml.LoadXml(xmlMessage)
            Dim xnsm As XmlNamespaceManager = _
                New XmlNamespaceManager(xml.NameTable)
            xnsm.AddNamespace("m", MessageNamespace)
            Try
                ' The three fields are set in order. A missing element throws there, so the fields
                ' before it keep their new values and the ones after it keep their old ones.
                sAuthNo = xml.SelectSingleNode("//AuthNo/text()").Value
                userInfo.UserAuthData.AuthNo = sAuthNo
                Dim DeviceAuthMethod As String = xml.SelectSingleNode("//DeviceAuthMethod/text()").Value
                userInfo.UserAuthData.DeviceAuthMethod = DeviceAuthMethod
                Dim CardType As String = xml.SelectSingleNode("//CardType/text()").Value
                userInfo.UserAuthData.CardType = CardType
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
            End Try

            ' The byte count comes from the AuthDataType already on userInfo, not from the
            ' CardType text read above.
            Select Case userInfo.UserAuthData.AuthDataType
                Case CUserAuthData.AuthDataTypeEnum.biometric
                    sz = 376
                Case CUserAuthData.AuthDataTypeEnum.Felica
                    sz = 8
                Case CUserAuthData.AuthDataTypeEnum.mifare
                    sz = 4
                Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    sz = 272
                Case CUserAuthData.AuthDataTypeEnum.fcfCampus
                    sz = 272
                Case CUserAuthData.AuthDataTypeEnum.ssfc
                    sz = 272
                Case CUserAuthData.AuthDataTypeEnum.legicPid
                    sz = 16
                Case CUserAuthData.AuthDataTypeEnum.mifarePid
                    sz = 16
                Case CUserAuthData.AuthDataTypeEnum.multiple
                    ' Int32.MaxValue marks "use the whole file"; it is replaced by the file length
                    ' once the file is open, so a 500-byte file gives 500.
                    sz = &H7FFFFFFF
                Case CUserAuthData.AuthDataTypeEnum.android
                    sz = 16
                Case Else
                    ' A size of 0 gives ReDim databuf(-1), an empty array. Nothing is read, and
                    ' AuthData gets the helper's result for zero bytes.
                    sz = 0
            End Select


            Try
                'ファイルを読む
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                ' CInt throws an OverflowException for a file of 2 GB or more, which the Catch
                ' swallows.
                If sz = &H7FFFFFFF Then sz = CInt(fs.Length)
                ReDim databuf(sz - 1)
                ' The count returned by Read is not used, so a file shorter than sz leaves zero
                ' bytes at the end. For mifare (4), a 3-byte file gives those 3 bytes plus one
                ' 0x00.
                fs.Read(databuf, 0, sz)
                userInfo.UserAuthData.AuthData = byteArrayToHexString(databuf)
                ' AuthData is mirrored into a per-type property. Types with no case here,
                ' including multiple, set only AuthData.
                Select Case userInfo.UserAuthData.AuthDataType
                    Case CUserAuthData.AuthDataTypeEnum.biometric
                        userInfo.UserAuthData.AuthDataBio = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.Felica
                        userInfo.UserAuthData.AuthDataFelica = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.mifare
                        userInfo.UserAuthData.AuthDataMifare = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        userInfo.UserAuthData.AuthDataFcfGeneric = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.fcfCampus
                        userInfo.UserAuthData.AuthDataFcfCampus = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.ssfc
                        userInfo.UserAuthData.AuthDataSsfc = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.legicPid
                        userInfo.UserAuthData.AuthDataLegicPid = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.mifarePid
                        userInfo.UserAuthData.AuthDataMifarePid = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.android
                        userInfo.UserAuthData.AuthDataAndroid = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.Android
                    Case Else
                End Select

            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
            Finally
                ' Runs on success and on failure. Errors from Close are ignored, so the method
                ' always finishes without throwing from here.
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex2 As System.Exception
                        Dim selectedNode As System.Xml.XmlNode = Nothing
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' Reads at most 8192 bytes of the certificate file at fileName. It stores their hex form
        ''' in the CAbbr's AddressInfo.CertificationData and the raw bytes in SmimeSetting.CertData.
        ''' It then copies AddressType, AddressNo and AddressKind from the message into
        ''' SmimeSetting.
        ''' </summary>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As CAbbr) As Int32
            Dim sz As Integer
            Dim fs As System.IO.FileStream = Nothing
            Dim i As Int32
            Dim databuf() As Byte
            Dim buf() As Byte
            Dim xml As XmlDocument = New XmlDocument
            Dim xnsm As XmlNamespaceManager

            ' 8 KB cap on the certificate: a 10000-byte file keeps only its first 8192 bytes.
            sz = 1024 * 8
            xml.LoadXml(xmlMessage)
            xnsm = New XmlNamespaceManager(xml.NameTable)
            xnsm.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
            End Try


            Try
                'ファイルを読む
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ' ReDim with upper bound sz makes 8193 elements, but Read asks for at most sz
                ' bytes.
                ReDim databuf(sz)
                i = fs.Read(databuf, 0, sz)
                ' Trims the buffer to the bytes actually read: a 3000-byte file gives i = 3000 and
                ' 3000 bytes. An empty file gives i = 0 and an empty array.
                ReDim Preserve databuf(i - 1)

                ' buf and databuf are the same array, so CertData and CertificationData describe
                ' identical bytes.
                buf = databuf
                Dim CertificationData As String
                CertificationData = byteArrayToHexString(databuf)
                abbr.SendConfiguration.AddressInfo.CertificationData = CertificationData


                abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = buf
                ' These fields are read after the certificate is stored. A missing element throws,
                ' leaving CertificationData and CertData set and the remaining address fields
                ' unchanged.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xml.SelectSingleNode("//AddressType/text()").Value

                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xml.SelectSingleNode("//AddressNo/text()").Value

                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xml.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex2 As System.Exception
                        Dim selectedNode As System.Xml.XmlNode = Nothing
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' Same steps as the CAbbr overload, applied to the CProgramKey's
        ''' SendConfiguration.AddressInfo. It has the same 8192-byte cap and the same order of field
        ''' updates.
        ''' </summary>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal prg As CProgramKey) As Int32
            Dim sz As Integer
            Dim fs As System.IO.FileStream = Nothing
            Dim i As Int32
            Dim databuf() As Byte
            Dim buf() As Byte
            Dim xml As XmlDocument = New XmlDocument
            Dim xnsm As XmlNamespaceManager

            sz = 1024 * 8
            xml.LoadXml(xmlMessage)
            xnsm = New XmlNamespaceManager(xml.NameTable)
            xnsm.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
            End Try


            Try
                'ファイルを読む
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ' The buffer gets one spare element; after the Read it is cut to the count
                ' returned.
                ReDim databuf(sz)
                i = fs.Read(databuf, 0, sz)
                ReDim Preserve databuf(i - 1)

                buf = databuf

                Dim CertificationData As String
                CertificationData = byteArrayToHexString(databuf)
                prg.SendConfiguration.AddressInfo.CertificationData = CertificationData


                ' The address fields are written only after both certificate fields are set, so a
                ' missing AddressType leaves all three address fields unchanged.
                prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = buf
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xml.SelectSingleNode("//AddressType/text()").Value

                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xml.SelectSingleNode("//AddressNo/text()").Value

                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xml.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex2 As System.Exception
                        Dim selectedNode As System.Xml.XmlNode = Nothing
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' Reads at most 8192 bytes of the photo file and stores their hex form in
        ''' AddressInfo.PhotoData. The byte count goes in PhotoSize, and PhotoEditFlag is set to
        ''' Modified.
        ''' </summary>
        Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As CAbbr) As Int32
            Dim sz As Integer
            Dim fs As System.IO.FileStream = Nothing
            Dim i As Int32
            Dim databuf() As Byte
            Dim xml As XmlDocument = New XmlDocument
            Dim xnsm As XmlNamespaceManager

            sz = 1024 * 8
            xml.LoadXml(xmlMessage)
            xnsm = New XmlNamespaceManager(xml.NameTable)
            xnsm.AddNamespace("m", MessageNamespace)

            Try
                'ファイルを読む
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ReDim databuf(sz)
                i = fs.Read(databuf, 0, sz)
                ' A 5000-byte file gives i = 5000; any file over the cap gives 8192. An empty file
                ' gives an empty array.
                ReDim Preserve databuf(i - 1)


                Dim PhotoData As String
                PhotoData = byteArrayToHexString(databuf)
                abbr.SendConfiguration.AddressInfo.PhotoData = PhotoData


                ' PhotoSize is the decimal count of bytes read, so it always matches the length of
                ' PhotoData's bytes. For example, "5000" goes with 10000 hex characters if the
                ' helper writes two characters per byte.
                abbr.SendConfiguration.AddressInfo.PhotoSize = i.ToString
                ' The Modified flag is set last, so a failed open or read leaves both the data and
                ' the flag unchanged.
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = EEditFlag.Modified

            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex2 As System.Exception
                        Dim selectedNode As System.Xml.XmlNode = Nothing
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' Same steps as the CProgramKey overload of SetAbbrSmime. It reads up to 8192 certificate
        ''' bytes, stores them as hex and raw bytes, then copies the three S/MIME address fields.
        ''' </summary>
        Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal programKey As CProgramKey) As Int32
            Dim sz As Integer
            Dim fs As System.IO.FileStream = Nothing
            Dim i As Int32
            Dim databuf() As Byte
            Dim buf() As Byte
            Dim xml As XmlDocument = New XmlDocument
            Dim xnsm As XmlNamespaceManager

            sz = 1024 * 8
            xml.LoadXml(xmlMessage)
            xnsm = New XmlNamespaceManager(xml.NameTable)
            xnsm.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
            End Try


            Try
                'ファイルを読む
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ReDim databuf(sz)
                i = fs.Read(databuf, 0, sz)
                ' Cuts the 8193-element buffer to the bytes actually read; an empty file gives an
                ' empty array.
                ReDim Preserve databuf(i - 1)

                buf = databuf
                Dim CertificationData As String
                CertificationData = byteArrayToHexString(databuf)
                programKey.SendConfiguration.AddressInfo.CertificationData = CertificationData

                programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = buf
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xml.SelectSingleNode("//AddressType/text()").Value

                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xml.SelectSingleNode("//AddressNo/text()").Value

                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xml.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex2 As System.Exception
                        Dim selectedNode As System.Xml.XmlNode = Nothing
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' Updates ProgramKeyPerPage from the message. When a ProgramPageNameList element is
        ''' present, it replaces the whole page-name list with new entries built from the
        ''' ProgramPageName elements. Returns True when every entry was read, and False when the
        ''' list element is missing or any step throws.
        ''' </summary>
        Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramPageNameInf As CProgramPageNameInf) As Boolean
            Dim xml As XmlDocument = New XmlDocument
            xml.LoadXml(xmlMessage)
            Dim xnsm As XmlNamespaceManager = _
                New XmlNamespaceManager(xml.NameTable)
            xnsm.AddNamespace("m", MessageNamespace)

            Dim xml2 As XmlDocument = New XmlDocument
            Dim sXml As String
            sXml = ""

            Try
                'SetProgramkeyで設定されていないProgramPageNameListは、
                'ProgramKeyPerPageは更新されたが、実体のProgramPageNameListは更新しないようにしてある。
                'MMとしては、どちらも渡ってくる。
                'but
                'DL側で参照される
                'm_oProgramPageNameInf.ProgramKeyPerPage
                'の値を常に更新しておかないと参照する値は古い値のままになる。
                ProgramPageNameInf.ProgramKeyPerPage = xml.SelectSingleNode("//ProgramKeyPerPage/text()").Value

                'ProgramPageNameList
                Dim ProgramPageNameList As XmlNode = xml.SelectSingleNode("//ProgramPageNameList")
                ' Without a list element the old list is kept, but ProgramKeyPerPage has already
                ' been updated.
                If ProgramPageNameList Is Nothing Then
                    Return False
                End If

                '・一度処理が終わったのを破棄する

                Dim count As Integer = 0

                ' The old list is dropped before parsing. If a later entry fails, the new list
                ' holds only the entries parsed before it.
                ProgramPageNameInf.ProgramPageNameList = Nothing
                ProgramPageNameInf.ProgramPageNameList = New CProgramPageNameList

                ' Entries are searched across the whole message, not only under the
                ' ProgramPageNameList element.
                Dim xnl As XmlNodeList = xml.SelectNodes("//ProgramPageName")
                For Each node As XmlNode In xnl
                    Dim newProgramPageName As CProgramPageName = New CProgramPageName
                    newProgramPageName.setDefault(False)

                    Dim currentNode As XmlNode = node
                    ' xml2 is reused, and each LoadXml replaces its content, so the "//" queries
                    ' below see only the current entry.
                    xml2.LoadXml(currentNode.OuterXml)

                    ' Index is required; a missing Index throws and returns False, leaving a
                    ' partly filled list.
                    newProgramPageName.Index = xml2.SelectSingleNode("//Index/text()").Value
                    ' An entry with Name text counts as entered and modified. An absent or empty
                    ' Name (such as <Name/>, which has no text node) gives an empty name marked
                    ' Registered, and IsEntry keeps the value setDefault left.
                    If xml2.SelectSingleNode("//Name/text()") IsNot Nothing Then
                        newProgramPageName.Name = xml2.SelectSingleNode("//Name/text()").Value
                        newProgramPageName.IsEntry = True
                        newProgramPageName.EditFlag = EEditFlag.Modified
                    Else
                        newProgramPageName.Name = ""
                        newProgramPageName.EditFlag = EEditFlag.Registered
                    End If

                    ProgramPageNameInf.ProgramPageNameList.Add(newProgramPageName)
                    count += 1
                Next
                Return True
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
            End Try
            Return False
        End Function
        ''' <summary>
        ''' Decodes a hex string into bytes and writes them to fileName. The byte count goes in
        ''' outDataSize. Returns True on success and False if decoding, creating or writing fails.
        ''' </summary>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Int32) As Boolean
            Dim sAttachData() As Byte
            Dim fs As System.IO.FileStream = Nothing

            Try
                'ファイルを書く
                sAttachData = hexStringToByteArray(strAttachData)

                ' outDataSize is set before the file is opened, so it holds the decoded size even
                ' when the create or write then fails.
                outDataSize = sAttachData.Length

                ' FileMode.Create makes a new file or truncates an existing one, so earlier
                ' content is replaced, never appended to.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(sAttachData, 0, sAttachData.Length)
                Return True
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex2 As System.Exception
                        Dim selectedNode As System.Xml.XmlNode = Nothing
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' Writes the given bytes to fileName as they are, and puts their count in outDataSize. A
        ''' Nothing array throws on Length, which returns False and leaves outDataSize unchanged.
        ''' </summary>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal byteAttachData() As Byte, ByRef outDataSize As Int32) As Boolean
            Dim fs As System.IO.FileStream = Nothing

            Try
                'ファイルを書く
                outDataSize = byteAttachData.Length

                ' An existing file is truncated first, so a 0-byte array leaves an empty file and
                ' returns True.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(byteAttachData, 0, byteAttachData.Length)
                Return True
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex2 As System.Exception
                        Dim selectedNode As System.Xml.XmlNode = Nothing
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function


        ''' <summary>
        ''' Base64-decodes the icon text and writes the bytes to fileName, with their count in
        ''' outDataSize. Returns True, or False if the file cannot be created or written.
        ''' </summary>
        Public Shared Function MakeAttachDataFile_IconData(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Int32) As Boolean
            Dim sAttachData() As Byte
            Dim fs As System.IO.FileStream = Nothing
            ' The decode runs before the Try, so invalid Base64 or Nothing throws to the caller
            ' instead of returning False.
            Dim ms As New System.IO.MemoryStream(System.Convert.FromBase64String(strAttachData))
            sAttachData = ms.ToArray()

            Try
                'ファイルを書く
                outDataSize = sAttachData.Length

                ' The file is created only after decoding succeeded, so bad input never truncates
                ' an existing file.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(sAttachData, 0, sAttachData.Length)
                Return True
            Catch ex As System.Exception
                Dim selectedNode As System.Xml.XmlNode = Nothing
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex2 As System.Exception
                        Dim selectedNode As System.Xml.XmlNode = Nothing
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function
    End Class
End Namespace
