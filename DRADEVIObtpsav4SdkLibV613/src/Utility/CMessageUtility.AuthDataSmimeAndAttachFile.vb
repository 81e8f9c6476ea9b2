' Turns device XML messages and files on disk into V613 user-authentication and address-book
' objects, and writes attachment data back out to files. Each parser loads its message into an
' XmlDocument with XmlResolver set to Nothing, so no external resources are fetched, and reads
' fields with "//" XPath queries that match anywhere in the document. Where a message holds
' repeated records, each record's OuterXml is reloaded into its own document so the queries stay
' inside that record. Authentication data, S/MIME certificates and photos are read from a file the
' caller names and stored on the object passed in. They are encoded with byteArrayToHexString,
' except authentication data for the ExtraCardType_117 card type, which uses byteArrayToString.
' The MakeAttachDataFile family works in the other direction, decoding a string or taking bytes
' and writing them to a new or truncated file.
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter

Namespace Utility
Partial Public Class CMessageUtility
#Region "Create DataObject"
#Region "UserInfoCollection (for GetPublicUserList)"
    ''' <summary>
    ''' Fills the authentication data of users already in UserInfoCollection, looked up by AuthNo,
    ''' from every AuthUserData element, and returns the number of those elements. Returns 0 when
    ''' the collection is Nothing or when anything inside the Try throws; users updated before the
    ''' failure keep their new values.
    ''' </summary>
    Public Shared Function SetUserPackageAuthDataList(ByVal _AuthMethod As String, ByVal _CardType As String, ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfoCollection As CUserInfoCollection, ByVal sBioType As String) As Integer
        Dim byteAuthData As Byte()
        Dim byteAuthData2 As Byte()
        Dim xmlDoc As New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim nmspcMng As New XmlNamespaceManager(xmlDoc.NameTable)
        nmspcMng.AddNamespace("m", MessageNamespace)
        Dim strAuthData As String = ""
        Dim strAuthData2 As String = ""
        'Set UserInfo 103
        Dim num As Integer
        If UserInfoCollection Is Nothing Then
            Return 0
        End If
        Try
            ' num is the exact byte length that each decoded AuthData value is cut or padded to.
            ' BiometricAuth uses 376 unless sBioType is "Au102", which gives 536. CardAuth picks
            ' num by card type. Any other method leaves num at its default of 0, which skips
            ' resizing.
            Select Case _AuthMethod
                Case "BiometricAuth"
                    num = 376
                    If sBioType = "Au101" Then
                        num = 376
                    ElseIf sBioType = "Au102" Then
                        num = 536
                    End If
                Case "CardAuth"
                    If "Felica".Equals(_CardType) Then
                        num = 8
                    ElseIf "Mifare".Equals(_CardType) Then
                        num = 4
                    ElseIf "Hid".Equals(_CardType) Then
                        num = 16
                    ElseIf "HidIClass".Equals(_CardType) Then
                        num = 16
                    ElseIf "FcfGeneral".Equals(_CardType) Then
                        num = 272
                    ElseIf "FcfCampus".Equals(_CardType) Then
                        num = 272
                    ElseIf "Ssfc".Equals(_CardType) Then
                        num = 272
                    ElseIf "LegicPid".Equals(_CardType) Then
                        num = 16
                    ElseIf "MifarePid".Equals(_CardType) Then
                        num = 16
                    ElseIf "FelicaPrivate".Equals(_CardType) Then
                        num = 16
                    ElseIf "Multiple".Equals(_CardType) Then
                        ' For Multiple, Integer.MaxValue means "keep the decoded length"; the
                        ' ReDim below then resizes the array to its own length.
                        num = Integer.MaxValue
                    ElseIf "Android".Equals(_CardType) Then
                        num = 16
                    Else
                        ' Card types not listed here, including "ExtraCardType_117", get 0 and
                        ' keep their decoded length.
                        num = 0
                    End If
            End Select

            Dim xmlNodes As XmlNodeList = xmlDoc.SelectNodes("//AuthUserData")
            For Each SAN As XmlNode In xmlNodes
                ' Each AuthUserData record gets its own document, so "//AuthNo" and the other
                ' paths see only this record instead of the first match in the whole message.
                Dim xmlDoc2 As New XmlDocument With {.XmlResolver = Nothing}
                xmlDoc2.LoadXml(SAN.OuterXml)

                ' Both strings are reset for every record, so a record without AuthData does not
                ' inherit the previous record's value; an absent or empty AuthData leaves "".
                strAuthData = ""
                strAuthData2 = ""

                ' AuthNo is required: without it the .Value access throws and the whole call
                ' returns 0.
                Dim authNo As String = xmlDoc2.SelectSingleNode("//AuthNo/text()").Value
                If Not xmlDoc2.SelectSingleNode("//AuthData/text()") Is Nothing Then
                    strAuthData = xmlDoc2.SelectSingleNode("//AuthData/text()").Value
                    ' FromBase64String throws FormatException on text that is not valid Base64,
                    ' which ends the call with 0.
                    byteAuthData = System.Convert.FromBase64String(strAuthData)
                    If Not num = 0 Then
                        ' ReDim Preserve sets the array to exactly num bytes, cutting longer data
                        ' and padding shorter data with zero bytes. For a Mifare card (num 4), a
                        ' decoded 6-byte value keeps its first 4 bytes. For Felica (num 8), a
                        ' 5-byte value gains 3 zero bytes.
                        ReDim Preserve byteAuthData(0 To If(num = Integer.MaxValue, byteAuthData.Length, num) - 1)
                    End If
                    If "ExtraCardType_117".Equals(_CardType) Then
                        strAuthData = byteArrayToString(byteAuthData)
                    Else
                        strAuthData = byteArrayToHexString(byteAuthData)
                    End If
                End If
                ' AuthData2 goes through the same decode, resize and encode steps as AuthData.
                If Not xmlDoc2.SelectSingleNode("//AuthData2/text()") Is Nothing Then
                    strAuthData2 = xmlDoc2.SelectSingleNode("//AuthData2/text()").Value
                    byteAuthData2 = System.Convert.FromBase64String(strAuthData2)
                    If Not num = 0 Then
                        ReDim Preserve byteAuthData2(0 To If(num = Integer.MaxValue, byteAuthData2.Length, num) - 1)
                    End If
                    If "ExtraCardType_117".Equals(_CardType) Then
                        strAuthData2 = byteArrayToString(byteAuthData2)
                    Else
                        strAuthData2 = byteArrayToHexString(byteAuthData2)
                    End If
                End If

                ' Convert.ToInt32 throws on a non-numeric AuthNo, which ends the call with 0.
                Dim UserInfo As CUserInfo = UserInfoCollection.ItemByAuthNo(System.Convert.ToInt32(authNo))
                UserInfo.UserAuthData.AuthNo = authNo
                UserInfo.UserAuthData.AuthData = strAuthData
                UserInfo.UserAuthData.AuthData2 = strAuthData2
                'Set DeviceAuthMethod
                UserInfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                'Set CardType
                UserInfo.UserAuthData.CardType = _CardType

                ' BiometricAuthDeviceType is set only for BiometricAuth; other methods leave
                ' whatever value the user already had.
                If UserInfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth") Then
                    UserInfo.UserAuthData.BiometricAuthDeviceType = sBioType
                End If
            Next

            ' By this point every AuthUserData element has been applied, so the count equals the
            ' number of records processed.
            Return xmlNodes.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function
#End Region

#Region " PublicUser(503) "
    ''' <summary>
    ''' Create DataObject from PublicUser(503) xml message
    ''' </summary>
    ''' <param name="xmlMessage">string of xml message</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="outAuthSetting">DataObject(CAuthSetting) that be output</param>
    ''' <returns>true:create DataObject success, false:create DataObject failed</returns>
    ''' <remarks></remarks>
    Public Shared Function SetPublicUser(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef outAuthSetting As CAuthSetting) As Boolean
        Dim xmlDoc As New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim nmspcMng As New XmlNamespaceManager(xmlDoc.NameTable)
        nmspcMng.AddNamespace("m", MessageNamespace)

        ' This check runs after LoadXml, so malformed XML still throws even when outAuthSetting is
        ' Nothing.
        If outAuthSetting Is Nothing Then
            Return False
        End If
        Try
            ' A missing AuthUserSetting element leaves xmlNode as Nothing, so .OuterXml throws and
            ' the function returns False. SetUserInfo's result is not checked; whatever it fills
            ' into Info is copied.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//AuthUserSetting")
            Dim Info As New CUserInfo
            SetUserInfo(xmlNode.OuterXml, MessageNamespace, Info)
            outAuthSetting.PublicUserSetting = Info.AuthUserSetting.Copy()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region " AuthData(101) "
    ''' <summary>
    ''' Create DataObject from AuthData(101) xml message
    ''' </summary>
    ''' <param name="xmlMessage">string of xml message</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="userInfo">DataObject(CUserInfo) that be input and output</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetAuthData(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal userInfo As CUserInfo) As Integer
        Dim fs As System.IO.FileStream = Nothing
        Dim dataSize As Integer

        Dim xmlDoc As New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim nmspcMng As New XmlNamespaceManager(xmlDoc.NameTable)
        nmspcMng.AddNamespace("m", MessageNamespace)

        ' The three fields are read in order inside one Try whose errors are swallowed. A missing
        ' AuthNo leaves all three unchanged, and a missing CardType leaves only CardType
        ' unchanged. Either way, the method goes on to read the file.
        Try
            userInfo.UserAuthData.AuthNo = xmlDoc.SelectSingleNode("//AuthNo/text()").Value
            userInfo.UserAuthData.DeviceAuthMethod = xmlDoc.SelectSingleNode("//DeviceAuthMethod/text()").Value
            userInfo.UserAuthData.CardType = xmlDoc.SelectSingleNode("//CardType/text()").Value
        Catch ex As Exception

        End Try

        ' dataSize is the number of bytes read from the file, chosen by AuthDataType. The sizes
        ' are 8 for Felica, 4 for Mifare, 376 for Biometric, 272 for the Fcf and Ssfc types, and
        ' 16 for LegicPid, MifarePid and Android. Types that fall to Case Else, FelicaPrivate
        ' among them, leave dataSize at 0 and produce an empty byte array.
        Select Case userInfo.UserAuthData.AuthDataType
            Case CUserAuthData.AuthDataTypeEnum.Biometric
                dataSize = 376
            Case CUserAuthData.AuthDataTypeEnum.Felica
                dataSize = 8
            Case CUserAuthData.AuthDataTypeEnum.Mifare
                dataSize = 4
            Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                dataSize = 272
            Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                dataSize = 272
            Case CUserAuthData.AuthDataTypeEnum.Ssfc
                dataSize = 272
            Case CUserAuthData.AuthDataTypeEnum.LegicPid
                dataSize = 16
            Case CUserAuthData.AuthDataTypeEnum.MifarePid
                dataSize = 16
            Case CUserAuthData.AuthDataTypeEnum.Multiple
                dataSize = Integer.MaxValue
            Case CUserAuthData.AuthDataTypeEnum.Android
                dataSize = 16
            Case Else
        End Select


        Try
            ' The file is opened read-only with FileShare.Read, so other readers may hold it open
            ' at the same time. Any failure from here on is swallowed, and the Finally block still
            ' closes the stream.
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            If dataSize = Integer.MaxValue Then
                ' For Multiple, the whole file is read, capped at Integer.MaxValue bytes.
                dataSize = CInt(Math.Min(fs.Length, CLng(Integer.MaxValue)))
            End If
            Dim byteAuthData(0 To dataSize - 1) As Byte
            ' A single Read fills a zero-initialised array. If the file is shorter than dataSize,
            ' the remaining bytes stay zero: an 8-byte Felica buffer read from a 6-byte file ends
            ' in two zero bytes.
            fs.Read(byteAuthData, 0, dataSize)
            ' "ExtraCardType_117" is compared with the CardType just read from the message, so the
            ' string encoding follows the message rather than AuthDataType.
            If "ExtraCardType_117".Equals(userInfo.UserAuthData.CardType) Then
                userInfo.UserAuthData.AuthData = byteArrayToString(byteAuthData)
            Else
                userInfo.UserAuthData.AuthData = byteArrayToHexString(byteAuthData)
            End If

            ' The encoded value is also copied to the property for its data type; FelicaPrivate
            ' and unlisted types keep it only in AuthData.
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
                Case CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                    '処理ない
                Case Else
            End Select
        Catch ex As Exception

        Finally
            If fs IsNot Nothing Then
                ' Errors from Close are ignored, so a failure to close cannot escape the Finally
                ' block.
                Try : fs.Close() : Catch : End Try
                fs = Nothing
            End If
        End Try
    End Function
#End Region

#Region " AbbrSmime(401) "
    ''' <summary>
    ''' Create DataObject from AbbrSmime(401) xml message
    ''' </summary>
    ''' <param name="xmlMessage">string of xml message</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="abbr">DataObject(CAbbr) that be input and output</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As CAbbr) As Integer
        ' readsize caps the certificate data at 8192 bytes; a larger file is cut at that length.
        Dim readsize As Integer = 8192
        Dim fs As System.IO.FileStream = Nothing
        Dim CertData As Byte()

        Dim xmlDoc As New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim nmspcMng As New XmlNamespaceManager(xmlDoc.NameTable)
        nmspcMng.AddNamespace("m", MessageNamespace)

        Try

        Catch ex As Exception
        End Try

        Try
            ' This FileStream constructor opens the file with read and write access, so a file the
            ' process may only read fails to open. The error is swallowed and abbr is left
            ' unchanged.
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open)
            ' The array holds readsize + 1 elements, but Read asks for at most readsize, and the
            ' next ReDim trims the array to the count actually read. A 1,200-byte certificate
            ' leaves a 1,200-element array, and an empty file leaves an empty one.
            ReDim CertData(0 To readsize)
            Dim size As Integer = fs.Read(CertData, 0, readsize)
            ReDim Preserve CertData(0 To size - 1)

            Dim data As String = byteArrayToHexString(CertData)

            ' The hex text and the raw bytes are stored side by side. The address fields are read
            ' afterwards, so if AddressType, AddressNo or AddressKind is missing, the certificate
            ' is already stored when the lookup throws.
            abbr.SendConfiguration.AddressInfo.CertificationData = data
            abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = CertData
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value
        Catch ex As Exception

        Finally
            If fs IsNot Nothing Then
                Try : fs.Close() : Catch : End Try
                fs = Nothing
            End If
        End Try
    End Function
#End Region

#Region " ProgramKeySmime(413) "
    ''' <summary>
    ''' Create DataObject from ProgramKey(413) xml message
    ''' </summary>
    ''' <param name="xmlMessage">string of xml message</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="prg">DataObject(CProgramKey) that be input and output</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal prg As CProgramKey) As Integer
        ' Same steps as the CAbbr version, writing into prg's SendConfiguration.AddressInfo. The
        ' 8192-byte cap, the read/write open and the partial update on a missing address field
        ' apply here too.
        Dim readsize As Integer = 8192
        Dim fs As System.IO.FileStream = Nothing
        Dim CertData As Byte()

        Dim xmlDoc As New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim nmspcMng As New XmlNamespaceManager(xmlDoc.NameTable)
        nmspcMng.AddNamespace("m", MessageNamespace)

        Try

        Catch ex As Exception
        End Try

        Try
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open)
            ReDim CertData(0 To readsize)
            Dim size As Integer = fs.Read(CertData, 0, readsize)
            ReDim Preserve CertData(0 To size - 1)

            Dim data As String = byteArrayToHexString(CertData)

            prg.SendConfiguration.AddressInfo.CertificationData = data
            prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = CertData
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value
        Catch ex As Exception

        Finally
            If fs IsNot Nothing Then
                Try : fs.Close() : Catch : End Try
                fs = Nothing
            End If
        End Try
    End Function
#End Region

#Region " AbbrPhoto(405) "
    ''' <summary>
    ''' Create DataObject from AbbrPhoto(405) xml message
    ''' </summary>
    ''' <param name="xmlMessage">string of xml message</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="abbr">DataObject(CAbbr) that be input and output</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As CAbbr) As Integer
        ' Photo data is capped at readsize bytes in the same way as the certificate readers, and
        ' the file is opened with read and write access.
        Dim readsize As Integer = 8192
        Dim fs As System.IO.FileStream = Nothing
        Dim PhotoData As Byte()

        Dim xmlDoc As New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim nmspcMng As New XmlNamespaceManager(xmlDoc.NameTable)
        nmspcMng.AddNamespace("m", MessageNamespace)

        Try
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open)
            ReDim PhotoData(0 To readsize)
            Dim size As Integer = fs.Read(PhotoData, 0, readsize)
            ' The array is trimmed to the bytes actually read, so PhotoData never carries the
            ' spare trailing element.
            ReDim Preserve PhotoData(0 To size - 1)

            Dim data As String = byteArrayToHexString(PhotoData)

            abbr.SendConfiguration.AddressInfo.PhotoData = data
            ' PhotoSize records the byte count as decimal text, so a 3,000-byte photo gives
            ' "3000". The edit flag is set last, after the data and size are stored.
            abbr.SendConfiguration.AddressInfo.PhotoSize = size.ToString
            abbr.SendConfiguration.AddressInfo.PhotoEditFlag = EEditFlag.Registered
        Catch ex As Exception

        Finally
            If fs IsNot Nothing Then
                Try : fs.Close() : Catch : End Try
                fs = Nothing
            End If
        End Try
    End Function
#End Region


#Region " ProgramKeySmime "
    ''' <summary>
    ''' Create DataObject from ProgramKeySmime xml message
    ''' </summary>
    ''' <param name="xmlMessage">string of xml message</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="programKey">DataObject(CProgramKey) that be input and output</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal programKey As CProgramKey) As Integer
        ' Follows the same steps as the CProgramKey version of SetAbbrSmime, with the target named
        ' programKey: an 8192-byte cap, a read/write open, and the certificate stored before the
        ' address fields are read.
        Dim readsize As Integer = 8192
        Dim fs As System.IO.FileStream = Nothing
        Dim CertData As Byte()

        Dim xmlDoc As New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim nmspcMng As New XmlNamespaceManager(xmlDoc.NameTable)
        nmspcMng.AddNamespace("m", MessageNamespace)

        Try

        Catch ex As Exception
        End Try

        Try
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open)
            ReDim CertData(0 To readsize)
            Dim size As Integer = fs.Read(CertData, 0, readsize)
            ReDim Preserve CertData(0 To size - 1)

            Dim data As String = byteArrayToHexString(CertData)

            programKey.SendConfiguration.AddressInfo.CertificationData = data
            programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = CertData
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value
        Catch ex As Exception

        Finally
            If fs IsNot Nothing Then
                Try : fs.Close() : Catch : End Try
                fs = Nothing
            End If
        End Try
    End Function
#End Region

#Region " ProgramPageNameInf(476) "
    ''' <summary>
    ''' CreateDataObject from ProgramPageNameInf(476)
    ''' </summary>
    ''' <param name="xmlMessage">string of xml message</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="ProgramPageNameInf">DataObject(CProgramPageNameInf)that be input and output</param>
    ''' <returns>true:Success, false:Failed</returns>
    ''' <remarks></remarks>
    Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramPageNameInf As CProgramPageNameInf) As Boolean
        Dim xmlDoc As New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim nmspcMng As New XmlNamespaceManager(xmlDoc.NameTable)
        nmspcMng.AddNamespace("m", MessageNamespace)

        Dim xmlDoc2 As New XmlDocument With {.XmlResolver = Nothing}
        Dim derp As String = ""
        Try
            Dim xmlNode As XmlNode
            ' ProgramKeyPerPage is read first and is required: without it the call returns False
            ' and the object is untouched.
            ProgramPageNameInf.ProgramKeyPerPage = xmlDoc.SelectSingleNode("//ProgramKeyPerPage/text()").Value

            xmlNode = xmlDoc.SelectSingleNode("//ProgramPageNameList")
            ' A missing ProgramPageNameList returns False after ProgramKeyPerPage has already been
            ' set, keeping the existing page-name list.
            If xmlNode Is Nothing Then
                Return False
            End If
            Dim added As Integer = 0
            ProgramPageNameInf.ProgramPageNameList = CType(Nothing, CProgramPageNameList)
            ' The list is replaced, not appended to, so pages from an earlier call are dropped.
            ProgramPageNameInf.ProgramPageNameList = New CProgramPageNameList
            Dim xmlNodes As XmlNodeList = xmlDoc.SelectNodes("//ProgramPageName")
            Dim PageName As CProgramPageName
            For Each SA As XmlNode In xmlNodes
                PageName = New CProgramPageName
                PageName.SetDefault(False)
                ' xmlDoc2 is reused, and each LoadXml replaces its content with one
                ' ProgramPageName element, which keeps the "//Index" and "//Name" paths inside
                ' that page.
                xmlDoc2.LoadXml(SA.OuterXml)
                ' Index is required. A page without it throws and the call returns False, leaving
                ' the list with only the pages added before it.
                PageName.Index = xmlDoc2.SelectSingleNode("//Index/text()").Value
                'S_Modify
                If xmlDoc2.SelectSingleNode("//Name/text()") IsNot Nothing Then
                    PageName.Name = xmlDoc2.SelectSingleNode("//Name/text()").Value
                    PageName.IsEntry = True
                    PageName.EditFlag = EEditFlag.Registered
                Else
                    PageName.Name = ""
                    PageName.EditFlag = EEditFlag.NotRegistered
                End If
                ProgramPageNameInf.ProgramPageNameList.Add(PageName)

                added += 1
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#End Region

#Region "Make AttachData File"
    ''' <summary>
    ''' Make AttachData File
    ''' </summary>
    ''' <param name="fileName">File Path</param>
    ''' <param name="strAttachData">AttachData(ascii string)</param>
    ''' <param name="outDataSize">Result byte size</param>
    ''' <returns>true:success, false:failed</returns>
    ''' <remarks></remarks>
    Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean
        Dim fs As System.IO.FileStream = Nothing

        Try
            ' AttachData(16 to hex string to byte array)
            Dim byteAttachData As Byte() = hexStringToByteArray(strAttachData)
            ' outDataSize is set before the file is opened, so a file error still leaves it
            ' holding the decoded length while the result is False.
            outDataSize = byteAttachData.Length

            'Make File
            fs = New System.IO.FileStream(fileName, IO.FileMode.Create)
            ' FileMode.Create above makes a new file or truncates an existing one, so the file
            ' ends up holding exactly these bytes.
            fs.Write(byteAttachData, 0, byteAttachData.Length)

            Return True
        Catch ex As Exception
            Return False
        Finally
            If fs IsNot Nothing Then
                Try : fs.Close() : Catch : End Try
                fs = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Counterpart for "ExtraCardType_117" data: it uses StringToByteArray instead of hex decoding,
    ''' matching the byteArrayToString encoding used when such data is read.
    ''' </summary>
    Shared Function MakeAttachDataFileExtraCardType_117(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean
        Dim fs As System.IO.FileStream = Nothing

        Try
            ' AttachData(string to byte array)
            Dim byteAttachData As Byte() = StringToByteArray(strAttachData)
            ' As in the hex version, the size is reported before the file is opened, so it is set
            ' even when writing fails.
            outDataSize = byteAttachData.Length

            'Make File
            fs = New System.IO.FileStream(fileName, IO.FileMode.Create)
            fs.Write(byteAttachData, 0, byteAttachData.Length)

            Return True
        Catch ex As Exception
            Return False
        Finally
            If fs IsNot Nothing Then
                Try : fs.Close() : Catch : End Try
                fs = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Make AttachData File
    ''' </summary>
    ''' <param name="fileName">File Path</param>
    ''' <param name="byteAttachData">AttachData(Byte Array)</param>
    ''' <param name="outDataSize">Result byte size</param>
    ''' <returns>true:success, false:failed</returns>
    ''' <remarks></remarks>
    Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal byteAttachData As Byte(), ByRef outDataSize As Integer) As Boolean
        Dim fs As System.IO.FileStream = Nothing

        Try
            ' A Nothing array throws at .Length, so the result is False and outDataSize is left
            ' untouched.
            outDataSize = byteAttachData.Length

            'Make File
            fs = New System.IO.FileStream(fileName, IO.FileMode.Create)
            fs.Write(byteAttachData, 0, byteAttachData.Length)

            Return True
        Catch ex As Exception
            Return False
        Finally
            If fs IsNot Nothing Then
                Try : fs.Close() : Catch : End Try
                fs = Nothing
            End If
        End Try
    End Function

    Shared Function MakeAttachDataFile_IconData(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean
        Dim fs As System.IO.FileStream = Nothing
        ' The Base64 decode happens before the Try, so invalid Base64 throws FormatException to
        ' the caller instead of returning False. The MemoryStream only wraps the decoded bytes,
        ' and ToArray returns them as a new array.
        Dim byteAttachData As Byte() = (New System.IO.MemoryStream(System.Convert.FromBase64String(strAttachData))).ToArray()

        Try
            outDataSize = byteAttachData.Length

            'Make File
            fs = New System.IO.FileStream(fileName, IO.FileMode.Create)
            fs.Write(byteAttachData, 0, byteAttachData.Length)

            Return True
        Catch ex As Exception
            Return False
        Finally
            If fs IsNot Nothing Then
                Try : fs.Close() : Catch : End Try
                fs = Nothing
            End If
        End Try
    End Function

#End Region

End Class
End Namespace
