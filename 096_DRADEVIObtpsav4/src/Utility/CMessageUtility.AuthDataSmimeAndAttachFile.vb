' Moves user-authentication data, certificates, photos and program page names between
' device-setting XML messages, files on disk and the CUserInfo, CAbbr and CProgramKey objects, and
' writes track and user settings out as package data files. The Set methods parse the message into
' an XmlDocument and pull values by element name with // queries. They read a file up to a fixed
' size, hex-encode it through byteArrayToHexString and store the result on the passed object; most
' of them swallow every exception, so a failure leaves that object partly filled. The
' MakeAttachDataFile methods go the other way, turning hex, raw or Base64 data into a file and
' reporting its byte count. The package writers emit a file header, a data header, a column line,
' one line per eligible record and a closing @End line, and hand back a table from assigned id to
' name.
Imports System.Xml
Imports System.Text
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Method"

#Region "SetApiData"

        ''' <summary>
        ''' XMLデータからユーザー認証情報の認証データを設定する
        ''' </summary>
        ''' <param name="xmlMessage">パラメタを取得するXMLデータ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="fileName">認証データのファイル名</param>
        ''' <param name="userInfo">ユーザ情報（OUT）</param>
        ''' <returns>処理結果</returns>
        ''' <remarks>無し</remarks>
        Public Shared Function SetAuthData(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef fileName As String, _
                                           ByVal userInfo As CUserInfo) As Integer

            'XMLデータの読み込み
            Dim xmlDoc As New System.Xml.XmlDocument
            ' Stays 0 when AuthDataType matches none of the cases below, which makes the buffer
            ' zero-length so no bytes are read from the file.
            Dim datasize As Integer
            ' Clearing the resolver stops LoadXml from fetching external DTDs or entities named in
            ' the message; every loader below repeats this step before loading.
            xmlDoc.XmlResolver = Nothing
            ' Loading sits outside the Try blocks, so malformed XML raises an XmlException to the
            ' caller instead of being swallowed like the later failures.
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlnsManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)

            '前処理
            ''XMLデータからパラメタの値を取得
            Try
                '計算機認証番号
                userInfo.UserAuthData.AuthNo = xmlDoc.SelectSingleNode("//AuthNo/text()").Value
                '利用者認証手段
                userInfo.UserAuthData.DeviceAuthMethod = xmlDoc.SelectSingleNode("//DeviceAuthMethod/text()").Value
                'カード種別
                userInfo.UserAuthData.CardType = xmlDoc.SelectSingleNode("//CardType/text()").Value
            Catch ex As Exception
            End Try

            ' AuthDataType is not read from the message; the caller must set it on userInfo
            ' beforehand, and it fixes how many bytes of the file are taken, e.g. Felica reads
            ' exactly 8 bytes while Biometric reads 376. The three reads above share one swallowed
            ' Try, so a missing AuthNo node stops before DeviceAuthMethod and CardType are read
            ' and leaves them as they were.
            Select Case userInfo.UserAuthData.AuthDataType
                Case CUserAuthData.AuthDataTypeEnum.Biometric
                    datasize = 376
                Case CUserAuthData.AuthDataTypeEnum.Felica
                    datasize = 8
                Case CUserAuthData.AuthDataTypeEnum.Mifare
                    datasize = 4
                Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    datasize = 272
                Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                    datasize = 272
                Case CUserAuthData.AuthDataTypeEnum.Ssfc
                    datasize = 272
                Case CUserAuthData.AuthDataTypeEnum.LegicPid
                    datasize = 16
                Case CUserAuthData.AuthDataTypeEnum.MifarePid
                    datasize = 16
            End Select

            ''認証データの読み込み
            Dim fs As System.IO.FileStream = Nothing
            Dim authDataBuf() As Byte
            Try
                ' The file is opened read-only with read sharing, so other readers may hold it
                ' open at the same time; a missing file lands in the empty Catch and leaves
                ' AuthData and every per-type field unchanged.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                ' An upper bound of datasize-1 yields exactly datasize bytes, all zero; if the
                ' file is shorter, Read fills only the front and the tail stays zero, so the hex
                ' string always covers datasize bytes.
                ReDim authDataBuf(datasize - 1)
                fs.Read(authDataBuf, 0, datasize)
                ' AuthData is set first and then copied into the one type-specific field chosen
                ' below; the fields for the other types keep their previous values.
                userInfo.UserAuthData.AuthData = byteArrayToHexString(authDataBuf)

                '認証データ種別に応じて認証データをセット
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
                End Select

            Catch ex As Exception
            Finally
                ' Close runs in Finally whether or not reading failed, and its own exceptions are
                ' discarded so cleanup never throws out of the method.
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch exFin As Exception
                    End Try
                    ' No Return statement is reached in SetAuthData, so every call yields the
                    ' Integer default 0 whether or not the data was set.
                    fs = Nothing
                End If

            End Try

        End Function

        ''' <summary>
        ''' XMLデータ内のS/MIME署名検証用の証明書から、カードの省略短縮を設定する
        ''' </summary>
        ''' <param name="xmlMessage">パラメタを取得するXMLデータ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="fileName">ファイルパス（OUT）</param>
        ''' <param name="abbr">省略短縮（OUT）</param>
        ''' <returns>処理結果</returns>
        ''' <remarks></remarks>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef fileName As String, _
                                            ByVal abbr As CAbbr) As Integer

            'XMLデータの読み込み
            Dim xmlDoc As New System.Xml.XmlDocument

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlnsManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)

            'S/MIME署名検証用の証明書の読み込み
            Dim setDataSize As Integer = 8192
            Dim fs As System.IO.FileStream = Nothing
            Dim SmimeData() As Byte
            Dim readSize As Integer
            Dim hexResult As String

            Try
            Catch ex As Exception

            End Try

            ' As in SetAuthData, no Return is reached, so this function yields the Integer default
            ' 0 on every path.
            Try
                'XMLデータからパラメタの値を取得
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ' A bound of 8192 allocates 8193 bytes while Read asks for at most 8192, so the
                ' certificate is capped at 8192 bytes and anything beyond is not read.
                ReDim SmimeData(setDataSize)
                readSize = fs.Read(SmimeData, 0, setDataSize)
                ' Trimming to readSize bytes drops the unused tail: a 1500-byte certificate gives
                ' readSize 1500 and indexes 0 to 1499, while an empty file gives readSize 0 and a
                ' bound of -1, a zero-length array.
                ReDim Preserve SmimeData(readSize - 1)
                hexResult = byteArrayToHexString(SmimeData)
                ' The same bytes are kept twice, as a hex string in CertificationData and as the
                ' raw trimmed array in CertData.
                abbr.SendConfiguration.AddressInfo.CertificationData = hexResult
                ' Both certificate fields are assigned before the XML lookups, so a missing
                ' AddressType, AddressNo or AddressKind node throws into the empty Catch after the
                ' certificate is stored, leaving that field and any after it unchanged.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = SmimeData
                'アドレス種別
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                'アドレス番号
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                'アドレス種類
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As Exception

            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch exFin As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' XMLデータ内のS/MIME署名検証用の証明書から、プログラムキーを設定する
        ''' </summary>
        ''' <param name="xmlMessage">パラメタを取得するXMLデータ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="fileName">ファイルパス（OUT）</param>
        ''' <param name="prg">プログラムキー（OUT）</param>
        ''' <returns>処理結果</returns>
        ''' <remarks></remarks>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef fileName As String, _
                                            ByVal prg As CProgramKey) As Integer

            'XMLデータの読み込み
            Dim xmlDoc As New System.Xml.XmlDocument

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlnsManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)

            'S/MIME署名検証用の証明書の読み込み
            Dim setDataSize As Integer = 8192
            Dim fs As System.IO.FileStream = Nothing
            Dim SmimeData() As Byte
            Dim readSize As Integer
            Dim hexResult As String

            Try
            Catch ex As Exception

            End Try

            ' Overload resolution on the last argument picks this version for a CProgramKey; its
            ' body mirrors the CAbbr version step for step, writing to prg.SendConfiguration, with
            ' the same 8192-byte cap and the same partial fill when an XML node is missing.
            Try
                'XMLデータからパラメタの値を取得
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ReDim SmimeData(setDataSize)
                readSize = fs.Read(SmimeData, 0, setDataSize)
                ReDim Preserve SmimeData(readSize - 1)
                hexResult = byteArrayToHexString(SmimeData)
                prg.SendConfiguration.AddressInfo.CertificationData = hexResult
                prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = SmimeData
                'アドレス種別
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                'アドレス番号
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                'アドレス種類
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As Exception

            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch exFin As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' XMLデータ内の写真ファイルから、カードの省略短縮を設定する
        ''' </summary>
        ''' <param name="xmlMessage">パラメタを取得するXMLデータ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="fileName">写真データのファイル名</param>
        ''' <param name="abbr">省略短縮(OUT)</param>
        ''' <returns>処理結果</returns>
        ''' <remarks>無し</remarks>
        Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef fileName As String, _
                                            ByVal abbr As CAbbr) As Integer

            'XMLデータの読み込み
            Dim xmlDoc As New System.Xml.XmlDocument
            ' Caps the photo at 8192 bytes; a larger file contributes only its first 8192 bytes.
            Dim datasize As Integer = 8192
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlnsManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)

            ''写真の読み込み
            Dim fs As System.IO.FileStream = Nothing
            Dim photoDataBuf() As Byte
            Dim size As Integer

            Try
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ' A bound of datasize gives 8193 slots, one more than Read may fill; the trim
                ' below removes the spare slot and any unfilled ones.
                ReDim photoDataBuf(datasize)
                size = fs.Read(photoDataBuf, 0, datasize)

                ' After trimming, size is both the array length and the reported PhotoSize: a
                ' 5000-byte photo yields PhotoSize "5000" and a 5000-byte hex source, an empty
                ' file yields "0".
                ReDim Preserve photoDataBuf(size - 1)
                Dim photoData As String = byteArrayToHexString(photoDataBuf)

                abbr.SendConfiguration.AddressInfo.PhotoData = photoData
                abbr.SendConfiguration.AddressInfo.PhotoSize = size.ToString
                ' The flag is set only after data and size are stored; any failure above reaches
                ' the Catch first, so PhotoData, PhotoSize and PhotoEditFlag all keep their
                ' previous values.
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Modified

            Catch ex As Exception

            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch exFin As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' XMLデータ内のS/MIME署名検証用の証明書から、プログラムキーを設定する
        ''' </summary>
        ''' <param name="xmlMessage">パラメタを取得するXMLデータ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="fileName">ファイルパス（OUT）</param>
        ''' <param name="programKey">プログラムキー（OUT）</param>
        ''' <returns>処理結果</returns>
        ''' <remarks></remarks>
        Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef fileName As String, _
                                                  ByVal programKey As CProgramKey) As Integer
            'XMLデータの読み込み
            Dim xmlDoc As New System.Xml.XmlDocument

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlnsManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)

            'S/MIME署名検証用の証明書の読み込み
            Dim setDataSize As Integer = 8192
            Dim fs As System.IO.FileStream = Nothing
            Dim SmimeData() As Byte
            Dim readSize As Integer
            Dim hexResult As String

            Try
            Catch ex As Exception

            End Try

            ' Same steps as the SetAbbrSmime overload that takes a CProgramKey, under a separate
            ' name: the certificate is capped at 8192 bytes, stored as hex and raw bytes, then the
            ' three address fields come from the XML.
            Try
                'XMLデータからパラメタの値を取得
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                ReDim SmimeData(setDataSize)
                readSize = fs.Read(SmimeData, 0, setDataSize)
                ReDim Preserve SmimeData(readSize - 1)
                hexResult = byteArrayToHexString(SmimeData)
                programKey.SendConfiguration.AddressInfo.CertificationData = hexResult
                programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = SmimeData
                'アドレス種別
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
                'アドレス番号
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
                'アドレス種類
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value
            Catch ex As Exception

            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch exFin As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' XMLデータからプログラムキーのページインフォメーション設定を設定する
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="ProgramPageNameInf">プログラムキーのページインフォメーション</param>
        ''' <returns>取得結果</returns>
        ''' <remarks></remarks>
        Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, _
                                                     ByVal MessageNamespace As String, _
                                                     ByRef ProgramPageNameInf As CProgramPageNameInf) As Boolean
            'XMLデータの読み込み
            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlnsManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)
            Dim xmlDoc2 As New System.Xml.XmlDocument()
            Dim ProgramPageNameListNode As XmlNode
            Dim ProgramPageNameNodeList As XmlNodeList
            Dim ProgramPageNameNode As XmlNode
            Dim ProgramPageName As CProgramPageName
            Dim msgTitle As String = ""
            Dim iPos As Integer

            ' Any exception inside, such as a missing ProgramKeyPerPage or Index node, ends in the
            ' Catch and the function falls through to return False, the Boolean default.
            Try

                'プログラムキー画面表示個数の設定
                ProgramPageNameInf.ProgramKeyPerPage = xmlDoc.SelectSingleNode("//ProgramKeyPerPage/text()").Value 'プログラムキー画面表示個数
                'プログラムページ名設定一覧の設定
                ProgramPageNameListNode = xmlDoc.SelectSingleNode("//ProgramPageNameList")

                'ProgramPageNameListないならNothing
                If ProgramPageNameListNode Is Nothing Then
                    ' Returning here leaves ProgramKeyPerPage already updated but the existing
                    ' page-name list untouched.
                    Return False
                End If

                iPos = 0
                ProgramPageNameInf.ProgramPageNameList = Nothing
                ' The old list is replaced, not merged, so entries from an earlier call are
                ' dropped before the message's entries are added.
                ProgramPageNameInf.ProgramPageNameList = New CProgramPageNameList()
                'ProgramPageNameListがあればすべて設定
                'ProgramPageName
                ProgramPageNameNodeList = xmlDoc.SelectNodes("//ProgramPageName")
                ' SelectNodes with //ProgramPageName matches such elements anywhere in the
                ' document, not only under the ProgramPageNameList node checked above; entries are
                ' added in document order.
                For Each ProgramPageNameNode In ProgramPageNameNodeList

                    ProgramPageName = New CProgramPageName()
                    '初期化
                    ProgramPageName.SetDefault(False)
                    ' Each entry's OuterXml replaces xmlDoc2's previous content, so the // queries
                    ' below search only this entry; querying xmlDoc instead would always return
                    ' the first entry's Index and Name.
                    xmlDoc2.LoadXml(ProgramPageNameNode.OuterXml)
                    'インデックス番号
                    ProgramPageName.Index = xmlDoc2.SelectSingleNode("//Index/text()").Value
                    'プログラムキーページ名称
                    If xmlDoc2.SelectSingleNode("//Name/text()") IsNot Nothing Then
                        ' An entry with a Name text node counts as present and changed. An empty
                        ' element such as <Name/> has no text node and takes the Else branch.
                        ProgramPageName.Name = xmlDoc2.SelectSingleNode("//Name/text()").Value
                        ProgramPageName.IsEntry = True
                        ProgramPageName.EditFlag = CEnumDefine.EEditFlag.Modified
                    Else
                        ProgramPageName.Name = ""
                        ' An entry without Name text is marked Deleted with an empty Name; IsEntry
                        ' is not set on this path and keeps what SetDefault gave it.
                        ProgramPageName.EditFlag = CEnumDefine.EEditFlag.Deleted
                    End If
                    'プログラムページ名設定一覧に追加
                    ProgramPageNameInf.ProgramPageNameList.Add(ProgramPageName)
                    iPos = iPos + 1
                Next
                Return True

            Catch ex As Exception
                ' Entries added before the failing one remain in ProgramPageNameList, so a failure
                ' midway leaves a shortened list in place.
                ProgramPageNameListNode = Nothing
            End Try

        End Function

        ''' <summary>
        ''' hex文字列からｂｉｎファイルを作成する
        ''' </summary>
        ''' <param name="fileName">ファイル名</param>
        ''' <param name="strAttachData">１６進数バイナリーデータ(hex文字列)</param>
        ''' <param name="outDataSize">Bin.DataSize</param>
        ''' <returns>変換結果。true：成功。false:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean
            Dim fs As System.IO.FileStream = Nothing
            Dim array() As Byte
            Try
                ' Decoding happens before the file is opened, so if hexStringToByteArray throws,
                ' False is returned and no file is created or overwritten.
                array = hexStringToByteArray(strAttachData)

                ' outDataSize is set before the file is created, so a later create or write
                ' failure returns False with outDataSize already holding the decoded length.
                outDataSize = array.Length
                ' FileMode.Create overwrites an existing file of that name, so the file ends up
                ' holding exactly the decoded bytes and nothing from before.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(array, 0, array.Length)

                Return True
            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch exFin As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function
        ''' <summary>
        ''' byte配列から、ｂｉｎファイルを作成する
        ''' </summary>
        ''' <param name="fileName">ファイル名</param>
        ''' <param name="byteAttachData">byte配列</param>
        ''' <param name="outDataSize">Bin.DataSize</param>
        ''' <returns>変換結果。true：成功。false:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal byteAttachData() As Byte, ByRef outDataSize As Integer) As Boolean
            Dim fs As System.IO.FileStream = Nothing
            Try
                ' A Nothing array throws on Length inside the Try, so the call returns False and
                ' leaves both outDataSize and any existing file untouched.
                outDataSize = byteAttachData.Length
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(byteAttachData, 0, byteAttachData.Length)

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Closing in Finally flushes the written bytes to disk and still runs after Return
                ' True has been chosen.
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch exFin As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function


        ''' <summary>
        ''' Base64文字列からICONファイルを作成する
        ''' </summary>
        ''' <param name="fileName">ファイル名</param>
        ''' <param name="strAttachData">ICONデータ(Base64文字列)</param>
        ''' <param name="outDataSize">Bin.DataSize</param>
        ''' <returns>変換結果。true：成功。false:失敗</returns>
        ''' <remarks>無し</remarks>
        Public Shared Function MakeAttachDataFile_IconData(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim fs As System.IO.FileStream = Nothing
            ' Base64 decoding runs before the Try, so an invalid or Nothing string raises its
            ' exception to the caller rather than returning False, and no file is created.
            Dim array() As Byte = New System.IO.MemoryStream(System.Convert.FromBase64String(strAttachData)).ToArray()
            Try

                ' outDataSize is the decoded length: a 16-character Base64 string without padding
                ' decodes to 12 bytes.
                outDataSize = array.Length
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                fs.Write(array, 0, array.Length)
                Return True
            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch exFin As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' トラックＩＤ設定をパッケージデータへ書き込む
        ''' </summary>
        ''' <param name="fileName">トラックＩＤのパッケージデータ</param>
        ''' <param name="oTrackInfoCollection">トラックＩＤ情報コレクション</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, _
                                                    ByVal OapMinor As String, _
                                                    ByVal inProductName As String, _
                                                    ByVal fileName As String, _
                                                    ByVal oTrackInfoCollection As CTrackInfoCollection, _
                                                    ByRef htIDTable As Hashtable) As Boolean

            Dim fileHeader As PackageData.FileHeader
            Dim dataHeader As PackageData.DataHeader
            Dim sw As StreamWriter = Nothing
            Dim i_ID As Integer = 0

            Try

                'パッケージデータのファイルを作成
                fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)
                ' A fresh table replaces whatever the caller passed on every call, so ids from
                ' earlier calls never carry over.
                htIDTable = New Hashtable

                ' Passing False for append makes StreamWriter overwrite any existing file rather
                ' than add to it.
                sw = New System.IO.StreamWriter(fileName, False)
                ' The line order is fixed: file header, data header, column names, one line per
                ' record, then @End.
                sw.WriteLine(fileHeader.GetLine())
                sw.WriteLine(dataHeader.GetLine())

                'カラム名を設定
                sw.WriteLine(CTrackInfo.GetPackageHeader())


                'データがあれば書き込む
                For Each track As CTrackInfo In oTrackInfoCollection
                    ' Only Appended and NotRegistered tracks are written; any other edit flag
                    ' produces no line and no id. Appended records pass True to
                    ' GetPackageDataRecord, NotRegistered ones pass False.
                    If track.EditFlag = CEnumDefine.EEditFlag.Appended Then

                        sw.WriteLine(normalizedForPackageData(track.GetPackageDataRecord(True)))
                        ' Ids are 1-based positions among written tracks: flags Appended, Deleted,
                        ' NotRegistered give ids 1 and 2, with the Deleted track skipped.
                        i_ID += 1
                        htIDTable.Item(i_ID) = track.TrackSetting.TrackName

                    ElseIf track.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then

                        sw.WriteLine(normalizedForPackageData(track.GetPackageDataRecord(False)))
                        i_ID += 1
                        htIDTable.Item(i_ID) = track.TrackSetting.TrackName
                    End If


                Next
                ' The @End line is reached only after every record has been written; on an
                ' exception the Catch returns False and Finally closes a file ending at the last
                ' line written.
                sw.WriteLine("@End")
                Return True
            Catch
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch exFin As Exception
                    End Try
                    sw = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' 利用者認証情報をパッケージデータへ書き込む
        ''' </summary>
        ''' <param name="fileName">利用者認証情報のパッケージデータ</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeUserPackageData(ByVal OapMajor As String, _
                                                       ByVal OapMinor As String, _
                                                       ByVal inProductName As String, _
                                                       ByVal fileName As String, _
                                                       ByVal oUserInfoCollection As CUserInfoCollection, _
                                                       ByRef htIDTable As Hashtable) As Boolean

            Dim fileHeader As PackageData.FileHeader
            Dim dataHeader As PackageData.DataHeader
            Dim sw As StreamWriter = Nothing
            Dim i_ID As Integer = 0

            Try

                'パッケージデータのファイルを作成
                fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' Same file layout as MakeTrackPackageData, but the data header is typed UserAuth
                ' and ids come from each user's AuthNo rather than from write order.
                dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)
                htIDTable = New Hashtable

                sw = New System.IO.StreamWriter(fileName, False)
                sw.WriteLine(fileHeader.GetLine())
                sw.WriteLine(dataHeader.GetLine())

                'カラム名を設定
                sw.WriteLine(CUserInfo.GetPackageHeader())


                '未設定改ページ以外のデータを書き込む（未設定改ページのIDを先に知りたいため）
                For Each user As CUserInfo In oUserInfoCollection

                    ' This first pass writes nothing; it only reserves the numeric AuthNo of each
                    ' NotRegistered user so the second pass can steer new users away from those
                    ' ids. A non-numeric AuthNo reserves nothing, and a repeated number keeps the
                    ' later user's name.
                    If user.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then

                        If Integer.TryParse(user.AuthUserSetting.AuthNo, i_ID) Then
                            htIDTable.Item(i_ID) = user.AuthUserSetting.UserName
                        End If

                    End If

                Next

                ' The second pass writes records in collection order, so NotRegistered and
                ' Appended lines interleave as they appear; only Appended users may receive an id
                ' other than their own AuthNo.
                For Each user As CUserInfo In oUserInfoCollection

                    If user.EditFlag = CEnumDefine.EEditFlag.Appended Then

                        Dim i_TmpID As Integer = -1
                        ' An AuthNo that is not an integer, or is 0 or negative, gets a new id:
                        ' the record is written first, then the smallest id from 1 to 1000 not yet
                        ' in htIDTable is taken.
                        If Integer.TryParse(user.AuthUserSetting.AuthNo, i_TmpID) = False OrElse i_TmpID < 1 Then

                            '新規追加（数字化できない）場合の登録
                            sw.WriteLine(normalizedForPackageData(user.GetPackageDataRecord(True)))
                            ' Example: with ids 1 and 2 reserved, the search checks 1, then 2,
                            ' then takes 3. If 1 through 1000 are all taken the loop ends with
                            ' i_ID at 1001, and the assignment after the branches stores the name
                            ' under that key.
                            i_ID = 1
                            Do
                                If htIDTable.ContainsKey(i_ID) = False Then
                                    htIDTable.Item(i_ID) = user.AuthUserSetting.UserName
                                    Exit Do
                                End If
                                i_ID += 1
                            Loop Until i_ID > 1000

                        ElseIf htIDTable.ContainsKey(i_TmpID) Then

                            '新規追加（数字化できているが変換し同一IDが存在する場合）の登録
                            i_ID = 1
                            ' A numeric AuthNo already in the table, e.g. "2" while a
                            ' NotRegistered user holds 2, is likewise moved to the smallest free
                            ' id; here the record line is written inside the search, once a free
                            ' id is found.
                            Do
                                If htIDTable.ContainsKey(i_ID) = False Then
                                    sw.WriteLine(normalizedForPackageData(user.GetPackageDataRecord(True)))
                                    Exit Do
                                End If
                                i_ID += 1
                            Loop Until i_ID > 1000

                        Else
                            '新規追加（数字化できているIDが存在しない場合）の登録
                            sw.WriteLine(normalizedForPackageData(user.GetPackageDataRecord(False)))
                            ' A numeric AuthNo not yet taken is kept as the id and written with
                            ' False, as for NotRegistered users; True is passed exactly when the
                            ' AuthNo is not kept.
                            i_ID = i_TmpID
                        End If

                        ' Every Appended user is stored under its chosen id, which also reserves
                        ' that id for later Appended users: two new users both asking for 5 get 5
                        ' and then the smallest free id.
                        htIDTable.Item(i_ID) = user.AuthUserSetting.UserName

                    ElseIf user.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then

                        '既存の編集
                        sw.WriteLine(normalizedForPackageData(user.GetPackageDataRecord(False)))

                    End If


                Next
                ' As with tracks, @End closes the data only when every record was written; an
                ' exception returns False and leaves the file cut short.
                sw.WriteLine("@End")
                Return True
            Catch
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch exFin As Exception
                    End Try
                    sw = Nothing
                End If
            End Try

        End Function


#End Region

#End Region

    End Class
End Namespace
