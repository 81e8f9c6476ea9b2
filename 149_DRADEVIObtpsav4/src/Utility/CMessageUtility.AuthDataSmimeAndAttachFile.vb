' Moves data between device XML messages, local binary files and package-data text files. The Set
' methods parse an XML string and read a local file of fixed or capped size. They convert its
' bytes with byteArrayToHexString and store the hex text, plus fields taken from the XML, on a
' user-auth, address or program-key object. The MakeAttachDataFile methods go the other way: they
' decode hex, raw or Base64 data, write it to a file and report its byte count. The package-data
' methods write a text file of header lines, records and "@End" from a collection, filling a
' hashtable that maps numeric IDs to names. Exceptions inside the Try blocks are caught, so
' callers see failure as a False result or as fields left unchanged, while XML that fails to parse
' throws to the caller.
Option Strict On
Option Explicit On

Imports System.Text
Imports System.IO
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Auth"
        Public Shared Function SetAuthData(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal userInfo As Device.UserAuth.CUserInfo) As Integer
            Dim ret As Integer
            Dim fileSize As Integer
            Dim byteAbbr() As Byte
            Dim nsmgr As XmlNamespaceManager
            Dim fs As FileStream = Nothing
            ' LoadXml runs before any Try, so a malformed message throws to the caller and no
            ' field of userInfo is touched.
            Dim x_doc As XmlDocument = New XmlDocument

            ' XMLオブジェクトに読み込み
            x_doc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(x_doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The XPath strings carry no prefix, so they match only elements outside any
            ' namespace. A missing node makes .Value throw, and the catch stops at that field:
            ' fields already read keep their new values and the rest stay as they were. For
            ' example, without DeviceAuthMethod only AuthNo changes.
            Try
                userInfo.UserAuthData.AuthNo = x_doc.SelectSingleNode("//AuthNo/text()").Value
                userInfo.UserAuthData.DeviceAuthMethod = x_doc.SelectSingleNode("//DeviceAuthMethod/text()").Value
                userInfo.UserAuthData.CardType = x_doc.SelectSingleNode("//CardType/text()").Value
            Catch ex As Exception

            End Try

            ' The byte length of the auth file depends on the AuthDataType already set on
            ' userInfo, since the XML reads above do not change it. A type not listed here leaves
            ' fileSize at 0.
            Select Case userInfo.UserAuthData.AuthDataType
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                    fileSize = 376
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                    fileSize = 8
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                    fileSize = 4
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    fileSize = 272
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                    fileSize = 272
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                    fileSize = 272
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                    fileSize = 16
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                    fileSize = 16
            End Select


            Try
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                ' The buffer is exactly fileSize bytes, e.g. 8 for Felica gives indexes 0 to 7.
                ' With fileSize 0 the bounds 0 To -1 give an empty array.
                ReDim byteAbbr(0 To fileSize - 1)   'モード毎に切り替え

                ' The count returned by Read is not checked, so a file shorter than fileSize
                ' leaves the tail of the buffer as zeros, which are still converted. Bytes past
                ' fileSize in a longer file are ignored.
                fs.Read(byteAbbr, 0, fileSize)
                userInfo.UserAuthData.AuthData = byteArrayToHexString(byteAbbr)

                ' The same hex text is copied into the one type-specific property that matches
                ' AuthDataType, so AuthData and that property agree. The other type-specific
                ' properties keep their old values.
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
                End Select

            Catch ex As Exception
                ' A missing or unreadable file ends here, with AuthData and the type-specific
                ' property unchanged.
                Exit Try
            Finally
                ' Close has its own Try so that a failure while closing cannot escape the Finally
                ' block.
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function
#End Region

#Region "Function"
        ''' <summary>
        ''' Loads an S/MIME certificate file of at most 8 KB into the address entry of abbr,
        ''' together with three address fields from the message.
        ''' </summary>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As CAbbr) As Integer
            Dim ret As Integer
            Dim fileSize As Integer
            Dim byteAbbr() As Byte
            Dim nsmgr As XmlNamespaceManager
            Dim fs As FileStream = Nothing
            Dim x_doc As XmlDocument = New XmlDocument
            Dim readSize As Integer
            Dim hexData As String

            fileSize = 8 * 1024 'Smime=8Kbyte

            ' ' XMLオブジェクトに読み込み
            x_doc.LoadXml(xmlMessage)

            ' 'XMLオブジェクトの名前空間マネージャーの設定
            nsmgr = New XmlNamespaceManager(x_doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As Exception

            End Try

            Try
                fs = New FileStream(fileName, FileMode.Open)
                ' Allocates fileSize + 1 bytes (indexes 0 to 8192), but only fileSize bytes are
                ' requested from Read. The next ReDim trims the buffer to what was actually read.
                ReDim byteAbbr(0 To fileSize)   'モード毎に切り替え

                readSize = fs.Read(byteAbbr, 0, fileSize)
                ' Shrinks the buffer to the bytes read, e.g. a 1500-byte certificate gives indexes
                ' 0 to 1499. Bytes past 8192 in a larger file are never read.
                ReDim Preserve byteAbbr(0 To readSize - 1)
                hexData = byteArrayToHexString(byteAbbr)
                ' The certificate is stored twice: as hex text on AddressInfo and as the trimmed
                ' byte array on SmimeSetting.
                abbr.SendConfiguration.AddressInfo.CertificationData = hexData
                abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = byteAbbr
                ' The address fields are read after the certificate is stored. A missing
                ' AddressType, AddressNo or AddressKind node therefore leaves the new certificate
                ' in place with the address fields only partly updated.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = x_doc.SelectSingleNode("//AddressType/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = x_doc.SelectSingleNode("//AddressNo/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = x_doc.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As Exception
                Exit Try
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
        ''' Same steps as the CAbbr overload, writing into the AddressInfo of a program key instead.
        ''' </summary>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal prg As CProgramKey) As Integer
            Dim ret As Integer
            Dim fileSize As Integer
            Dim byteAbbr() As Byte
            Dim nsmgr As XmlNamespaceManager
            Dim fs As FileStream = Nothing
            Dim x_doc As XmlDocument = New XmlDocument
            Dim readSize As Integer
            Dim hexData As String

            fileSize = 8 * 1024 'Smime=8Kbyte

            ' ' XMLオブジェクトに読み込み
            x_doc.LoadXml(xmlMessage)

            ' 'XMLオブジェクトの名前空間マネージャーの設定
            nsmgr = New XmlNamespaceManager(x_doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As Exception

            End Try

            Try
                ' FileMode.Open needs an existing file; a missing one throws, is caught below and
                ' leaves prg unchanged.
                fs = New FileStream(fileName, FileMode.Open)
                ReDim byteAbbr(0 To fileSize)   'モード毎に切り替え

                readSize = fs.Read(byteAbbr, 0, fileSize)
                ReDim Preserve byteAbbr(0 To readSize - 1)
                hexData = byteArrayToHexString(byteAbbr)
                prg.SendConfiguration.AddressInfo.CertificationData = hexData
                prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = byteAbbr
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = x_doc.SelectSingleNode("//AddressType/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = x_doc.SelectSingleNode("//AddressNo/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = x_doc.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As Exception
                Exit Try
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
        ''' Loads at most 8 KB of photo data for an address entry. Unlike the S/MIME loaders it
        ''' selects nothing from the message, but a malformed message still throws from LoadXml.
        ''' </summary>
        Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As CAbbr) As Integer
            Dim ret As Integer
            Dim fileSize As Integer
            Dim byteAbbr() As Byte
            Dim nsmgr As XmlNamespaceManager
            Dim fs As FileStream = Nothing
            Dim x_doc As XmlDocument = New XmlDocument
            Dim readSize As Integer
            Dim hexData As String

            fileSize = 8 * 1024 'Photo=8Kbyte

            ' ' XMLオブジェクトに読み込み
            x_doc.LoadXml(xmlMessage)

            ' 'XMLオブジェクトの名前空間マネージャーの設定
            nsmgr = New XmlNamespaceManager(x_doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try

                fs = New FileStream(fileName, FileMode.Open)
                ReDim byteAbbr(0 To fileSize)   'モード毎に切り替え

                readSize = fs.Read(byteAbbr, 0, fileSize)
                ReDim Preserve byteAbbr(0 To readSize - 1)
                hexData = byteArrayToHexString(byteAbbr)

                abbr.SendConfiguration.AddressInfo.PhotoData = hexData
                ' PhotoSize is the decimal count of bytes actually read, e.g. a 5000-byte file
                ' gives "5000" and a 10000-byte file gives "8192".
                abbr.SendConfiguration.AddressInfo.PhotoSize = readSize.ToString
                ' The edit flag is set last, so it becomes Modified only after the file was read
                ' and both photo fields were written.
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Modified
            Catch ex As Exception
                Exit Try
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
        ''' Repeats the S/MIME loading for a Device.Address.CProgramKey named by its full type. The
        ''' data path and the partial-update behaviour are the same as in SetAbbrSmime.
        ''' </summary>
        Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal programKey As Device.Address.CProgramKey) As Integer

            Dim ret As Integer
            Dim fileSize As Integer
            Dim byteAbbr() As Byte
            Dim nsmgr As XmlNamespaceManager
            Dim fs As FileStream = Nothing
            Dim x_doc As XmlDocument = New XmlDocument
            Dim readSize As Integer
            Dim hexData As String

            fileSize = 8 * 1024 'Smime=8Kbyte

            ' ' XMLオブジェクトに読み込み
            x_doc.LoadXml(xmlMessage)

            ' 'XMLオブジェクトの名前空間マネージャーの設定
            nsmgr = New XmlNamespaceManager(x_doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
            Catch ex As Exception

            End Try

            Try
                fs = New FileStream(fileName, FileMode.Open)
                ReDim byteAbbr(0 To fileSize)   'モード毎に切り替え

                readSize = fs.Read(byteAbbr, 0, fileSize)
                ReDim Preserve byteAbbr(0 To readSize - 1)
                hexData = byteArrayToHexString(byteAbbr)
                programKey.SendConfiguration.AddressInfo.CertificationData = hexData
                programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = byteAbbr

                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = x_doc.SelectSingleNode("//AddressType/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = x_doc.SelectSingleNode("//AddressNo/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = x_doc.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As Exception
                Exit Try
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
        ''' Rebuilds the page-name list of ProgramPageNameInf from the message and returns True once
        ''' every ProgramPageName element has been added.
        ''' </summary>
        Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramPageNameInf As CProgramPageNameInf) As Boolean
            Dim nsmgr As XmlNamespaceManager
            Dim oPrgPageName As CProgramPageName
            Dim x_node As XmlNode
            Dim x_nodeList As XmlNodeList
            Dim x_doc As XmlDocument = New XmlDocument
            Dim x_docPrgPage As XmlDocument
            Dim XmlMsg As String

            ' ' XMLオブジェクトに読み込み
            x_doc.LoadXml(xmlMessage)

            ' 'XMLオブジェクトの名前空間マネージャーの設定
            nsmgr = New XmlNamespaceManager(x_doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            x_docPrgPage = New XmlDocument
            XmlMsg = ""
            ' Any exception, such as a missing ProgramKeyPerPage or Index text node, is caught,
            ' and the function then falls through to return False, the default value of a Boolean
            ' function.
            Try

                '一覧用項目
                ProgramPageNameInf.ProgramKeyPerPage = x_doc.SelectSingleNode("//ProgramKeyPerPage/text()").Value

                x_node = x_doc.SelectSingleNode("//ProgramPageNameList")
                ' Without a ProgramPageNameList element the existing list is kept, although
                ' ProgramKeyPerPage has already been overwritten.
                If x_node Is Nothing = True Then
                    Return False
                End If

                Dim iCounter As Integer = 0
                ProgramPageNameInf.ProgramPageNameList = Nothing
                ' The old list is replaced before any entry is parsed, so a failure partway
                ' through leaves a new list holding only the entries read so far.
                ProgramPageNameInf.ProgramPageNameList = New CProgramPageNameList

                ' Searches the whole document, not only under ProgramPageNameList. The exact name
                ' test does not match the ProgramPageNameList element itself.
                x_nodeList = x_doc.SelectNodes("//ProgramPageName")
                For Each xNode As XmlNode In x_nodeList
                    oPrgPageName = New CProgramPageName
                    oPrgPageName.SetDefault(False)  'elements空作成       

                    ' Each entry is loaded into its own document so that the //Index and //Name
                    ' queries below see only this entry. Run on x_doc, they would return the first
                    ' match in the whole message.
                    x_docPrgPage.LoadXml(xNode.OuterXml)

                    oPrgPageName.Index = x_docPrgPage.SelectSingleNode("//Index/text()").Value

                    ' An entry with no Name text, which includes an empty Name element, is marked
                    ' Deleted with an empty name and IsEntry left at its SetDefault value. An
                    ' entry with text is marked Modified and IsEntry True.
                    If x_docPrgPage.SelectSingleNode("//Name/text()") Is Nothing = False Then
                        oPrgPageName.Name = x_docPrgPage.SelectSingleNode("//Name/text()").Value
                        oPrgPageName.IsEntry = True
                        oPrgPageName.EditFlag = CEnumDefine.EEditFlag.Modified
                    Else
                        oPrgPageName.Name = ""
                        oPrgPageName.EditFlag = CEnumDefine.EEditFlag.Deleted
                    End If

                    ProgramPageNameInf.ProgramPageNameList.Add(oPrgPageName)
                    iCounter += 1
                Next
                Return True
            Catch ex As Exception
                x_node = Nothing
            Finally
            End Try

        End Function
#End Region

#Region "Attach"
        ''' <summary>
        ''' Writes the bytes that hexStringToByteArray decodes from the string to fileName,
        ''' replacing any existing file, and returns True on success.
        ''' </summary>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean
            Dim byteAttachData() As Byte
            Dim fs As FileStream = Nothing

            Try
                byteAttachData = hexStringToByteArray(strAttachData)
                ' outDataSize is set before the file is opened, so it holds the decoded length
                ' even when opening or writing fails and False is returned.
                outDataSize = byteAttachData.Length

                ' FileMode.Create truncates an existing file or creates a new one.
                fs = New FileStream(fileName, FileMode.Create)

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
        ''' Same as the hex overload, but writes the given bytes as they are. A Nothing array throws
        ''' at .Length and yields False with outDataSize unchanged.
        ''' </summary>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal byteAttachData As Byte(), ByRef outDataSize As Integer) As Boolean
            Dim fs As FileStream = Nothing

            Try
                outDataSize = byteAttachData.Length

                fs = New FileStream(fileName, FileMode.Create)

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
        ''' Writes Base64-encoded icon data to fileName as raw bytes.
        ''' </summary>
        Public Shared Function MakeAttachDataFile_IconData(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean
            Dim fs As FileStream = Nothing
            Dim ms As MemoryStream
            Dim iBytes() As Byte

            ' Decoding happens outside the Try, so invalid Base64 throws a FormatException to the
            ' caller instead of returning False. A 4-character Base64 string without padding
            ' decodes to 3 bytes, giving outDataSize 3.
            ms = New System.IO.MemoryStream(System.Convert.FromBase64String(strAttachData))
            iBytes = ms.ToArray()

            Try
                outDataSize = iBytes.Length

                fs = New FileStream(fileName, FileMode.Create)

                fs.Write(iBytes, 0, iBytes.Length)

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

#End Region

#Region "MakeTrackPackageData"
        ''' <summary>
        ''' 手動生成GetUserInfoResponse用PackageData生成 (20091029現在　使いません)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                                    ByVal oTrackInfoCollection As Device.UserAuth.CTrackInfoCollection, ByRef htIDTable As System.Collections.Hashtable) As Boolean
            ' Written track records are numbered from 1 in output order, and each number maps to
            ' the track's TrackName in htIDTable.
            Dim iCounter As Integer = 0

            Dim sr As StreamWriter = Nothing

            Try
                Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim oDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)
                ' htIDTable is ByRef and replaced here, so the caller's old table is discarded
                ' even if writing fails later.
                htIDTable = New Hashtable

                ' Append is False, so an existing file is overwritten. The file starts with three
                ' lines: file header, data header and the CTrackInfo column header.
                sr = New StreamWriter(fileName, False)

                'FileHeader
                sr.WriteLine(oFileHeader.GetLine())
                'DataHeader
                sr.WriteLine(oDataHeader.GetLine())
                'DataHeader
                sr.WriteLine(DataObjectV53.Device.UserAuth.CTrackInfo.GetPackageHeader())

                ' Only Appended and NotRegistered tracks are written, with
                ' GetPackageDataRecord(True) and (False) respectively. Other flags are skipped and
                ' get no number, e.g. flags Appended, Modified, NotRegistered give keys 1 and 2.
                For Each user As Device.UserAuth.CTrackInfo In oTrackInfoCollection
                    If user.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        sr.WriteLine(normalizedForPackageData(user.GetPackageDataRecord(True)))
                        iCounter += 1
                        htIDTable.Item(iCounter) = user.TrackSetting.TrackName
                    ElseIf user.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                        sr.WriteLine(normalizedForPackageData(user.GetPackageDataRecord(False)))
                        iCounter += 1
                        htIDTable.Item(iCounter) = user.TrackSetting.TrackName
                    End If
                Next

                ' The "@End" line closes the record section. An exception before it leaves the
                ' file without it, and False is returned.
                sr.WriteLine("@End")



                Return True
            Catch ex As Exception
                Return False
            Finally
                If sr IsNot Nothing Then
                    Try
                        sr.Close()
                    Catch ex As Exception
                    End Try
                    sr = Nothing
                End If
            End Try


        End Function

        Public Shared Function MakeUserPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String,
                                                    ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection, ByRef htIDTable As System.Collections.Hashtable) As Boolean
            ' iCounter carries the ID key between steps. TryParse overwrites it, and the 1 to 1000
            ' loops leave it at the free ID they found, or at 1001 when none is free.
            Dim iCounter As Integer = 0
            Dim sr As StreamWriter = Nothing

            Try
                Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim oDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)
                htIDTable = New Hashtable

                sr = New StreamWriter(fileName, False)

                'FileHeader
                sr.WriteLine(oFileHeader.GetLine())
                'DataHeader
                sr.WriteLine(oDataHeader.GetLine())
                'DataHeader
                sr.WriteLine(DataObjectV53.Device.UserAuth.CUserInfo.GetPackageHeader)

                'make Hash table for ID provisional setting
                For Each user As Device.UserAuth.CUserInfo In oUserInfoCollection
                    ' The first pass reserves the AuthNo of every NotRegistered user before any
                    ' Appended user is placed. An Appended user earlier in the collection
                    ' therefore cannot take an ID that a later NotRegistered user owns. A
                    ' non-numeric AuthNo reserves nothing, and a duplicate AuthNo keeps the last
                    ' name.
                    If user.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then      '{{{2018/03/30 PJ-MSU対応 CHG START
                        If Integer.TryParse(user.AuthUserSetting.AuthNo, iCounter) Then
                            htIDTable.Item(iCounter) = user.AuthUserSetting.UserName
                        End If
                    End If
                Next

                ' The second pass writes records in collection order. NotRegistered users are
                ' written as they are, while each Appended user gets an ID that is added to
                ' htIDTable, so later Appended users avoid it.
                For Each user As Device.UserAuth.CUserInfo In oUserInfoCollection
                    If user.EditFlag = CEnumDefine.EEditFlag.Appended Then      '{{{2018/03/30 PJ-MSU対応 CHG START
                        Dim iTmpID As Integer = -1
                        '新規登録するユーザー
                        If Integer.TryParse(user.AuthUserSetting.AuthNo, iTmpID) AndAlso iTmpID >= 1 Then
                            ' When the requested ID is already taken, the first free key from 1 up
                            ' is used and the record is written with True. E.g. NotRegistered IDs
                            ' 1 and 2 plus an Appended user asking for 2 give key 3. If 1 to 1000
                            ' are all taken, no record is written and the name is stored at 1001.
                            If htIDTable.ContainsKey(iTmpID) Then
                                For iCounter = 1 To 1000 Step 1
                                    If htIDTable.ContainsKey(iCounter) = False Then
                                        sr.WriteLine(normalizedForPackageData(user.GetPackageDataRecord(True)))
                                        Exit For
                                    End If
                                Next
                            Else
                                ' A free requested ID is kept: the record is written with False
                                ' and the name is stored under that ID, e.g. AuthNo "5" gives key
                                ' 5.
                                sr.WriteLine(normalizedForPackageData(user.GetPackageDataRecord(False)))
                                iCounter = iTmpID
                            End If
                        Else
                            ' For an AuthNo that is not a number or is below 1, the record is
                            ' written with True before the search. The first free key from 1 then
                            ' takes the name, and the assignment after the If stores it again at
                            ' the same key.
                            sr.WriteLine(normalizedForPackageData(user.GetPackageDataRecord(True)))
                            For iCounter = 1 To 1000 Step 1
                                If htIDTable.ContainsKey(iCounter) = False Then
                                    htIDTable.Item(iCounter) = user.AuthUserSetting.UserName
                                    Exit For
                                End If
                            Next
                        End If

                        ' Records the Appended user's name at the key left in iCounter by
                        ' whichever branch ran.
                        htIDTable.Item(iCounter) = user.AuthUserSetting.UserName
                    ElseIf user.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then      '{{{2018/03/30 PJ-MSU対応 CHG END
                        sr.WriteLine(normalizedForPackageData(user.GetPackageDataRecord(False)))
                    End If
                Next

                ' Closes the record section. The file is complete only when True is returned.
                sr.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If sr IsNot Nothing Then
                    Try
                        sr.Close()
                    Catch ex As Exception
                    End Try
                    sr = Nothing
                End If
            End Try


        End Function
#End Region


    End Class
End Namespace
