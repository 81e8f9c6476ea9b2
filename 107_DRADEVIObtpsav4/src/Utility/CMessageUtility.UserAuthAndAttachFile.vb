' Reads device message XML into user-authentication, public-user, program-page and address
' objects, and moves binary attachment data between hex strings and files. The parsing functions
' each load the whole message into an XmlDocument first, outside any Try, so malformed XML reaches
' the caller as an exception. They then pick values with document-wide "//" XPath queries. The
' file readers open a stream, read a bounded number of bytes, convert them with
' byteArrayToHexString and store both forms on the target object, always closing the stream in
' Finally. The package writers emit a file header, a data header, a column header, the selected
' records and a closing "@End" line, in that fixed order.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports System.Xml

Namespace Utility
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''     Message Utility </summary>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Partial Public Class CMessageUtility

#Region " SetUserPackageAuthDataList "

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Set User Auth Data value </summary>
        ''' <param name="_AuthMethod">
        '''             Authentication Method </param>
        ''' <param name="_CardType">
        '''             CardType for AuthMethid=CardAuth</param>
        ''' <param name="xmlMessage">
        '''     Input XML </param>
        ''' <param name="MessageNamespace">
        '''     Namespace of input XML </param>
        ''' <returns>
        '''    Count </returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function SetUserPackageAuthDataList(ByVal _AuthMethod As String, _
                                                                ByVal _CardType As String, _
                                                                ByVal xmlMessage As String, _
                                                                ByVal MessageNamespace As String, _
                                                        ByRef UserInfoCollection As bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection) As Integer
            ' Parsing happens before the null check below, so malformed XML throws to the caller
            ' even when there is no collection to fill.
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            ' A missing collection yields 0, the same value as a message with no AuthUserData
            ' entries or a failure inside the Try, so the caller cannot tell these cases apart by
            ' the return value alone.
            If UserInfoCollection Is Nothing Then
                Return 0
            End If
            Try
                Dim authLen As Integer
                ' authLen is the fixed byte length that every decoded AuthData value is forced to
                ' below: 376 for biometric data, 8 for Felica, 4 for Mifare and 16 for Hid cards.
                ' Any other method or card type leaves authLen at 0, which makes each stored value
                ' empty.
                Select Case _AuthMethod
                    Case "BiometricAuth"
                        authLen = 376
                    Case "CardAuth"
                        ' The literal is the receiver of Equals, so a Nothing card type simply
                        ' matches no branch instead of throwing, and the comparison is
                        ' case-sensitive ("felica" does not match).
                        If "Felica".Equals(_CardType) Then
                            authLen = 8
                        ElseIf "Mifare".Equals(_CardType) Then
                            authLen = 4
                        ElseIf "Hid".Equals(_CardType) Then
                            authLen = 16 '4*4
                        End If
                End Select

                Dim objAuthNode As XmlNodeList

                ' The query is not namespace-qualified, so it only finds AuthUserData elements
                ' that have no namespace, wherever they sit in the message.
                objAuthNode = xmlDoc.SelectNodes("//AuthUserData")

                Dim oAuthNode As XmlNode
                Dim doc As XmlDocument
                Dim outData As Integer

                For Each oAuthNode In objAuthNode
                    Dim strAuthData As String
                    Dim strAuthNo As String
                    Dim tempb64 As Byte()

                    doc = New XmlDocument
                    ' Each entry is reloaded as its own document so that the "//AuthNo" and
                    ' "//AuthData" queries below search only inside this entry. Queried on the
                    ' full message, "//" would return the first AuthNo of the whole message for
                    ' every entry.
                    doc.LoadXml(oAuthNode.OuterXml)
                    strAuthNo = doc.SelectSingleNode("//AuthNo/text()").Value
                    strAuthData = doc.SelectSingleNode("//AuthData/text()").Value
                    ' A missing AuthNo or AuthData node makes SelectSingleNode return Nothing and
                    ' .Value throw. Invalid base64 throws FormatException. Either one ends the
                    ' whole loop in the Catch below.
                    tempb64 = Convert.FromBase64String(strAuthData)
                    ' This resizes the decoded bytes to exactly authLen, cutting longer data and
                    ' padding shorter data with zero bytes. For Felica (8), a 6-byte value gains
                    ' two trailing zeros and a 10-byte value loses its last two bytes. When
                    ' authLen is 0 the bound is -1, which gives an empty array.
                    ReDim Preserve tempb64(authLen - 1)
                    strAuthData = byteArrayToHexString(tempb64)

                    ' The lookup uses the numeric value while the text is stored unchanged, so an
                    ' AuthNo of "007" finds the user with number 7 but stores "007". Non-numeric
                    ' text throws. Any exception here, including one from using a returned
                    ' Nothing, lands in the Catch.
                    Dim oUserInfo As CUserInfo = UserInfoCollection.ItemByAuthNo( _
                                  Convert.ToInt32(strAuthNo))

                    oUserInfo.UserAuthData.AuthNo = strAuthNo
                    oUserInfo.UserAuthData.AuthData = strAuthData
                    oUserInfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                    oUserInfo.UserAuthData.CardType = _CardType
                Next

                ' This is reached only if every entry was processed, so the count equals the
                ' number of users updated. For three AuthUserData nodes it returns 3.
                outData = objAuthNode.Count

                Return outData
            Catch exp As Exception
                Dim xmlListNode As XmlNode = Nothing
                ' On failure the exception text is logged and 0 is returned, but users updated
                ' before the failing entry keep their new values.
                UnitTestLog.Write(exp.ToString())
                Return 0
            End Try

        End Function

#End Region

#Region " SetPublicUser "

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Set Public User value </summary>
        ''' <param name="xmlMessage">
        '''     Input XML </param>
        ''' <param name="MessageNamespace">
        '''     Namespace of input XML </param>
        ''' <param name="outAuthSetting">
        '''    object authSetting </param>
        ''' <returns>
        '''     true/false </returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function SetPublicUser(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef outAuthSetting As bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting) As Boolean

            ' Malformed XML throws from here to the caller, because this runs before the Try.
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            ' A missing target gives False without touching anything. The check runs after
            ' parsing, so bad XML still throws first.
            If outAuthSetting Is Nothing Then
                Return False
            End If
            Try
                Dim xmlPublicNode As XmlNode
                ' Only the first AuthUserSetting in the whole message is used. If there is none,
                ' the node is Nothing and reading OuterXml below throws, which is returned as
                ' False.
                xmlPublicNode = xmlDoc.SelectSingleNode("//AuthUserSetting")
                Dim oUserInfo As New bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
                ' The node is reparsed by SetUserInfo into a temporary CUserInfo, and only its
                ' AuthUserSetting part is kept.
                SetUserInfo(xmlPublicNode.OuterXml, MessageNamespace, oUserInfo)
                ' PublicUserSetting is replaced, not merged, with the value returned by Copy of
                ' the temporary user's setting.
                outAuthSetting.PublicUserSetting = oUserInfo.AuthUserSetting.Copy

                Return True
            Catch exp As Exception
                Dim xmlListNode As XmlNode = Nothing
                Return False
            End Try

        End Function

#End Region

#Region " SetAuthData "

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Set AuthData </summary>
        ''' <param name="xmlMessage">
        '''     Input XML </param>
        ''' <param name="MessageNamespace">
        '''     Namespace of input XML </param>
        ''' <param name="fileName">
        '''     AuthData file name </param>
        ''' <param name="userInfo">
        '''     object userInfo </param>
        ''' <returns>
        '''     0 </returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function SetAuthData(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef fileName As String, _
                                           ByVal userInfo As CUserInfo) As Integer

            ' No Return statement is reached, so the caller gets 0 unless reading the auth data
            ' file fails, which throws. Other failures must be judged from userInfo itself.
            Dim fsb As System.IO.FileStream = Nothing
            Dim lenToRead As Integer
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            Try
                ' These three reads run in order inside one Try whose failures are ignored. If
                ' AuthNo is present but DeviceAuthMethod is missing, AuthNo is updated while
                ' DeviceAuthMethod and CardType keep their previous values.
                userInfo.UserAuthData.AuthNo = xmlDoc.SelectSingleNode("//AuthNo/text()").Value
                userInfo.UserAuthData.DeviceAuthMethod = xmlDoc.SelectSingleNode("//DeviceAuthMethod/text()").Value
                userInfo.UserAuthData.CardType = xmlDoc.SelectSingleNode("//CardType/text()").Value
            Catch exp As Exception
            End Try

            ' The read length depends on the AuthDataType of the passed user data, not on the XML
            ' just read: 376, 8 or 4 bytes. Any other type leaves lenToRead at 0.
            Select Case userInfo.UserAuthData.AuthDataType
                Case CUserAuthData.AuthDataTypeEnum.Biometric
                    lenToRead = 376
                Case CUserAuthData.AuthDataTypeEnum.Felica
                    lenToRead = 8
                Case CUserAuthData.AuthDataTypeEnum.Mifare
                    lenToRead = 4
                Case Else
                    'Do nothing
            End Select

            Try
                ' A failure to open leaves AuthData unchanged.
                fsb = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                Dim tempb64 As Byte()
                ' The buffer has exactly lenToRead bytes. When lenToRead is 0 the bound is -1,
                ' giving an empty buffer, and the Read below reads nothing.
                ReDim tempb64(lenToRead - 1)
                ' The count Read returns is not used, so any part of the buffer the file does not
                ' fill stays zero. The hex string therefore always covers lenToRead bytes.
                fsb.Read(tempb64, 0, lenToRead)
                userInfo.UserAuthData.AuthData = byteArrayToHexString(tempb64)
                ' The same hex string is also copied into the slot for the user's data type, so
                ' AuthData and exactly one of AuthDataBio, AuthDataFelica or AuthDataMifare hold
                ' equal values. Other types set only AuthData.
                Select Case userInfo.UserAuthData.AuthDataType
                    Case CUserAuthData.AuthDataTypeEnum.Biometric
                        userInfo.UserAuthData.AuthDataBio = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.Felica
                        userInfo.UserAuthData.AuthDataFelica = userInfo.UserAuthData.AuthData
                    Case CUserAuthData.AuthDataTypeEnum.Mifare
                        userInfo.UserAuthData.AuthDataMifare = userInfo.UserAuthData.AuthData
                    Case Else
                        'Do nothing
                End Select

            Catch exp As Exception
                ' Throw without an argument rethrows the original exception with its stack trace.
                ' The Finally still closes the stream before the exception leaves.
                Throw
            Finally
                ' Close errors are swallowed so that they cannot replace an exception already
                ' propagating from the Try.
                If Not fsb Is Nothing Then
                    Try
                        fsb.Close()
                    Catch exp As Exception
                    End Try
                    fsb = Nothing
                End If
            End Try

        End Function

#End Region

#Region "SmimeCertification"
#Region "CAbbr.SendConfiguration.Address.SmimeSetting"
        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Set Aabbr SmimeSetting value </summary>
        ''' <param name="xmlMessage">
        '''     Input XML </param>
        ''' <param name="MessageNamespace">
        '''     Namespace of input XML </param>
        ''' <param name="fileName">
        '''     Aabbr SmimeSetting file name </param>
        ''' <param name="abbr">
        '''     object abbr </param>
        ''' <returns>
        '''     0 </returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, _
                             ByVal MessageNamespace As String, _
                             ByRef fileName As String, _
                             ByVal abbr As CAbbr) As Integer
            Dim fsb As System.IO.FileStream = Nothing
            ' This caps the certificate at 8192 bytes. Bytes after the first 8192 in the file are
            ' not read.
            Dim lenToRead As Integer = 8192
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            Try
            Catch exp As Exception
            End Try

            Try
                ' With only a FileMode, FileStream opens for read-write access and no sharing, so
                ' the file must be writable and not open elsewhere.
                fsb = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                Dim tempb64 As Byte()
                ' ReDim with an upper bound of lenToRead allocates 8193 elements, one more than
                ' Read is asked to fill. The resize below removes the extra element.
                ReDim tempb64(lenToRead)
                Dim totalRead As Integer
                totalRead = fsb.Read(tempb64, 0, lenToRead)
                ' The buffer is trimmed to the bytes actually read. A 3000-byte file gives a
                ' 3000-byte array, a 10000-byte file gives 8192 bytes, and an empty file gives an
                ' empty array.
                ReDim Preserve tempb64(totalRead - 1)
                Dim strSmime = byteArrayToHexString(tempb64)
                ' The certificate is stored twice, as a hex string in CertificationData and as raw
                ' bytes in CertData.
                abbr.SendConfiguration.AddressInfo.CertificationData = strSmime
                abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = tempb64
                ' The address fields are read after the certificate has been stored. If one of
                ' these nodes is missing, the exception is rethrown, but the certificate and any
                ' earlier address fields are already assigned.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value
            Catch exp As Exception
                Throw
            Finally
                If Not fsb Is Nothing Then
                    Try
                        fsb.Close()
                    Catch exp As Exception
                    End Try
                    fsb = Nothing
                End If
            End Try
        End Function
#End Region
#Region "CAbbr.SendConfiguration.Address.CProgramKey.SmimeSetting"
        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Set Aabbr CProgramKey SmimeSetting value </summary>
        ''' <param name="xmlMessage">
        '''     Input XML </param>
        ''' <param name="MessageNamespace">
        '''     Namespace of input XML </param>
        ''' <param name="fileName">
        '''     Aabbr CProgramKey SmimeSetting file name </param>
        ''' <param name="prg">
        '''     object prg </param>
        ''' <returns>
        '''     0 </returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, _
                             ByVal MessageNamespace As String, _
                             ByRef fileName As String, _
                             ByVal prg As CProgramKey) As Integer
            ' Same steps as the CAbbr overload, applied to the program key's address info. At most
            ' 8192 bytes of the file are used, the result is 0, and a failure throws.
            Dim fsb As System.IO.FileStream = Nothing
            Dim lenToRead As Integer = 8192
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            Try
            Catch exp As Exception
            End Try

            Try
                fsb = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                Dim tempb64 As Byte()
                ReDim tempb64(lenToRead)
                Dim totalRead As Integer
                totalRead = fsb.Read(tempb64, 0, lenToRead)
                ' As in the CAbbr overload, the 8193-element buffer is trimmed to the count
                ' actually read. A 500-byte file yields 500 bytes.
                ReDim Preserve tempb64(totalRead - 1)
                Dim strSmime = byteArrayToHexString(tempb64)
                ' The target is prg.SendConfiguration.AddressInfo. Each value goes into that path
                ' on the program key.
                prg.SendConfiguration.AddressInfo.CertificationData = strSmime
                prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = tempb64
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value
            Catch exp As Exception
                Throw
            Finally
                If Not fsb Is Nothing Then
                    Try
                        fsb.Close()
                    Catch exp As Exception
                    End Try
                    fsb = Nothing
                End If
            End Try
        End Function
#End Region
#End Region

#Region " SetAbbrPhoto"

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Set Aabbr PhotoData value </summary>
        ''' <param name="xmlMessage">
        '''     Input XML </param>
        ''' <param name="MessageNamespace">
        '''     Namespace of input XML </param>
        ''' <param name="fileName">
        '''     Aabbr PhotoData file name </param>
        ''' <param name="abbr">
        '''     object abbr </param>
        ''' <returns>
        '''     0 </returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String, _
                             ByVal MessageNamespace As String, _
                             ByRef fileName As String, _
                             ByVal abbr As CAbbr) As Integer

            Dim fsb As System.IO.FileStream = Nothing
            ' Only the first 8192 bytes of the file are used as photo data. The function returns
            ' 0, and a failure throws.
            Dim lenToRead As Integer = 8192
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            Try
                ' The file is opened for read-write access with no sharing, so a read-only or
                ' already-open file makes this throw.
                fsb = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                Dim tempb64() As Byte
                ReDim tempb64(lenToRead)
                Dim totalRead As Integer
                totalRead = fsb.Read(tempb64, 0, lenToRead)
                ' This trims the 8193-element buffer to the bytes read, so the hex string encodes
                ' exactly totalRead bytes.
                ReDim Preserve tempb64(totalRead - 1)
                Dim strPhoto As String = byteArrayToHexString(tempb64)
                abbr.SendConfiguration.AddressInfo.PhotoData = strPhoto
                ' PhotoSize is the byte count as decimal text. A 5000-byte file gives "5000", and
                ' any file of 8192 bytes or more gives "8192".
                abbr.SendConfiguration.AddressInfo.PhotoSize = totalRead.ToString()
                ' The photo is always flagged as Appended, whatever photo data the address held
                ' before.
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Appended
            Catch exp As Exception
                Throw
            Finally
                If Not fsb Is Nothing Then
                    Try
                        fsb.Close()
                    Catch exp As Exception
                    End Try
                    fsb = Nothing
                End If
            End Try

        End Function

#End Region

#Region " SetProgramKeySmime "

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Set ProgramKey SmimeSetting value </summary>
        ''' <param name="xmlMessage">
        '''     Input XML </param>
        ''' <param name="MessageNamespace">
        '''     Namespace of input XML </param>
        ''' <param name="fileName">
        '''     ProgramKey SmimeSetting file name </param>
        ''' <param name="programKey">
        '''     object programKey </param>
        ''' <returns>
        '''     0 </returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String, _
                             ByVal MessageNamespace As String, _
                             ByRef fileName As String, _
                             ByVal programKey As CProgramKey) As Integer

            ' Same steps as SetAbbrSmime. Up to 8192 bytes are used, address fields are read after
            ' the certificate is stored, the result is 0, and a failure throws.
            Dim fsb As System.IO.FileStream = Nothing
            Dim lenToRead As Integer = 8192
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            Try
            Catch exp As Exception
            End Try

            Try
                fsb = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                Dim tempb64 As Byte()
                ReDim tempb64(lenToRead)
                Dim totalRead As Integer
                totalRead = fsb.Read(tempb64, 0, lenToRead)
                ' This trims the buffer to the count actually read. An empty file produces an
                ' empty certificate array and an empty hex string.
                ReDim Preserve tempb64(totalRead - 1)

                Dim strSmime As String = byteArrayToHexString(tempb64)
                programKey.SendConfiguration.AddressInfo.CertificationData = strSmime
                ' As in SetAbbrSmime, both the hex string and the raw bytes are kept on the
                ' program key's address info.
                programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = tempb64
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value
            Catch exp As Exception
                Throw
            Finally
                If Not fsb Is Nothing Then
                    Try
                        fsb.Close()
                    Catch exp As Exception
                    End Try
                    fsb = Nothing
                End If
            End Try

        End Function

#End Region

#Region " SetProgramPageNameInf "

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Set ProgramPage NameInf value </summary>
        ''' <param name="xmlMessage">
        '''     Input XML </param>
        ''' <param name="MessageNamespace">
        '''     Namespace of input XML </param>
        ''' <param name="ProgramPageNameInf">
        '''     object ProgramPageNameInf </param>
        ''' <returns>
        '''     true/false </returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef ProgramPageNameInf As CProgramPageNameInf) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)


            Try
                ' ProgramKeyPerPage is assigned before the list element is checked, so it is
                ' updated even when the function then returns False. If this node is missing,
                ' .Value throws, and the function returns False with nothing changed.
                ProgramPageNameInf.ProgramKeyPerPage = xmlDoc.SelectSingleNode("//ProgramKeyPerPage/text()").Value
                Dim xmlPgNamelist As XmlNode
                xmlPgNamelist = xmlDoc.SelectSingleNode("//ProgramPageNameList")
                ' A message without ProgramPageNameList returns False and leaves the existing list
                ' untouched.
                If xmlPgNamelist Is Nothing Then
                    Return False
                End If
                Dim i As Integer = 0
                Dim oProgramPageName As CProgramPageName
                ' The list is replaced with an empty one before filling, so earlier entries never
                ' accumulate across calls.
                ProgramPageNameInf.ProgramPageNameList = Nothing
                ProgramPageNameInf.ProgramPageNameList = New CProgramPageNameList
                ' This matches every ProgramPageName element in the message, not only those under
                ' the ProgramPageNameList found above.
                Dim objSelectNodes As XmlNodeList = xmlDoc.SelectNodes("//ProgramPageName")

                For Each oProgramPage As XmlNode In objSelectNodes
                    oProgramPageName = New CProgramPageName
                    ' A query starting with "//" searches the whole document even when it is run
                    ' on a single node. Each iteration therefore lists all Index texts in document
                    ' order and takes the i-th one. For the second page (i = 1) it takes the
                    ' second Index. The pairing holds only while every ProgramPageName has exactly
                    ' one Index and one Name.
                    oProgramPageName.Index = oProgramPage.SelectNodes("//ProgramPageName/Index/text()", xmlNameSpace).Item(i).Value
                    oProgramPageName.Name = oProgramPage.SelectNodes("//ProgramPageName/Name/text()", xmlNameSpace).Item(i).Value
                    ProgramPageNameInf.ProgramPageNameList.Add(oProgramPageName)
                    ' i counts the pages handled so far, which is the position used by the Item(i)
                    ' lookups on the next pass.
                    i = i + 1

                Next
                Return True
            Catch exp As Exception

                ' After an exception, control reaches End Function with no Return, so the function
                ' yields the Boolean default, False. Entries added before the failure stay in the
                ' new list.
                Dim xmlListNode As XmlNode = Nothing
            End Try
        End Function

#End Region

#Region " Make Attach Datafile "

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Make Attach Data file </summary>
        ''' <param name="fileName">
        '''     File name </param>
        ''' <param name="strAttachData">
        '''     String attach data </param>
        ''' <param name="outDataSize">
        '''     Output data size </param>
        ''' <returns>
        '''     true/false </returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, _
                                            ByVal strAttachData As String, _
                                            ByRef outDataSize As Integer) As Boolean

            Dim bytesAttachData() As Byte
            Dim fsb As System.IO.FileStream = Nothing
            Try
                ' A string that hexStringToByteArray cannot convert fails here, before any file is
                ' created, and the function returns False.
                bytesAttachData = hexStringToByteArray(strAttachData)
                ' The size is set before the file is opened, so a later open or write failure
                ' returns False with outDataSize already holding the byte count.
                outDataSize = bytesAttachData.Length

                ' FileMode.Create overwrites an existing file, and the length of the new file
                ' equals outDataSize.
                fsb = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fsb.Write(bytesAttachData, 0, bytesAttachData.Length)

                Return True

            Catch exp As Exception
                ' Every failure is reported only as False. The exception is discarded.
                Return False
            Finally
                ' クローズ処理
                If Not fsb Is Nothing Then
                    Try
                        fsb.Close()
                    Catch exp As Exception
                    End Try
                    fsb = Nothing
                End If
            End Try

        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Make Attach Data file  </summary>
        ''' <param name="fileName">
        '''     File name </param>
        ''' <param name="byteAttachData">
        '''     Attach data </param>
        ''' <param name="outDataSize">
        '''     Output  size</param>
        ''' <returns>
        '''     true/false </returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, _
                                            ByVal byteAttachData() As Byte, _
                                            ByRef outDataSize As Integer) As Boolean
            Dim fsb As System.IO.FileStream = Nothing
            Try
                ' A Nothing array throws here and returns False, leaving outDataSize unchanged. An
                ' empty array creates a zero-length file and returns True with size 0.
                outDataSize = byteAttachData.Length

                ' Create replaces any existing file with exactly the given bytes.
                fsb = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fsb.Write(byteAttachData, 0, byteAttachData.Length)

                Return True

            Catch exp As Exception
                ' The Finally still closes a stream that was opened before the write failed.
                Return False
            Finally
                ' クローズ処理
                If Not fsb Is Nothing Then
                    Try
                        fsb.Close()
                    Catch exp As Exception
                    End Try
                    fsb = Nothing
                End If
            End Try

        End Function

#End Region

#Region " Make Package Data "

        ''' ----------------------------------------------------------------------
        ''' <summary>
        '''     Create Track package data. </summary>
        ''' <param name="fileName">
        '''     [in]File name </param>
        ''' <returns>
        '''     Bool value
        '''             true : success
        '''             false : failure </returns>
        ''' <remarks>
        ''' </remarks>
        ''' ----------------------------------------------------------------------
        Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, _
                                                    ByVal OapMinor As String, _
                                                    ByVal inProductName As String, _
                                                    ByVal fileName As String, _
                                                    ByVal oTrackInfoCollection As bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection _
                                                    ) As Boolean

            ' The writer is declared outside the Try so that the Finally can close it even when a
            ' header step throws.
            Dim sw As System.IO.StreamWriter = Nothing

            Try
                ' The header objects are built before the file is opened, so a failure in their
                ' constructors returns False without creating or overwriting the file.
                Dim oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, _
                                                                               OapMinor, _
                                                                               inProductName)

                Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader = _
                    New bt.psa.v4.Utility.PackageData.DataHeader( _
                        bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.Track)

                ' Passing False for append truncates an existing file, so each call writes a
                ' complete new package.
                sw = New System.IO.StreamWriter(fileName, False)
                sw.WriteLine(oFileHeader.GetLine())
                sw.WriteLine(oDataHeader.GetLine())
                ' The column header comes from CTrackInfo, and the records below come from its
                ' GetPackageDataRecord. Together they form the data section after the two header
                ' lines.
                sw.WriteLine(bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo.GetPackageHeader)

                For Each oTrackInfo As bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo In oTrackInfoCollection
                    ' Only tracks flagged Appended or Registered are written. Tracks with any
                    ' other EditFlag are left out, and an empty collection yields headers followed
                    ' directly by "@End".
                    If oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                       oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        sw.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord))
                    End If
                Next

                ' "@End" closes the package and is written only after all records, so a file
                ' without it was not finished.
                sw.WriteLine("@End")
                ' Buffered text is flushed by Close in the Finally. Close errors are swallowed
                ' there, so the True already chosen here stands.
                Return True

            Catch exp As Exception
                Return False
            Finally
                ' Closing releases the file handle on every path, including after a failed header
                ' or record write.
                If Not sw Is Nothing Then
                    Try
                        sw.Close()
                    Catch exp As Exception
                    End Try

                    sw = Nothing
                End If
            End Try

        End Function

        ''' ----------------------------------------------------------------------
        ''' <summary>
        '''     Create User package data. </summary>
        ''' <param name="fileName">
        '''     [in]File name </param>
        ''' <returns>
        '''     Bool value
        '''             true : success
        '''             false : failure </returns>
        ''' <remarks>
        ''' </remarks>
        ''' ----------------------------------------------------------------------
        Public Shared Function MakeUserPackageData(ByVal OapMajor As String, _
                                            ByVal OapMinor As String, _
                                            ByVal inProductName As String, _
                                            ByVal fileName As String, _
                                            ByVal oUserInfoCollection As bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection _
                      ) As Boolean

            Dim sw As System.IO.StreamWriter = Nothing

            Try
                Dim oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, _
                                                                               OapMinor, _
                                                                               inProductName)

                Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader = _
                    New bt.psa.v4.Utility.PackageData.DataHeader( _
                        bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.UserAuth)

                sw = New System.IO.StreamWriter(fileName, False)
                sw.WriteLine(oFileHeader.GetLine())
                sw.WriteLine(oDataHeader.GetLine())
                ' The column header matches the GetPackageDataRecord lines written for each user
                ' below.
                sw.WriteLine(bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo.GetPackageHeader)

                For Each oUserInfo As bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo In oUserInfoCollection
                    If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                       oUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        sw.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord))
                    End If
                Next

                sw.WriteLine("@End")
                ' The explicit Flush pushes the buffered text to the file while still inside the
                ' Try, so a write failure at this point returns False rather than being lost in
                ' the Finally.
                sw.Flush()
                Return True

            Catch exp As Exception
                ' A partly written file can remain on disk, because the file was already truncated
                ' and opened before the failure.
                Return False
            Finally
                If Not sw Is Nothing Then
                    Try
                        sw.Close()
                    Catch exp As Exception
                    End Try
                    sw = Nothing
                End If
            End Try

        End Function

        ''' ----------------------------------------------------------------------
        ''' <summary>
        '''     Create Auth package data. </summary>
        ''' <param name="fileName">
        '''     [in]File name </param>
        ''' <returns>
        '''     Bool value
        '''             true : success
        '''             false : failure </returns>
        ''' <remarks>
        ''' </remarks>
        ''' ----------------------------------------------------------------------
        Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, _
                                                    ByVal OapMinor As String, _
                                                    ByVal inProductName As String, _
                                                    ByVal fileName As String, _
                                                    ByVal oUserInfoCollection As bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                                    ByVal deviceAuthType As bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum _
                      ) As Boolean
            Dim sw As System.IO.StreamWriter = Nothing
            Try
                Dim oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, _
                                                                               OapMinor, _
                                                                               inProductName)

                Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader = _
                     New bt.psa.v4.Utility.PackageData.DataHeader( _
                             bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.AuthData)

                sw = New System.IO.StreamWriter(fileName, False)
                sw.WriteLine(oFileHeader.GetLine())
                sw.WriteLine(oDataHeader.GetLine())
                ' This package uses the auth-data column header, which matches the
                ' GetAuthDataPackageDataRecord lines written below, rather than the user-record
                ' header.
                sw.WriteLine(bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader)

                For Each oUserInfo As bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo In oUserInfoCollection
                    If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                       oUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        ' Besides being Appended or Registered, a user must have auth data for the
                        ' given device auth type, checked by HasAuthData. Users without it are
                        ' skipped.
                        If oUserInfo.HasAuthData(deviceAuthType) Then
                            sw.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord))
                        End If
                    End If
                Next

                sw.WriteLine("@End")
                ' As in the track package, the text is flushed by Close in the Finally, and errors
                ' there are swallowed.
                Return True

            Catch exp As Exception
                Return False
            Finally
                If Not sw Is Nothing Then
                    Try
                        sw.Close()
                    Catch exp As Exception
                    End Try
                    sw = Nothing
                End If
            End Try

        End Function

#End Region

    End Class

End Namespace
