' Fills device data objects from an XML request message plus a binary file, and writes binary
' attachment files and text package-data files. The Set* methods load the XML, open the file named
' by fileName, convert its bytes to hex text with byteArrayToHexString, and copy the result and a
' few XML text values onto the object passed in. The MakeAttachDataFile methods turn hex or Base64
' text (or raw bytes) into a file and report its size through outDataSize. MakeTrackPackageData
' and MakeUserPackageData write a file header line, a data-type header line, a CSV header line,
' one record per edited item and a closing "@End" line. Both fill a Hashtable that maps the
' numbers they assign to names.
#Region " Imports "

Imports System.Xml
Imports DRADEVIO.BT23.Util
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Collections.Generic
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataConvertV54
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

#End Region

Namespace Utility
    Partial Public Class CMessageUtility

#Region "SetAuthData"
        ''' <summary>
        ''' Reads the user's authentication data from fileName into userInfo.UserAuthData. The
        ''' number of bytes read depends on AuthDataType. The bytes are stored as hex text both in
        ''' AuthData and in the type-specific property for that type. All exceptions after the XML
        ''' is loaded are caught silently, so callers see partial updates rather than errors.
        ''' </summary>
        Public Shared Function SetAuthData(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal userInfo As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo) As Integer

            Dim SET_SIZE As Integer
            Dim bufFile As Byte()
            Dim fs As System.IO.FileStream = Nothing
            Dim xdoc As New XmlDocument() ' XmlDocumentオブジェクトの作成
            Dim xnm As XmlNamespaceManager
            ' With no resolver, the document does not fetch external resources such as DTDs while
            ' loading. LoadXml runs outside any Try, so malformed XML throws to the caller.
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)
            xnm = New XmlNamespaceManager(xdoc.NameTable)
            xnm.AddNamespace("m", MessageNamespace)

            ''Device.UserAuthn.AuthUserSettingの設定
            Try
                ' SelectSingleNode returns Nothing when an element or its text is absent, and
                ' .Value then throws. The empty Catch swallows that, so a missing AuthNo also
                ' leaves DeviceAuthMethod and CardType unset.
                userInfo.UserAuthData.AuthNo = xdoc.SelectSingleNode("//AuthNo/text()").Value
                userInfo.UserAuthData.DeviceAuthMethod = xdoc.SelectSingleNode("//DeviceAuthMethod/text()").Value
                userInfo.UserAuthData.CardType = xdoc.SelectSingleNode("//CardType/text()").Value
            Catch ex As Exception
            End Try

            ' Picks the fixed byte length for the selected card or biometric type. For example,
            ' FELICA reads 8 bytes, which become 16 hex characters. A type matching no Case leaves
            ' SET_SIZE at 0, so the buffer below is empty and nothing is read.
            Select Case userInfo.UserAuthData.AuthDataType
                Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.BIOMETRIC
                    SET_SIZE = 376
                Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FELICA
                    SET_SIZE = 8
                Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MIFARE
                    SET_SIZE = 4
                Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    SET_SIZE = 272
                Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FCFCAMPUS
                    SET_SIZE = 272
                Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.SSFC
                    SET_SIZE = 272
                Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LEGICPID
                    SET_SIZE = 16
                Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MIFAREPID
                    SET_SIZE = 16
            End Select

            Try
                ' The file is opened read-only and other readers may share it. A missing file
                ' throws here, the exception is caught, and userInfo keeps its previous AuthData
                ' values.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                ' ReDim with upper bound SET_SIZE - 1 gives exactly SET_SIZE bytes. A single Read
                ' fills them, and any bytes it does not fill (for a shorter file) stay zero and
                ' are still converted.
                ReDim bufFile(SET_SIZE - 1)
                fs.Read(bufFile, 0, SET_SIZE)

                userInfo.UserAuthData.AuthData = byteArrayToHexString(bufFile)
                ' This Select mirrors the size Select above, so each type gets its hex string in
                ' its own property. A type with no Case keeps only the generic AuthData.
                Select Case userInfo.UserAuthData.AuthDataType
                    Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.BIOMETRIC
                        userInfo.UserAuthData.AuthDataBio = userInfo.UserAuthData.AuthData
                    Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FELICA
                        userInfo.UserAuthData.AuthDataFelica = userInfo.UserAuthData.AuthData
                    Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MIFARE
                        userInfo.UserAuthData.AuthDataMifare = userInfo.UserAuthData.AuthData
                    Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        userInfo.UserAuthData.AuthDataFcfGeneric = userInfo.UserAuthData.AuthData
                    Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FCFCAMPUS
                        userInfo.UserAuthData.AuthDataFcfCampus = userInfo.UserAuthData.AuthData
                    Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.SSFC
                        userInfo.UserAuthData.AuthDataSsfc = userInfo.UserAuthData.AuthData
                    Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LEGICPID
                        userInfo.UserAuthData.AuthDataLegicPid = userInfo.UserAuthData.AuthData
                    Case DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MIFAREPID
                        userInfo.UserAuthData.AuthDataMifarePid = userInfo.UserAuthData.AuthData
                End Select

            Catch ex As Exception
            Finally
                ' Closing in Finally releases the file handle on both success and failure. Errors
                ' from Close itself are ignored.
                If (fs IsNot Nothing) Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function
#End Region

#Region "SetAbbrSmime"
        ''' <summary>
        ''' Loads an S/MIME certificate file of at most 8192 bytes into the CAbbr address entry. It
        ''' stores the certificate as hex text and as raw bytes, then copies AddressType, AddressNo
        ''' and AddressKind from the XML onto its SmimeSetting.
        ''' </summary>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr) As Integer

            Dim SET_SIZE As Integer
            Dim bufCertData As Byte()
            Dim fs As System.IO.FileStream = Nothing
            Dim xdoc As New XmlDocument() ' XmlDocumentオブジェクトの作成
            Dim xnm As XmlNamespaceManager
            Dim bufSize As Integer
            Dim strCertData As String
            SET_SIZE = 8192
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)
            xnm = New XmlNamespaceManager(xdoc.NameTable)
            xnm.AddNamespace("m", MessageNamespace)

            ''Device.Address.Abbr.AddressInfoの設定

            Try
                ' FileMode.Open with no access argument requests read/write access. A missing file
                ' throws, which the Catch below swallows, leaving abbr unchanged.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ' ReDim with bound SET_SIZE allocates 8193 bytes, but Read is asked for at most
                ' 8192. The buffer is then cut to the count actually read.
                ReDim bufCertData(SET_SIZE)
                bufSize = fs.Read(bufCertData, 0, SET_SIZE)
                ' ReDim Preserve keeps only the bytes read. For example, a 1500-byte certificate
                ' gives bufSize 1500, an array of 1500 bytes and a 3000-character hex string. An
                ' empty file gives bufSize 0 and an empty array.
                ReDim Preserve bufCertData(bufSize - 1)
                strCertData = byteArrayToHexString(bufCertData)

                ' The same certificate is kept in two forms: hex text on AddressInfo and the raw
                ' byte array on SmimeSetting.
                abbr.SendConfiguration.AddressInfo.CertificationData = strCertData
                abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = bufCertData

                ' These XML reads run after the certificate is stored. A missing element throws
                ' and stops the remaining fields, but the certificate stays assigned.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xdoc.SelectSingleNode("//AddressType/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xdoc.SelectSingleNode("//AddressNo/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xdoc.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As Exception
            Finally
                If (fs IsNot Nothing) Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Overload that applies the same certificate-loading steps to a CProgramKey instead of a
        ''' CAbbr, writing to its SendConfiguration.AddressInfo.
        ''' </summary>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal prg As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey) As Integer

            Dim SET_SIZE As Integer
            Dim bufCertData As Byte()
            Dim fs As System.IO.FileStream = Nothing
            Dim xdoc As New XmlDocument() ' XmlDocumentオブジェクトの作成
            Dim xnm As XmlNamespaceManager
            Dim bufSize As Integer
            Dim strCertData As String
            SET_SIZE = 8192
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)
            xnm = New XmlNamespaceManager(xdoc.NameTable)
            xnm.AddNamespace("m", MessageNamespace)

            ''Device.Address.ProgramKey.AddressInfoの設定

            Try
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ReDim bufCertData(SET_SIZE)
                bufSize = fs.Read(bufCertData, 0, SET_SIZE)
                ReDim Preserve bufCertData(bufSize - 1)
                strCertData = byteArrayToHexString(bufCertData)

                prg.SendConfiguration.AddressInfo.CertificationData = strCertData
                prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = bufCertData

                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xdoc.SelectSingleNode("//AddressType/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xdoc.SelectSingleNode("//AddressNo/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xdoc.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As Exception
            Finally
                If (fs IsNot Nothing) Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function
#End Region

#Region "SetAbbrPhoto"
        ''' <summary>
        ''' Loads a photo file of at most 8192 bytes into the CAbbr address entry as hex text. It
        ''' records the byte count and marks the photo as registered.
        ''' </summary>
        Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr) As Integer

            Dim SET_SIZE As Integer
            Dim bufPhotoData As Byte()
            Dim fs As System.IO.FileStream = Nothing
            Dim xdoc As New XmlDocument() ' XmlDocumentオブジェクトの作成
            Dim xnm As XmlNamespaceManager
            Dim bufSize As Integer
            Dim strCertData As String
            SET_SIZE = 8192
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)
            xnm = New XmlNamespaceManager(xdoc.NameTable)
            xnm.AddNamespace("m", MessageNamespace)

            ''Device.Address.Abbr.AddressInfoの設定

            Try
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ReDim bufPhotoData(SET_SIZE)
                bufSize = fs.Read(bufPhotoData, 0, SET_SIZE)
                ' Trims the 8193-byte buffer to the bytes actually read, so PhotoData holds only
                ' file content.
                ReDim Preserve bufPhotoData(bufSize - 1)
                strCertData = byteArrayToHexString(bufPhotoData)

                abbr.SendConfiguration.AddressInfo.PhotoData = strCertData
                ' PhotoSize is the byte count in decimal text, not the hex length. A 4000-byte
                ' photo gives PhotoSize "4000" and a PhotoData string of 8000 characters.
                abbr.SendConfiguration.AddressInfo.PhotoSize = bufSize.ToString
                ' Marking the photo Registered happens only after the data is set. A failed open
                ' or read skips it, leaving the previous flag.
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered

            Catch ex As Exception
            Finally
                If (fs IsNot Nothing) Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function
#End Region

        ''' <summary>
        ''' Same steps as the CProgramKey overload of SetAbbrSmime. It reads at most 8192
        ''' certificate bytes, stores them as hex and raw bytes, then copies the three address
        ''' fields from the XML.
        ''' </summary>
        Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal programKey As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey) As Integer

            Dim SET_SIZE As Integer
            Dim bufCertData As Byte()
            Dim fs As System.IO.FileStream = Nothing
            Dim xdoc As New XmlDocument() ' XmlDocumentオブジェクトの作成
            Dim xnm As XmlNamespaceManager
            Dim bufSize As Integer
            Dim strCertData As String
            SET_SIZE = 8192
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)
            xnm = New XmlNamespaceManager(xdoc.NameTable)
            xnm.AddNamespace("m", MessageNamespace)

            ''Device.Address.ProgramKey.AddressInfoの設定

            Try
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ReDim bufCertData(SET_SIZE)
                bufSize = fs.Read(bufCertData, 0, SET_SIZE)
                ' An empty file leaves bufSize at 0, so the preserved array becomes empty and the
                ' hex string is built from no bytes.
                ReDim Preserve bufCertData(bufSize - 1)
                strCertData = byteArrayToHexString(bufCertData)

                programKey.SendConfiguration.AddressInfo.CertificationData = strCertData
                programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = bufCertData

                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xdoc.SelectSingleNode("//AddressType/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xdoc.SelectSingleNode("//AddressNo/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xdoc.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As Exception
            Finally
                If (fs IsNot Nothing) Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

#Region " プログラムキーページ名 情報をセット          SetProgramPageNameInf    IN:xmlMessage,MessageNamespace     OUT:ProgramPageNameInf "

        ''' <summary>
        ''' プログラムキーページ名 情報をセット
        ''' </summary>
        ''' <param name="xmlMessage">Request用XML電文</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="ProgramPageNameInf">プログラムキーページ名 情報</param>
        Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String, _
                                               ByRef ProgramPageNameInf As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter.CProgramPageNameInf _
                                               ) As Boolean

            Dim xdoc As New XmlDocument() ' XmlDocumentオブジェクトの作成
            Dim xnm As XmlNamespaceManager ' NamespaceManagerオブジェクト

            ' Turning off the resolver keeps LoadXml from fetching external resources. Malformed
            ' XML still throws to the caller because this load is outside the Try.
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage) ' XMLメッセージ電文をロード
            xnm = New XmlNamespaceManager(xdoc.NameTable) ' NamespaceManagerオブジェクトの作成
            xnm.AddNamespace("m", MessageNamespace) ' NamespaceManagerオブジェクトの初期化

            ' ProgramPageNameList要素内の情報を参照するための XmlDocumentオブジェクト を作成
            Dim xdocList As New XmlDocument() ' XmlDocumentオブジェクトの作成

            Dim programPageName As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter.CProgramPageName ' プログラムキーページ名 情報
            Dim xmlnode As XmlNode

            Dim listitem As String = "" ' キーアサイン情報
            ' "//ProgramPageName"の要素数だけ繰り返し
            Dim listCount As Integer

            Dim programPageNameListCollection As System.Xml.XmlNodeList
            Try

                ' A missing ProgramKeyPerPage text node throws here, and the Catch makes the
                ' method return False before any list is built.
                ProgramPageNameInf.ProgramKeyPerPage = xdoc.SelectSingleNode("//ProgramKeyPerPage/text()").Value

                ' When no ProgramPageNameList element exists, the method returns False and the
                ' existing ProgramPageNameList is left untouched.
                xmlnode = xdoc.SelectSingleNode("//ProgramPageNameList") ' //ProgramPageNameList/ProgramPageName
                If xmlnode Is Nothing Then
                    Return False
                End If

                listCount = 0

                ' Listの初期化
                ProgramPageNameInf.ProgramPageNameList = Nothing
                ' The list is replaced rather than cleared, so after a True return it holds only
                ' the entries parsed from this message.
                ProgramPageNameInf.ProgramPageNameList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter.CProgramPageNameList 'サービス情報を初期化

                ' The path "//ProgramPageName" matches these elements anywhere in the document,
                ' not only inside ProgramPageNameList.
                programPageNameListCollection = xdoc.SelectNodes("//ProgramPageName")

                For Each node As XmlNode In programPageNameListCollection
                    programPageName = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter.CProgramPageName
                    ' キーアサインを「未割り当て」にする
                    programPageName.SetDefault(False)
                    ' Each node is reloaded into its own document so that the "//Index" and
                    ' "//Name" searches below see only that entry and not siblings. xdocList is
                    ' reused, and each LoadXml replaces its previous content.
                    xdocList.LoadXml(node.OuterXml) ' XMLノード内の情報をロード

                    ' Index is required. A page entry without Index text throws, and the method
                    ' returns False with the list holding only the entries added before it.
                    programPageName.Index = xdocList.SelectSingleNode("//Index/text()").Value ' キーアサイン情報
                    ' An empty or missing Name element counts as no name. For example, <Name/> has
                    ' no text node, so that page gets Name "" and the NotRegistered flag.
                    If xdocList.SelectSingleNode("//Name/text()") IsNot Nothing Then
                        ' サービス情報が存在する場合
                        programPageName.Name = xdocList.SelectSingleNode("//Name/text()").Value
                        programPageName.IsEntry = True '登録

                        ' 編集フラグを"Request"にする
                        programPageName.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        ' サービス情報が存在しない場合
                        programPageName.Name = ""
                        ' 編集フラグを"Remove"にする
                        programPageName.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End If

                    ' Listに追加
                    ProgramPageNameInf.ProgramPageNameList.Add(programPageName)
                    listCount += 1

                Next

                ' True means ProgramKeyPerPage and every ProgramPageName entry were read without
                ' an exception.
                Return True
            Catch ex As Exception
                xmlnode = Nothing
            End Try

            Return False

        End Function

#End Region

#Region " イメージデータファイル保存      MakeAttachDataFile    "

        ''' <summary>
        ''' Decodes hex text to bytes and writes them to fileName, replacing any existing file.
        ''' outDataSize receives the decoded byte count. It returns False on any exception during
        ''' decoding, creating or writing.
        ''' </summary>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, _
                                                  ByVal strAttachData As String, _
                                                  ByRef outDataSize As Integer _
                                                  ) As Boolean

            Dim byteAttachData As Byte() ' バイナリデータ

            Dim fsOut As System.IO.FileStream = Nothing ' 通常メールのファイル情報

            Try

                byteAttachData = hexStringToByteArray(strAttachData)
                ' outDataSize is set before the file is opened, so it holds the decoded length
                ' even when creating the file then fails. For example, "0A1B" decodes to 2 bytes
                ' and gives outDataSize 2.
                outDataSize = byteAttachData.Length

                ' FileMode.Create truncates an existing file or creates a new one, so earlier
                ' content is never appended to.
                fsOut = New System.IO.FileStream(fileName, System.IO.FileMode.Create)

                ' ファイルに書き込み
                fsOut.Write(byteAttachData, 0, byteAttachData.Length)

                Return True
            Catch ex As Exception
                Return False
            Finally
                If (fsOut IsNot Nothing) Then
                    Try
                        fsOut.Close()
                    Catch ex As Exception
                    End Try
                    fsOut = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Same as the hex overload but takes the bytes directly. A Nothing array fails on .Length,
        ''' and the Catch turns that into a False return.
        ''' </summary>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, _
                                                  ByVal byteAttachData As Byte(), _
                                                  ByRef outDataSize As Integer _
                                                  ) As Boolean

            Dim fsOut As System.IO.FileStream = Nothing ' 通常メールのファイル情報

            Try

                outDataSize = byteAttachData.Length

                fsOut = New System.IO.FileStream(fileName, System.IO.FileMode.Create)

                ' ファイルに書き込み
                fsOut.Write(byteAttachData, 0, byteAttachData.Length)

                Return True
            Catch ex As Exception
                Return False
            Finally
                If (fsOut IsNot Nothing) Then
                    Try
                        fsOut.Close()
                    Catch ex As Exception
                    End Try
                    fsOut = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Decodes Base64 icon data and writes it to fileName, replacing any existing file.
        ''' outDataSize receives the decoded byte count.
        ''' </summary>
        Public Shared Function MakeAttachDataFile_IconData(ByVal fileName As String, _
                                                 ByVal strAttachData As String, _
                                                 ByRef outDataSize As Integer _
                                                 ) As Boolean

            Dim byteAttachData As Byte() ' バイナリデータ

            Dim fsOut As System.IO.FileStream = Nothing ' 通常メールのファイル情報

            ' The Base64 decode runs before the Try, so invalid Base64 text throws FormatException
            ' to the caller instead of returning False. For example, "AAEC" decodes to 3 bytes.
            byteAttachData = (New System.IO.MemoryStream(Convert.FromBase64String(strAttachData))).ToArray()


            Try

                outDataSize = byteAttachData.Length

                fsOut = New System.IO.FileStream(fileName, System.IO.FileMode.Create)

                ' ファイルに書き込み
                fsOut.Write(byteAttachData, 0, byteAttachData.Length)

                Return True
            Catch ex As Exception
                Return False
            Finally
                If (fsOut IsNot Nothing) Then
                    Try
                        fsOut.Close()
                    Catch ex As Exception
                    End Try
                    fsOut = Nothing
                End If
            End Try

        End Function

#End Region

#Region " トラックデータ作成          MakeTrackPackageData    IN:OapMajor, OapMinor, inProductName,fileName,oTrackInfoCollection  OUT:htIDTable  "

        ''' <summary>
        ''' トラックデータ作成
        ''' </summary>
        ''' <param name="OapMajor">OAP Major Version</param>
        ''' <param name="OapMinor">OAP Minor Version</param>
        ''' <param name="inProductName">プロダクト名</param>
        ''' <param name="fileName">Package Dataファイル</param>
        ''' <param name="oTrackInfoCollection">Track情報オブジェクト</param>
        ''' <param name="htIDTable">トラックIDテーブル</param>
        Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, _
                                              ByVal OapMinor As String, _
                                              ByVal inProductName As String, _
                                              ByVal fileName As String, _
                                              ByVal oTrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef htIDTable As Hashtable _
                                             ) As Boolean


            Dim oPackageFileHeader As FileHeader ' PackageDataファイル フォーマット ファイルヘッダー
            Dim oDataType As DataHeader ' PackageDataファイル フォーマット データヘッダー

            Dim writer As System.IO.StreamWriter = Nothing  ' テキストファイル書込みオブジェクト
            Dim trackID As Integer = 0

            Try

                ' Builds the header objects first. Their lines are written in a fixed order: file
                ' header, data-type header (Track), then the CSV column header from CTrackInfo.
                oPackageFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                oDataType = New DataHeader(PackageData.CCommon.DataTypeEnum.Track)

                ' The ID table is created before the file is opened, so the caller receives an
                ' empty table even if creating the file fails.
                htIDTable = New Hashtable

                ' テキストファイルを作成する
                writer = New System.IO.StreamWriter(fileName, False)

                ' テキスト フォーマット ファイルヘッダー を書き込む
                writer.WriteLine(oPackageFileHeader.GetLine())
                ' CDevice.Device.Track データヘッダー を書き込む
                writer.WriteLine(oDataType.GetLine())

                ' Package Data CSV形式 データヘッダー を書き込む
                writer.WriteLine(DataObjectV54.Device.UserAuth.CTrackInfo.GetPackageHeader())

                ' データ書き込み
                For Each oTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo In oTrackInfoCollection

                    ' Only Modified and Appended tracks are written, and the two flags differ only
                    ' in the Boolean passed to GetPackageDataRecord. Tracks with any other flag
                    ' are skipped and get no ID.
                    If oTrackInfo.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' 編集フラグが「新規または変更/Request」の場合はデータを書き込む
                        writer.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord(True)))
                        ' IDs count written records from 1 in collection order. For example,
                        ' tracks flagged Modified, NotRegistered and Appended get IDs 1 and 2,
                        ' mapped to the first and third track names.
                        trackID += 1
                        htIDTable.Item(trackID) = oTrackInfo.TrackSetting.TrackName

                    ElseIf oTrackInfo.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        ' 編集フラグが「Create」の場合
                        writer.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord(False)))
                        trackID += 1
                        htIDTable.Item(trackID) = oTrackInfo.TrackSetting.TrackName

                    End If

                Next

                ' "@End" closes the record section. It is written only if every record was written
                ' without an exception.
                writer.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Closing the writer in Finally flushes buffered lines and releases the file on
                ' both success and failure.
                If (writer IsNot Nothing) Then
                    Try
                        writer.Close()
                    Catch ex As Exception
                    End Try
                    writer = Nothing
                End If
            End Try

        End Function
#End Region

#Region " ユーザーデータ作成          MakeUserPackageData    IN:OapMajor, OapMinor, inProductName,fileName,oUserInfoCollection  OUT:htIDTable  "

        ''' <summary>
        ''' ユーザーデータ作成
        ''' </summary>
        ''' <param name="OapMajor">OAP Major Version</param>
        ''' <param name="OapMinor">OAP Minor Version</param>
        ''' <param name="inProductName">プロダクト名</param>
        ''' <param name="fileName">Package Dataファイル</param>
        ''' <param name="oUserInfoCollection">User情報オブジェクトのCollection</param>
        ''' <param name="htIDTable">認証ユーザーNoテーブル</param>
        Public Shared Function MakeUserPackageData(ByVal OapMajor As String, _
                                              ByVal OapMinor As String, _
                                              ByVal inProductName As String, _
                                              ByVal fileName As String, _
                                              ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection, _
                                              ByRef htIDTable As Hashtable _
                                             ) As Boolean


            ' Writes a UserAuth package file and assigns each written user a number in htIDTable,
            ' mapping number to UserName. Numbers of Appended users are reserved first. Modified
            ' users then keep a valid, unused AuthNo or receive the smallest free number from 1 to
            ' 1000.
            Dim oPackageFileHeader As FileHeader ' PackageDataファイル フォーマット ファイルヘッダー
            Dim oDataType As DataHeader ' PackageDataファイル フォーマット データヘッダー

            Dim writer As System.IO.StreamWriter = Nothing  ' テキストファイル書込みオブジェクト
            Dim userNo As Integer = 0
            Dim intAuthNo As Integer = -1

            Try

                oPackageFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                oDataType = New DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)

                ' The table is created before the file is opened, so callers get an empty table if
                ' the writer cannot be created.
                htIDTable = New Hashtable

                ' テキストファイルを作成する
                writer = New System.IO.StreamWriter(fileName, False)

                ' テキスト フォーマット ファイルヘッダー を書き込む
                writer.WriteLine(oPackageFileHeader.GetLine())
                ' CDevice.Device.UserAuth データヘッダー を書き込む
                writer.WriteLine(oDataType.GetLine())

                ' Package Data CSV形式 データヘッダー を書き込む
                writer.WriteLine(DataObjectV54.Device.UserAuth.CUserInfo.GetPackageHeader())

                'htIDTableに事前に登録
                For Each oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo In oUserInfoCollection

                    '編集フラグが「Create」のユーザだけセット
                    If oUserInfo.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended Then

                        ' First pass: reserves the parsed AuthNo of every Appended user. Later
                        ' Modified users therefore cannot take those numbers. An Appended user
                        ' whose AuthNo is not an integer reserves nothing.
                        If (Integer.TryParse(oUserInfo.AuthUserSetting.AuthNo, userNo)) Then

                            htIDTable.Item(userNo) = oUserInfo.AuthUserSetting.UserName

                        End If

                    End If

                Next

                ' データ書き込み
                For Each oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo In oUserInfoCollection

                    ' Second pass: records are written in collection order, and both Modified and
                    ' Appended users are handled in the same loop.
                    If oUserInfo.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified Then

                        intAuthNo = -1

                        ' 編集フラグが「新規または変更/Request」の場合はデータを書き込む
                        If (Not (Integer.TryParse(oUserInfo.AuthUserSetting.AuthNo, intAuthNo)) OrElse intAuthNo < 1) Then '　入力なしor不正値

                            '新たに追加ユーザデータ
                            writer.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(True)))

                            '最小空き番号をセットし返す
                            userNo = 1
                            ' Scans upward from 1 for the first number not yet in the table. With
                            ' numbers 1 and 2 taken, it stops at 3. If 1 to 1000 are all taken,
                            ' the loop ends with userNo at 1001.
                            Do
                                If (Not (htIDTable.ContainsKey(userNo))) Then

                                    htIDTable.Item(userNo) = oUserInfo.AuthUserSetting.UserName
                                    Exit Do

                                Else

                                    userNo += 1

                                End If

                            Loop While userNo <= 1000

                        ElseIf (htIDTable.ContainsKey(intAuthNo)) Then
                            ' 既存と重複

                            '最小空き番号をセットし返す
                            userNo = 1
                            ' A valid AuthNo already in the table gets the first free number
                            ' instead. The record is written only when a free number is found, so
                            ' with 1 to 1000 all taken no record is written and userNo stays 1001.
                            Do
                                If (Not (htIDTable.ContainsKey(userNo))) Then

                                    writer.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(True)))
                                    Exit Do

                                Else

                                    userNo += 1

                                End If

                            Loop While userNo <= 1000
                        Else

                            ' 既存
                            writer.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False)))
                            ' A valid AuthNo not yet taken is kept as is and written with
                            ' GetPackageDataRecord(False).
                            userNo = intAuthNo

                        End If

                        ' All three Modified branches end here, storing the final number. For
                        ' example, Appended A with AuthNo 2 and Modified users B (no number), C
                        ' (2) and D (5) give the table {1:B, 2:A, 3:C, 5:D}.
                        htIDTable.Item(userNo) = oUserInfo.AuthUserSetting.UserName

                    ElseIf oUserInfo.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        ' 編集フラグが「Create」の場合
                        writer.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False)))

                    End If

                Next

                ' "@End" follows the last record and is reached only when every line was written
                ' without an exception. Close in Finally then flushes it to the file.
                writer.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If (writer IsNot Nothing) Then
                    Try
                        writer.Close()
                    Catch ex As Exception
                    End Try
                    writer = Nothing
                End If
            End Try

        End Function
#End Region

    End Class

End Namespace
