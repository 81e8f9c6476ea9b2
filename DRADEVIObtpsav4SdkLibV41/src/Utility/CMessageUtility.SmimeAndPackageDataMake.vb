' Moves address-book and user-authentication data between device data objects, XML messages and
' files. The Set methods parse an XML message and read a binary file into hex and byte fields on
' an abbreviation or program key, or rebuild the program page name list from XML.
' MakeAttachDataFile writes hex or raw bytes to a file. The Make...PackageData methods share one
' layout: a file header line, a data header line, a column header line, one record per selected
' item passed through normalizedForPackageData, then "@End". Each also fills a Hashtable so the
' caller can match output positions or numbers to names. Every method catches its own exceptions
' and closes its stream in Finally.
Imports System.Math
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Loads the XML message, then copies the start of the certificate file into the abbreviation's
    ''' S/MIME fields, as hex text and as raw bytes. Any failure, such as a missing file, malformed
    ''' XML or a missing element, is caught inside the method and ends it without rethrowing. Fields
    ''' assigned before the failing step keep their new values.
    ''' </summary>
    Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As DataObjectV41.Device.Address.CAbbr) As Integer

        Dim m_xmlDoc As New XmlDocument
        Dim buff() As Byte
        Dim bufflen As Integer

        Dim fs As System.IO.FileStream = Nothing
        Dim dataLen As Integer 'Read len
        Dim dataStr As String

        ' buff gets smimecertSize + 1 elements because ReDim takes an upper bound. The Read call
        ' asks for at most smimecertSize bytes, so no more than 8192 bytes of the file are used.
        Const smimecertSize As Integer = 8192

        m_xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(m_xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)   ' Default Namespace

        Try
        Catch ex As Exception
        End Try

        Try
            fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
            ReDim buff(smimecertSize)
            'Binary data at the head of a file are read.
            dataLen = fs.Read(buff, 0, smimecertSize)
            ' Shrinks the array to the count that Read returned. For example, a 3000-byte file
            ' leaves 3000 bytes. An empty file gives ReDim Preserve buff(-1), which is a
            ' zero-length array.
            ReDim Preserve buff(dataLen - 1)
            'HexString
            dataStr = byteArrayToHexString(buff)

            ' The certificate is stored before the address fields are read from XML. If one of
            ' those elements is missing, the certificate is already updated and the address fields
            ' that follow are not.
            abbr.SendConfiguration.AddressInfo.CertificationData = dataStr
            abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = buff

            ' These XPath names have no prefix and nsmgr is not passed, so they match only
            ' elements in no namespace. The first match anywhere in the document is used. A
            ' missing element makes SelectSingleNode return Nothing, and .Value then throws into
            ' the Catch below.
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = m_xmlDoc.SelectSingleNode("//AddressType/text()").Value
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = m_xmlDoc.SelectSingleNode("//AddressNo/text()").Value
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = m_xmlDoc.SelectSingleNode("//AddressKind/text()").Value

        Catch ex As Exception
        Finally
            ' fs is still Nothing when the FileStream constructor threw, so Close is attempted
            ' only on an opened stream. A failure in Close is swallowed so that it does not escape
            ' from Finally.
            If Not (fs Is Nothing) Then
                Try
                    fs.Close()
                Catch exp As Exception
                End Try
                fs = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Overload for a program key. It follows the same steps as the abbreviation version and writes
    ''' the same certificate and S/MIME address fields, but into prg.
    ''' </summary>
    Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal prg As DataObjectV41.Device.Address.CProgramKey) As Integer

        Dim m_xmlDoc As New XmlDocument
        Dim buff() As Byte 'For SMIMECertData
        Dim bufflen As Integer

        Dim fs As System.IO.FileStream = Nothing
        Dim dataLen As Integer 'Read len
        Dim dataStr As String

        Const smimecertSize As Integer = 8192

        m_xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(m_xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)   ' Default Namespace

        Try
        Catch ex As Exception
        End Try

        Try
            ' FileMode.Open requires an existing file. If the file is missing, the constructor
            ' throws, nothing on prg changes, and the Catch ends the method.
            fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
            ReDim buff(smimecertSize)
            'Binary data at the head of a file are read.
            dataLen = fs.Read(buff, 0, smimecertSize)
            ReDim Preserve buff(dataLen - 1)
            'HexString
            dataStr = byteArrayToHexString(buff)

            prg.SendConfiguration.AddressInfo.CertificationData = dataStr
            prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = buff

            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = m_xmlDoc.SelectSingleNode("//AddressType/text()").Value
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = m_xmlDoc.SelectSingleNode("//AddressNo/text()").Value
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = m_xmlDoc.SelectSingleNode("//AddressKind/text()").Value

        Catch ex As Exception
        Finally
            If Not (fs Is Nothing) Then
                Try
                    fs.Close()
                Catch exp As Exception
                End Try
                fs = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Reads at most 8192 bytes of an image file into the abbreviation as hex photo data, together
    ''' with its byte count. The entry is then marked Appended. The element lookups used by the
    ''' S/MIME methods are not made here, so the XML only needs to parse.
    ''' </summary>
    Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As DataObjectV41.Device.Address.CAbbr) As Integer
        Dim buff() As Byte 'For PhotoData
        Dim bufflen As Integer
        Dim fs As System.IO.FileStream = Nothing
        Dim dataLen As Integer 'Read len
        Dim dataStr As String
        Const photoLen As Integer = 8192
        Dim m_xmlDoc As XmlDocument = New XmlDocument
        m_xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(m_xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)   ' Default Namespace
        Try
            fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
            ReDim buff(photoLen)
            dataLen = fs.Read(buff, 0, photoLen)
            ReDim Preserve buff(dataLen - 1)
            dataStr = byteArrayToHexString(buff)
            abbr.SendConfiguration.AddressInfo.PhotoData = dataStr
            ' PhotoSize is the byte count actually read, as decimal text. For example, a 5000-byte
            ' file gives "5000", and a 20000-byte file gives at most "8192".
            abbr.SendConfiguration.AddressInfo.PhotoSize = dataLen.ToString
            ' The edit flag is set only after the data and size succeed. A read failure therefore
            ' leaves the photo unflagged.
            abbr.SendConfiguration.AddressInfo.PhotoEditFlag = Common.CEnumDefine.EEditFlag.Appended
        Catch ex As Exception
        Finally
            If Not (fs Is Nothing) Then
                Try
                    fs.Close()
                Catch exp As Exception
                End Try
                fs = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Does the same work as the CProgramKey overload of SetAbbrSmime: it reads up to 8192
    ''' certificate bytes and copies AddressType, AddressNo and AddressKind from the XML into
    ''' programKey's S/MIME settings.
    ''' </summary>
    Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal programKey As DataObjectV41.Device.Address.CProgramKey) As Integer

        'SMIME
        Dim m_xmlDoc As New XmlDocument
        Dim buff() As Byte 'For SMIMECertData
        Dim bufflen As Integer

        Dim fs As System.IO.FileStream = Nothing
        Dim dataLen As Integer 'Read len
        Dim dataStr As String

        Const smimecertSize As Integer = 8192

        m_xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(m_xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)   ' Default Namespace

        Try
        Catch ex As Exception
        End Try

        Try
            fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
            ReDim buff(smimecertSize)
            'Binary data at the head of a file are read.
            dataLen = fs.Read(buff, 0, smimecertSize)
            ReDim Preserve buff(dataLen - 1)
            'HexString
            dataStr = byteArrayToHexString(buff)

            programKey.SendConfiguration.AddressInfo.CertificationData = dataStr
            programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = buff

            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = m_xmlDoc.SelectSingleNode("//AddressType/text()").Value
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = m_xmlDoc.SelectSingleNode("//AddressNo/text()").Value
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = m_xmlDoc.SelectSingleNode("//AddressKind/text()").Value

        Catch ex As Exception
        Finally
            If Not (fs Is Nothing) Then
                Try
                    fs.Close()
                Catch exp As Exception
                End Try
                fs = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds ProgramPageNameInf from the XML. It returns True after every ProgramPageName
    ''' element has become one list entry, in document order. It returns False when there is no
    ''' ProgramPageNameList element, and also on any exception, because the function then reaches
    ''' its end and yields the Boolean default.
    ''' </summary>
    Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramPageNameInf As DataObjectV41.Device.Address.Parameter.CProgramPageNameInf) As Boolean
        Dim m_xmlDoc As New XmlDocument
        m_xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(m_xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)   ' Default Namespace

        Dim newDoc As New XmlDocument
        Dim xmlnodeProgramPage As XmlNode
        Dim prgPage As DataObjectV41.Device.Address.Parameter.CProgramPageName
        Dim xmlProgramPage As XmlNodeList
        Dim xmlPageString As String = ""

        Try
            ' ProgramKeyPerPage is assigned before the list check. It therefore keeps the value
            ' read from XML even when the method returns False. A missing ProgramKeyPerPage
            ' element throws and leaves the old list untouched.
            ProgramPageNameInf.ProgramKeyPerPage = m_xmlDoc.SelectSingleNode("//ProgramKeyPerPage/text()").Value

            'ProgramPageNameList
            xmlnodeProgramPage = m_xmlDoc.SelectSingleNode("//ProgramPageNameList")
            If xmlnodeProgramPage Is Nothing Then
                Return False
            End If

            Dim pageIndex As Integer = 0
            ' The old list is discarded before parsing. If a later page fails, the new list holds
            ' only the pages read so far.
            ProgramPageNameInf.ProgramPageNameList = Nothing
            ProgramPageNameInf.ProgramPageNameList = New DataObjectV41.Device.Address.Parameter.CProgramPageNameList

            ' SelectNodes with "//" finds ProgramPageName elements anywhere in the document, not
            ' only inside ProgramPageNameList.
            xmlProgramPage = m_xmlDoc.SelectNodes("//ProgramPageName")

            For Each xmlPageNo As XmlNode In xmlProgramPage
                prgPage = New DataObjectV41.Device.Address.Parameter.CProgramPageName
                prgPage.SetDefault(False)

                ' Each page is reloaded as its own document so that the "//Index" and "//Name"
                ' searches below see only this page. On the full message they would return the
                ' first page's values every time.
                newDoc.LoadXml(xmlPageNo.OuterXml)

                ' A page without Index text makes .Value throw. The method then returns False with
                ' a partly filled list.
                prgPage.Index = newDoc.SelectSingleNode("//Index/text()").Value
                ' A page name read is Registered (as loaded). A page with no Name text, including an
                ' empty Name element, is no entry: an empty name, NotRegistered.
                If Not newDoc.SelectSingleNode("//Name/text()") Is Nothing Then
                    prgPage.Name = newDoc.SelectSingleNode("//Name/text()").Value
                    prgPage.IsEntry = True
                    prgPage.EditFlag = Common.CEnumDefine.EEditFlag.Registered
                Else
                    prgPage.Name = ""
                    prgPage.EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
                End If
                ProgramPageNameInf.ProgramPageNameList.Add(prgPage)

                pageIndex += 1
            Next
            Return True
        Catch ex As Exception
            ' Nothing is returned in this Catch, so the function ends with False.
            xmlnodeProgramPage = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Converts the hex text to bytes with hexStringToByteArray and writes them as the whole file.
    ''' It returns True on success and False on any exception.
    ''' </summary>
    Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

        Dim buff() As Byte
        Dim fs As System.IO.FileStream = Nothing
        Try

            'Binary
            buff = hexStringToByteArray(strAttachData)
            ' outDataSize is set before the file is opened. If creating or writing the file fails,
            ' it still holds the decoded length even though the method returns False.
            outDataSize = buff.Length

            ' FileMode.Create makes a new file or truncates an existing one, so earlier contents
            ' never remain after the write.
            fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
            fs.Write(buff, 0, buff.Length)

            Return True

        Catch ex As Exception

            Return False

        Finally

            If Not (fs Is Nothing) Then
                Try
                    fs.Close()
                Catch exp As Exception
                End Try
                fs = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Byte-array overload with the same file handling. A Nothing array throws on .Length before
    ''' outDataSize is assigned, and the method returns False.
    ''' </summary>
    Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal byteAttachData() As Byte, ByRef outDataSize As Integer) As Boolean

        Dim fs As System.IO.FileStream = Nothing
        Try

            outDataSize = byteAttachData.Length

            fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
            fs.Write(byteAttachData, 0, byteAttachData.Length)

            Return True

        Catch ex As Exception

            Return False

        Finally

            If Not (fs Is Nothing) Then
                Try
                    fs.Close()
                Catch exp As Exception
                End Try
                fs = Nothing
            End If

        End Try

    End Function


#Region "Make package data"

    ''' <summary>
    ''' To create export package data for track
    ''' </summary>
    ''' <param name="oTrackInfoCollection">CTrackInfoCollection</param>
    ''' <returns>True:success, false:failure</returns>
    ''' <remarks>Out file is encoded in UTF-8 without a BOM.
    ''' </remarks>
    Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, _
                                            ByVal OapMinor As String, _
                                            ByVal inProductName As String, _
                                            ByVal fileName As String, _
                                            ByVal oTrackInfoCollection As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                            ByRef htIDTable As Hashtable) As Boolean

        ' Writes one record per track flagged Modified, Appended or Registered. Other flags are
        ' skipped and not counted. htIDTable maps each record's 1-based output position to its
        ' track name. For example, flags [Registered, NotRegistered, Appended] give the keys 1 and
        ' 2, for the first and third track.
        Dim cntOutput As Integer = 0
        Dim dataHeader As DataHeader
        Dim fileHeader As FileHeader
        Dim outStream As System.IO.StreamWriter = Nothing
        Dim id As String

        Try

            fileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.Track)
            htIDTable = New Hashtable()

            ' The second argument False overwrites any existing file instead of appending to it.
            outStream = New System.IO.StreamWriter(fileName, False)
            outStream.WriteLine(fileHeader.GetLine)
            outStream.WriteLine(dataHeader.GetLine)
            outStream.WriteLine(DataObjectV41.Device.UserAuth.CTrackInfo.GetPackageHeader)

            For Each trackInfo As DataObjectV41.Device.UserAuth.CTrackInfo In oTrackInfoCollection
                ' Modified and Appended records are built with GetPackageDataRecord(True), and
                ' Registered ones with False. Both kinds take the next output position.
                If (trackInfo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse trackInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then
                    outStream.WriteLine(normalizedForPackageData(trackInfo.GetPackageDataRecord(True))) ' Mod
                    cntOutput += 1
                    htIDTable(cntOutput) = trackInfo.TrackSetting.TrackName ' Set ID (cntID + 1)-th display name with index to update a new display name later.
                ElseIf trackInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                    outStream.WriteLine(normalizedForPackageData(trackInfo.GetPackageDataRecord(False))) ' Keep
                    cntOutput += 1
                    htIDTable(cntOutput) = trackInfo.TrackSetting.TrackName ' Keep ID (display name and index for Keep are the same.)
                End If
            Next

            ' "@End" is written only after every record succeeds. An exception part way leaves a
            ' partly written file without it, and the method returns False.
            outStream.WriteLine("@End")
            Return True

        Catch ex As Exception
            Return False
        Finally
            If Not (outStream Is Nothing) Then
                Try
                    outStream.Close()
                Catch exp As Exception
                End Try
                outStream = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' To create export package data for User authentication
    ''' </summary>
    ''' <param name="oUserInfoCollection">CUserInfoCollection</param>
    ''' <returns>True:success, false:failure</returns>
    ''' <remarks>Out file is encoded in UTF-8 without a BOM.
    ''' </remarks>
    Public Shared Function MakeUserPackageData(ByVal OapMajor As String, _
                                            ByVal OapMinor As String, _
                                            ByVal inProductName As String, _
                                            ByVal fileName As String, _
                                            ByVal oUserInfoCollection As DataObjectV41.Device.UserAuth.CUserInfoCollection, _
                                            ByRef htIDTable As Hashtable) As Boolean

        ' htIDTable is keyed by user number, not by output position. The first loop reserves the
        ' numbers of Registered users. The second loop writes the records in collection order and
        ' gives each Modified or Appended user a number that is still free. Because the lowest
        ' free number depends on earlier entries, reordering the collection changes the numbers
        ' assigned.
        Dim cntOutput As Integer = 0
        Dim dataHeader As DataHeader
        Dim fileHeader As FileHeader
        Dim outStream As System.IO.StreamWriter = Nothing
        Dim id As Integer

        Try

            fileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.UserAuth)
            htIDTable = New Hashtable()

            outStream = New System.IO.StreamWriter(fileName, False)
            outStream.WriteLine(fileHeader.GetLine)
            outStream.WriteLine(dataHeader.GetLine)
            outStream.WriteLine(DataObjectV41.Device.UserAuth.CUserInfo.GetPackageHeader)

            ' Temporarily keep user info which have users in eleven.
            ' This job is needed because duplicated validate user cause error.
            ' Therefore, when-error-occurs is reduced.
            For Each userInfo As DataObjectV41.Device.UserAuth.CUserInfo In oUserInfoCollection
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then ' Keep.
                    ' TryParse writes into cntOutput and sets it to 0 on failure. A non-numeric
                    ' AuthNo reserves nothing. When two Registered users share a number, the later
                    ' one's name stays in the table.
                    If Integer.TryParse(userInfo.AuthUserSetting.AuthNo, cntOutput) Then
                        ' Update value by key. (If key exist, update. If key does not exist, add.)
                        htIDTable(cntOutput) = userInfo.AuthUserSetting.UserName

                    End If
                End If
            Next

            ' Temporarily remove user out of eleven.
            For Each userInfo As DataObjectV41.Device.UserAuth.CUserInfo In oUserInfoCollection
                If (userInfo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then ' Mod/Add
                    Dim tmpID As Integer = -1
                    ' A user with no valid number of 1 or more is written with record flag True
                    ' and takes the lowest free number from 1 to 1000.
                    If (Not Integer.TryParse(userInfo.AuthUserSetting.AuthNo, tmpID)) OrElse (tmpID < 1) Then
                        outStream.WriteLine(normalizedForPackageData(userInfo.GetPackageDataRecord(True))) ' Mod/Add
                        cntOutput = 1
                        While cntOutput <= 1000
                            If Not htIDTable.ContainsKey(cntOutput) Then
                                ' Update value by key. (If key exist, update. If key does not exist, add.)
                                htIDTable(cntOutput) = userInfo.AuthUserSetting.UserName
                                Exit While
                            End If
                            cntOutput += 1
                        End While
                    Else
                        ' The user's number is already held by a Registered user or an earlier
                        ' edited user. The record is written with flag True and the user moves to
                        ' the lowest free number.
                        If htIDTable.ContainsKey(tmpID) Then
                            cntOutput = 1
                            While cntOutput <= 1000
                                If Not htIDTable.ContainsKey(cntOutput) Then
                                    outStream.WriteLine(normalizedForPackageData(userInfo.GetPackageDataRecord(True))) ' Mod/Add
                                    Exit While
                                End If
                                cntOutput += 1
                            End While
                        Else
                            ' The requested number is free, so the record is written with flag
                            ' False and the user keeps tmpID.
                            outStream.WriteLine(normalizedForPackageData(userInfo.GetPackageDataRecord(False))) ' Mod/Add
                            cntOutput = tmpID
                        End If
                    End If
                    ' Update value by key. (If key exist, update. If key does not exist, add.)
                    htIDTable(cntOutput) = userInfo.AuthUserSetting.UserName
                ElseIf userInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then ' Keep
                    ' Registered users are written in this second pass, in their collection
                    ' positions among the edited users. The first pass only reserved their
                    ' numbers.
                    outStream.WriteLine(normalizedForPackageData(userInfo.GetPackageDataRecord(False))) ' Keep
                End If
            Next

            outStream.WriteLine("@End")
            Return True

        Catch ex As Exception
            Return False
        Finally
            If Not (outStream Is Nothing) Then
                Try
                    outStream.Close()
                Catch exp As Exception
                End Try
                outStream = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' To create export package data for authentication data of User authentication
    ''' </summary>
    ''' <param name="oUserInfoCollection">CUserInfoCollection</param>
    ''' <returns>True:success, false:failure</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, _
                                            ByVal OapMinor As String, _
                                            ByVal inProductName As String, _
                                            ByVal fileName As String, _
                                            ByVal oUserInfoCollection As DataObjectV41.Device.UserAuth.CUserInfoCollection, _
                                            ByVal deviceAuthType As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                            ByVal deviceCardType2 As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                            ByVal sBioType As String, _
                                            ByRef htIDTable As Hashtable) As Boolean

        ' Writes an auth-data record for each Modified, Appended or Registered user that has data
        ' of the device's auth type. Failing that, the user may still be written if a second card
        ' type is set and the user has data of that type. htIDTable maps each 1-based output
        ' position to the user name. Users matching neither type are skipped and not counted.
        Dim cntOutput As Integer = 0
        Dim dataHeader As DataHeader
        Dim fileHeader As FileHeader
        Dim outStream As System.IO.StreamWriter = Nothing
        Dim id As String

        Try

            fileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.AuthData)
            htIDTable = New Hashtable()

            outStream = New System.IO.StreamWriter(fileName, False)
            outStream.WriteLine(fileHeader.GetLine)
            outStream.WriteLine(dataHeader.GetLine)
            outStream.WriteLine(DataObjectV41.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader)

            For Each userInfo As DataObjectV41.Device.UserAuth.CUserInfo In oUserInfoCollection
                If (userInfo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Appended) OrElse _
                userInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                    If userInfo.HasAuthData(deviceAuthType) Then
                        ' Case: If a device has the same auth, output to a authdata file.
                        outStream.WriteLine(normalizedForPackageData(userInfo.GetAuthDataPackageDataRecord())) ' Output userinfo having auth type of device only.
                        cntOutput += 1
                        htIDTable(cntOutput) = userInfo.AuthUserSetting.UserName
                    Else
                        ' Case: If a user has the same auth, output to a authdata file card type 2.
                        If deviceCardType2 = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE _
                        OrElse deviceCardType2 = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                            Continue For
                        End If
                        If userInfo.HasAuthData(deviceCardType2) Then
                            outStream.WriteLine(normalizedForPackageData(userInfo.GetAuthDataPackageDataRecord())) ' Output userinfo having auth card type 2 only.
                            cntOutput += 1
                            htIDTable(cntOutput) = userInfo.AuthUserSetting.UserName
                        End If
                    End If
                End If
            Next

            outStream.WriteLine("@End")
            Return True

        Catch ex As Exception
            Return False
        Finally
            If Not (outStream Is Nothing) Then
                Try
                    outStream.Close()
                Catch exp As Exception
                End Try
                outStream = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' To create export package data for SMIME of Abbr
    ''' </summary>
    ''' <param name="oAbbrCollection">CAbbrCollection</param>
    ''' <returns>True:success, false:failure</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, _
                                            ByVal OapMinor As String, _
                                            ByVal inProductName As String, _
                                            ByVal fileName As String, _
                                            ByVal SMimeList As DataObjectV41.Device.Address.Parameter.CSMimeSettingList, _
                                            ByVal oAbbrCollection As DataObjectV41.Device.Address.CAbbrCollection, _
                                            ByRef htIDTable As Hashtable) As Boolean

        ' Walks SMimeList in list order and writes one S/MIME record for each "Abbr" entry whose
        ' AddressNo finds an abbreviation. htIDTable maps each 1-based output position to that
        ' AbbrNo. If the list has two entries for the same number, two records are written.
        Dim cntOutput As Integer = 0
        Dim dataHeader As DataHeader
        Dim fileHeader As FileHeader
        Dim outStream As System.IO.StreamWriter = Nothing
        Dim abbr As DataObjectV41.Device.Address.CAbbr
        Dim id As Integer
        Dim addressNo As String = ""

        Try

            fileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)
            htIDTable = New Hashtable()

            outStream = New System.IO.StreamWriter(fileName, False)
            outStream.WriteLine(fileHeader.GetLine)
            outStream.WriteLine(dataHeader.GetLine)
            outStream.WriteLine(DataObjectV41.Device.Address.CAbbr.GetSmimePackageHeader)

            Dim cnt As Integer = 0
            For i As Integer = 0 To SMimeList.Count - 1
                ' Entries with any other AddressType, and entries whose abbreviation number is not
                ' in oAbbrCollection, produce no record and take no position.
                If SMimeList(i).AddressType = "Abbr" Then
                    abbr = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)
                    If abbr IsNot Nothing Then
                        ' The list entry's certificate bytes are stored on the abbreviation as hex
                        ' before its record is built. This value stays on the object in
                        ' oAbbrCollection after the method returns.
                        abbr.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
                        outStream.WriteLine(normalizedForPackageData(abbr.GetSmimePackageDataRecord))
                        cntOutput += 1
                        htIDTable(cntOutput) = abbr.AbbrNo
                    End If
                End If
            Next

            outStream.WriteLine("@End")
            Return True

        Catch ex As Exception
            Return False
        Finally
            If Not (outStream Is Nothing) Then
                Try
                    outStream.Close()
                Catch exp As Exception
                End Try
                outStream = Nothing
            End If
        End Try

    End Function


#End Region

End Class
End Namespace
