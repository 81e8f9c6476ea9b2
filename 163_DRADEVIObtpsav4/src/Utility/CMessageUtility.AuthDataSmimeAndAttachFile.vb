' Copies binary side data between files and the device data objects, and writes package files from
' collections. The Set methods parse a small XML message, open a named file and read a bounded
' number of bytes. They store those bytes as hex or plain text on a user-auth entry, an
' address-book entry or a program key, together with a few values from the XML. The Make methods
' go the other way: they decode text into bytes, or turn a collection into lines, and write the
' result to a newly created file. The two package writers also return a table from numeric ID to
' name for the records they write. Inside their Try blocks the methods swallow exceptions, so a
' missing node or an unreadable file can leave the target object only partly filled instead of
' raising.
Imports System.Security
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.Parameter
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' API-コメント用
        ''' </summary>
        ''' <param name="xmlMessage">パースを行うメッセージデータ</param>
        ''' <param name="MessageNamespace">パースを行うメッセージの名前空間</param>
        ''' <param name="fileName">ファイル名（フルパス）</param>
        ''' <param name="userInfo">ユーザー情報を束縛するクラス</param>
        ''' <returns>0 正常, -1 異常</returns>
        Public Shared Function SetAuthData(ByVal xmlMessage As String, _
     ByVal MessageNamespace As String, _
     ByRef fileName As String, _
     ByVal userInfo As DataObjectV71.Device.UserAuth.CUserInfo) As Integer

            Dim ret As Integer
            Dim fs As FileStream = Nothing
            Dim buffer() As Byte
            Dim dataLength As Integer
            Dim doc As XmlDocument = New XmlDocument()
            ' LoadXml runs before any Try, so malformed XML raises to the caller before any field
            ' of userInfo is touched.
            doc.LoadXml(xmlMessage)

            Dim nsMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' The three reads run in order inside one Try. A missing element makes
                ' SelectSingleNode return Nothing, and .Value then throws, which skips the
                ' remaining assignments. For example, with no DeviceAuthMethod node,
                ' DeviceAuthMethod and CardType keep their earlier values. CardType matters
                ' further down, because it picks the conversion used for AuthData.
                userInfo.UserAuthData.AuthNo = doc.SelectSingleNode("//AuthNo/text()").Value
                userInfo.UserAuthData.DeviceAuthMethod = doc.SelectSingleNode("//DeviceAuthMethod/text()").Value
                userInfo.UserAuthData.CardType = doc.SelectSingleNode("//CardType/text()").Value
            Catch ex As Exception

            End Try

            'データ長の取得
            Select Case userInfo.UserAuthData.AuthDataType
                ' The byte count for each AuthDataType is a count of 16-bit words multiplied by 2:
                ' Biometric gets 376 bytes, Felica 8, Mifare 4, the Fcf and Ssfc types 136, the
                ' two PID types 16 and ExtraCardType 32. A type that matches no case leaves
                ' dataLength at 0, so the buffer below is empty.
                Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                    dataLength = 188 * 2    ' 16ビット * 188
                Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                    dataLength = 4 * 2
                Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                    dataLength = 2 * 2
                Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral, _
                     DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus, _
                     DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                    dataLength = 68 * 2
                Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid, _
                     DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                    dataLength = 8 * 2
                Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android
                    ' Integer.MaxValue marks "use the file's own length". The real count is
                    ' settled only after the stream is open.
                    dataLength = Integer.MaxValue
                Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType
                    dataLength = 16 * 2     ' 16ビット * 16
            End Select

            Try
                ' FileMode.Open needs an existing file. Any failure is caught and leaves AuthData
                ' and the type fields unchanged.
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                If dataLength = Integer.MaxValue Then
                    ' Math.Min keeps the value within Integer range so CInt cannot overflow. A
                    ' 500-byte file gives a 500-byte buffer.
                    dataLength = CInt(Math.Min(fs.Length, dataLength))
                End If
                'データサイズ分のバイト配列を用意
                ReDim buffer(dataLength - 1)
                'ストリームから指定した長さ分を読み込み
                fs.Read(buffer, 0, dataLength)

                ' The buffer was filled by a single Read. If the file is shorter than dataLength,
                ' the unread tail bytes stay zero and are still converted. Only the exact CardType
                ' "ExtraCardType_117" takes the plain-string conversion; any other value, Nothing
                ' included, takes hex.
                If "ExtraCardType_117".Equals(userInfo.UserAuthData.CardType) Then
                    userInfo.UserAuthData.AuthData = byteArrayToString(buffer)
                Else
                    userInfo.UserAuthData.AuthData = byteArrayToHexString(buffer)
                End If

                ' Copies the converted text into the per-type field that matches AuthDataType.
                ' ExtraCardType's text goes to AuthDataAndroid. The Android type has no case here,
                ' so for it only AuthData is set.
                Select Case userInfo.UserAuthData.AuthDataType
                    Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                        userInfo.UserAuthData.AuthDataBio = userInfo.UserAuthData.AuthData
                    Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                        userInfo.UserAuthData.AuthDataFelica = userInfo.UserAuthData.AuthData
                    Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                        userInfo.UserAuthData.AuthDataMifare = userInfo.UserAuthData.AuthData
                    Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        userInfo.UserAuthData.AuthDataFcfGeneric = userInfo.UserAuthData.AuthData
                    Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                        userInfo.UserAuthData.AuthDataFcfCampus = userInfo.UserAuthData.AuthData
                    Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                        userInfo.UserAuthData.AuthDataSsfc = userInfo.UserAuthData.AuthData
                    Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                        userInfo.UserAuthData.AuthDataLegicPid = userInfo.UserAuthData.AuthData
                    Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                        userInfo.UserAuthData.AuthDataMifarePid = userInfo.UserAuthData.AuthData
                    Case DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType
                        userInfo.UserAuthData.AuthDataAndroid = userInfo.UserAuthData.AuthData
                End Select

            Catch ex As Exception

            Finally
                ' Close is wrapped in its own Try so that an error while closing cannot replace
                ' the outcome of the body.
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
        ''' API-コメント用
        ''' </summary>
        ''' <param name="xmlMessage">パースを行うメッセージデータ</param>
        ''' <param name="MessageNamespace">パースを行うメッセージの名前空間</param>
        ''' <param name="fileName">ファイル名（フルパス）</param>
        ''' <param name="abbr">短縮を束縛するクラス</param>
        ''' <returns>0 正常, -1 異常</returns>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, _
     ByVal MessageNamespace As String, _
     ByRef fileName As String, _
     ByVal abbr As DataObjectV71.Device.Address.CAbbr) As Integer

            Dim ret As Integer
            Dim fs As FileStream = Nothing
            Dim buffer() As Byte
            Dim dataLength As Integer
            Dim doc As XmlDocument = New XmlDocument()
            dataLength = 8 * 1024    ' 2^3    ' 1024
            ' As in SetAuthData, malformed XML raises here, before the Try is entered.
            doc.LoadXml(xmlMessage)

            Dim nsMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)


            Try
                ' FileMode.Open with the default access asks for read/write access. A read-only
                ' file, or one locked by another process, fails here and leaves abbr unchanged.
                fs = New FileStream(fileName, FileMode.Open)
                'データサイズ分のバイト配列を用意
                ReDim buffer(dataLength)
                'ストリームから指定した長さ分を読み込み
                Dim tmp As Integer
                ' Read returns the number of bytes it actually got, at most 8192, so a larger
                ' certificate contributes only its first 8192 bytes. The trim to this count means
                ' an empty file yields a zero-length buffer.
                tmp = fs.Read(buffer, 0, dataLength)
                'データサイズに一致する配列に再初期化
                ReDim Preserve buffer(tmp - 1)

                'データをバイナリテキストに変換します
                Dim tmpCertificationData As String = byteArrayToHexString(buffer)
                '書き込み
                abbr.SendConfiguration.AddressInfo.CertificationData = tmpCertificationData
                ' CertData holds the trimmed byte array, and CertificationData holds its hex form.
                ' Both are written before the XML fields, so a message with no AddressType still
                ' leaves the certificate stored.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = buffer

                ' AddressType, AddressNo and AddressKind are read in that order. The first missing
                ' one throws, and it and the ones after it keep their old values.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = doc.SelectSingleNode("//AddressType/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = doc.SelectSingleNode("//AddressNo/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = doc.SelectSingleNode("//AddressKind/text()").Value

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
        ''' API-コメント用
        ''' </summary>
        ''' <param name="xmlMessage">パースを行うメッセージデータ</param>
        ''' <param name="MessageNamespace">パースを行うメッセージの名前空間</param>
        ''' <param name="fileName">ファイル名（フルパス）</param>
        ''' <param name="prg">プログラムキーを束縛するクラス</param>
        ''' <returns>0 正常, -1 異常</returns>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, _
         ByVal MessageNamespace As String, _
         ByRef fileName As String, _
         ByVal prg As DataObjectV71.Device.Address.CProgramKey) As Integer

            Dim ret As Integer
            Dim fs As FileStream = Nothing
            Dim buffer() As Byte
            Dim dataLength As Integer
            Dim doc As XmlDocument = New XmlDocument()
            ' Performs the same steps as the CAbbr overload, applied to a CProgramKey. The type of
            ' the last argument decides which overload runs.
            dataLength = 8 * 1024    ' 2^3    ' 1024
            doc.LoadXml(xmlMessage)

            Dim nsMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)


            Try
                ' This uses the same read/write open as the CAbbr overload, so a read-only or
                ' locked file leaves prg unchanged.
                fs = New FileStream(fileName, FileMode.Open)
                'データサイズ分のバイト配列を用意
                ReDim buffer(dataLength)
                'ストリームから指定した長さ分を読み込み
                Dim tmp As Integer
                ' At most 8192 bytes are taken, and the buffer is then trimmed to the count
                ' actually read.
                tmp = fs.Read(buffer, 0, dataLength)
                'データサイズに一致する配列に再初期化
                ReDim Preserve buffer(tmp - 1)

                'データをバイナリテキストに変換します
                Dim tmpCertificationData As String = byteArrayToHexString(buffer)
                '書き込み
                prg.SendConfiguration.AddressInfo.CertificationData = tmpCertificationData
                ' The certificate bytes and their hex form are stored before the XML fields are
                ' read, as in the CAbbr overload.
                prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = buffer

                ' A missing element among the three stops the reads at that point, and the
                ' remaining fields stay as they were.
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = doc.SelectSingleNode("//AddressType/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = doc.SelectSingleNode("//AddressNo/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = doc.SelectSingleNode("//AddressKind/text()").Value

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
        ''' API-コメント用
        ''' </summary>
        ''' <param name="xmlMessage">パースを行うメッセージデータ</param>
        ''' <param name="MessageNamespace">パースを行うメッセージの名前空間</param>
        ''' <param name="fileName">ファイル名（フルパス）</param>
        ''' <param name="abbr">短縮を束縛するクラス</param>
        ''' <returns>0 正常, -1 異常</returns>
        Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String, _
     ByVal MessageNamespace As String, _
     ByRef fileName As String, _
     ByVal abbr As DataObjectV71.Device.Address.CAbbr) As Integer

            Dim ret As Integer
            Dim fs As FileStream = Nothing
            Dim buffer() As Byte
            Dim dataLength As Integer
            Dim doc As XmlDocument = New XmlDocument()

            dataLength = 8 * 1024    ' 2^3    ' 1024
            ' As in the other Set methods, invalid XML raises before the Try. The message's
            ' content is not read in this method.
            doc.LoadXml(xmlMessage)

            Dim nsMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)


            Try
                ' If the open fails, the photo fields and PhotoEditFlag keep their previous
                ' values.
                fs = New FileStream(fileName, FileMode.Open)
                'データサイズ分のバイト配列を用意
                ReDim buffer(dataLength)
                'ストリームから指定した長さ分を読み込み
                Dim tmp As Integer
                ' Only the first 8192 bytes of a larger image are read.
                tmp = fs.Read(buffer, 0, dataLength)
                'データサイズに一致する配列に再初期化
                ReDim Preserve buffer(tmp - 1)

                'データをバイナリテキストに変換します
                Dim tmpPhotoData As String = byteArrayToHexString(buffer)
                '書き込み
                abbr.SendConfiguration.AddressInfo.PhotoData = tmpPhotoData
                ' PhotoSize is the byte count actually read, stored as text. A 3000-byte image
                ' gives "3000"; a 10000-byte image is cut to 8192 and gives "8192".
                abbr.SendConfiguration.AddressInfo.PhotoSize = tmp.ToString
                ' The entry is marked Modified only after the data and the size are both set, so a
                ' failed read leaves the flag as it was.
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified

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
        ''' API-コメント用
        ''' </summary>
        ''' <param name="xmlMessage">パースを行うメッセージデータ</param>
        ''' <param name="MessageNamespace">パースを行うメッセージの名前空間</param>
        ''' <param name="fileName">ファイル名（フルパス）</param>
        ''' <param name="programKey">プログラムキーを束縛するクラス</param>
        ''' <returns>0 正常, -1 異常</returns>
        Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String, _
         ByVal MessageNamespace As String, _
         ByRef fileName As String, _
         ByVal programKey As DataObjectV71.Device.Address.CProgramKey) As Integer

            Dim ret As Integer
            Dim fs As FileStream = Nothing
            Dim buffer() As Byte
            Dim dataLength As Integer
            Dim doc As XmlDocument = New XmlDocument()
            dataLength = 8 * 1024    ' 2^3    ' 1024
            ' This method follows the same steps as the CProgramKey overload of SetAbbrSmime.
            doc.LoadXml(xmlMessage)

            Dim nsMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)


            Try
                fs = New FileStream(fileName, FileMode.Open)
                'データサイズ分のバイト配列を用意
                ReDim buffer(dataLength)
                'ストリームから指定した長さ分を読み込み
                Dim tmp As Integer
                ' Up to 8192 bytes are read, and the buffer is then trimmed to the real count.
                tmp = fs.Read(buffer, 0, dataLength)
                'データサイズに一致する配列に再初期化
                ReDim Preserve buffer(tmp - 1)

                'データをバイナリテキストに変換します
                Dim tmpCertificationData As String = byteArrayToHexString(buffer)
                '書き込み
                programKey.SendConfiguration.AddressInfo.CertificationData = tmpCertificationData
                ' The certificate is stored before the XML values, so a message missing those
                ' values still updates CertData.
                programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = buffer

                ' The three address values are read in order, and the first missing one ends the
                ' reads.
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = doc.SelectSingleNode("//AddressType/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = doc.SelectSingleNode("//AddressNo/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = doc.SelectSingleNode("//AddressKind/text()").Value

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
        ''' プログラムページ名称情報のメッセージパース
        ''' </summary>
        ''' <param name="xmlMessage">パースを行うメッセージデータ</param>
        ''' <param name="MessageNamespace">パースを行うメッセージの名前空間</param>
        ''' <param name="ProgramPageNameInf">設定するプログラムページ名称情報クラス</param>
        ''' <returns>True 正常, False 異常</returns>
        ''' <remarks>
        ''' SetProgramKeyInfに引き渡すプログラムページ名称情報を解析する
        ''' </remarks>
        Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef ProgramPageNameInf As DataObjectV71.Device.Address.Parameter.CProgramPageNameInf) As Boolean

            Dim doc As XmlDocument = New XmlDocument()
            ' Malformed XML throws here, outside the Try, instead of returning False.
            doc.LoadXml(xmlMessage)

            Dim nsMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Try

                ' ProgramKeyPerPage is assigned before the list check. A message that has it but
                ' no ProgramPageNameList returns False with this field already changed, and a
                ' missing ProgramKeyPerPage returns False through the Catch.
                ProgramPageNameInf.ProgramKeyPerPage = doc.SelectSingleNode("//ProgramKeyPerPage/text()").Value
                'ProgramPageNameListクラスの確認
                If doc.SelectSingleNode("//ProgramPageNameList") Is Nothing Then
                    ' Returning here leaves the existing ProgramPageNameList untouched.
                    Return False
                End If
                '構成単位の取得
                Dim i As Integer = 0

                ProgramPageNameInf.ProgramPageNameList = Nothing
                ' The old list is replaced by an empty new one, so pages from an earlier call
                ' never mix with these.
                ProgramPageNameInf.ProgramPageNameList = New DataObjectV71.Device.Address.Parameter.CProgramPageNameList

                ' Matches every ProgramPageName element in the message, in document order. The
                ' ProgramPageNameList element does not match, because the name test is exact.
                Dim xmlNodes As XmlNodeList = doc.SelectNodes("//ProgramPageName")
                Dim ProgramPageName As DataObjectV71.Device.Address.Parameter.CProgramPageName
                ' One scratch document is reused for every page; each LoadXml replaces its whole
                ' content.
                Dim docxmlPage As XmlDocument = New XmlDocument
                For Each xmlPageName As XmlNode In xmlNodes
                    ProgramPageName = New DataObjectV71.Device.Address.Parameter.CProgramPageName()
                    ProgramPageName.SetDefault(False)
                    ' Each page is parsed again on its own so that the //Index and //Name searches
                    ' below see only this page. Run on doc, they would return the first page's
                    ' values every time.
                    docxmlPage.LoadXml(xmlPageName.OuterXml)
                    ' A page without Index text throws. The Catch then returns False, and the
                    ' pages already added stay in the new list.
                    ProgramPageName.Index = docxmlPage.SelectSingleNode("//Index/text()").Value
                    ' A missing Name, including an empty Name element with no text node, marks the
                    ' page empty (NotRegistered) with a blank name. IsEntry keeps the value SetDefault gave
                    ' it.
                    If docxmlPage.SelectSingleNode("//Name/text()") IsNot Nothing Then
                        ' Only a page with Name text counts as registered and gets IsEntry set to
                        ' True.
                        ProgramPageName.Name = docxmlPage.SelectSingleNode("//Name/text()").Value
                        ProgramPageName.IsEntry = True
                        ProgramPageName.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        ProgramPageName.Name = ""
                        ProgramPageName.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End If
                    ProgramPageNameInf.ProgramPageNameList.Add(ProgramPageName)
                    i = i + 1
                Next
                ' When the list element has no page children, this still returns True, with an
                ' empty list.
                Return True
            Catch ex As Exception

                Return False
            End Try


        End Function

        ''' <summary> ****
        ''' <para>[説　明]</para>
        ''' 添付データバイナリをファイルへ書き込む
        ''' </summary>
        ''' <param name="fileName">書き込むファイル名</param>
        ''' <param name="strAttachData">12Byteヘッダ情報を除いた添付データ(バイナリ16進数列)</param>
        ''' <param name="outDataSize">バイナリスの長さ</param>
        ''' <returns>作成に成功したかどうか</returns>
        ''' <remarks>****</remarks>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim fs As FileStream = Nothing

            Try
                '添付データバイナリ変換
                Dim buffer() As Byte = hexStringToByteArray(strAttachData)

                ' outDataSize is set before the file is opened. If the file cannot be created, the
                ' call returns False but outDataSize already holds the decoded length.
                outDataSize = buffer.Length

                ' FileMode.Create makes a new file or truncates an existing one, so afterwards the
                ' file holds exactly these bytes.
                fs = New FileStream(fileName, FileMode.Create)
                'バイトデータを書込み
                fs.Write(buffer, 0, buffer.Length)

                Return True

            Catch ex As Exception
                ' A failed conversion or write ends here, and any bytes already written stay in
                ' the file.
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

        '2020/10/13 ExtraCardType_117 add
        ''' <summary> ****
        ''' <para>[説　明]</para>
        ''' 添付データバイナリをファイルへ書き込む
        ''' </summary>
        ''' <param name="fileName">書き込むファイル名</param>
        ''' <param name="strAttachData">12Byteヘッダ情報を除いた添付データ(文字列)</param>
        ''' <param name="outDataSize">バイナリスの長さ</param>
        ''' <returns>作成に成功したかどうか</returns>
        ''' <remarks>****</remarks>
        Public Shared Function MakeAttachDataFileExtraCardType_117(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim fs As FileStream = Nothing

            Try
                '添付データバイナリ変換
                Dim buffer() As Byte = StringToByteArray(strAttachData)

                ' The bytes come from StringToByteArray instead of the hex decoder, matching the
                ' way SetAuthData uses byteArrayToString for the ExtraCardType_117 card type.
                ' Apart from that, this method behaves like the hex overload.
                outDataSize = buffer.Length

                ' An existing file is truncated and rewritten.
                fs = New FileStream(fileName, FileMode.Create)
                'バイトデータを書込み
                fs.Write(buffer, 0, buffer.Length)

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

        ''' <summary> ****
        ''' <para>[説　明]</para>
        ''' 添付データバイナリをファイルへ書き込む
        ''' </summary>
        ''' <param name="fileName">書き込むファイル名</param>
        ''' <param name="byteAttachData">12Byteヘッダ情報を除いた添付データ(バイナリスの配列)</param>
        ''' <param name="outDataSize">バイナリスの長さ</param>
        ''' <returns>作成に成功したかどうか</returns>
        ''' <remarks>****</remarks>
        ''' <history>
        ''' 2012/02/07      Add byteAttachDataを追加
        ''' </history>
        Public Shared Function MakeAttachDataFile(ByVal fileName As String, _
                    ByVal byteAttachData() As Byte, ByRef outDataSize As Integer) As Boolean

            Dim fs As FileStream = Nothing

            Try

                ' A Nothing array throws on .Length inside the Try, so the call returns False and
                ' outDataSize is left unchanged.
                outDataSize = byteAttachData.Length

                ' The caller's array is written as it is, with no conversion step.
                fs = New FileStream(fileName, FileMode.Create)
                'バイトデータを書込み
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

        Public Shared Function MakeAttachDataFile_IconData(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean

            Dim fs As FileStream = Nothing
            ' The Base64 decode runs before the Try, so invalid Base64 raises FormatException to
            ' the caller instead of returning False.
            Dim imgMs As MemoryStream = New MemoryStream(System.Convert.FromBase64String(strAttachData))
            Dim buffer() As Byte = imgMs.ToArray
            Try
                ' The size is the decoded byte length, not the length of the Base64 text. For
                ' example, 8 Base64 characters decode to at most 6 bytes.
                outDataSize = buffer.Length

                ' FileMode.Create overwrites any existing file.
                fs = New FileStream(fileName, FileMode.Create)
                'バイトデータを書込み
                fs.Write(buffer, 0, buffer.Length)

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

        Public Shared Function MakeTrackPackageData(ByVal OapMajor As String _
                                                    , ByVal OapMinor As String _
                                                    , ByVal inProductName As String _
                                                    , ByVal fileName As String _
                                                    , ByVal oTrackInfoCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection _
                                                    , ByRef htIDTable As Hashtable) As Boolean

            Dim igCounter As Integer = 0

            Dim sw As StreamWriter = Nothing
            Try
                Dim pdFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim pdDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)

                ' A new table replaces whatever the caller passed in, even if the method fails
                ' later. Its keys are record numbers starting at 1, in write order.
                htIDTable = New Hashtable

                ' With append set to False, any existing file is overwritten.
                sw = New StreamWriter(fileName, False)

                ' The line order is fixed: file header, data header, column header, the records,
                ' then "@End".
                sw.WriteLine(pdFileHeader.GetLine)
                sw.WriteLine(pdDataHeader.GetLine)
                sw.WriteLine(DataObjectV71.Device.UserAuth.CTrackInfo.GetPackageHeader)

                ' Only Appended and Modified tracks are written, and only they get a number. For
                ' example, Appended A, unchanged B and Modified C give two records and the table
                ' {1: A, 2: C}.
                For Each caCollectionInfo As DataObjectV71.Device.UserAuth.CTrackInfo In oTrackInfoCollection
                    If caCollectionInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        ' Appended tracks pass True to GetPackageDataRecord and Modified tracks
                        ' pass False. Apart from that, both branches are the same.
                        sw.WriteLine(normalizedForPackageData(caCollectionInfo.GetPackageDataRecord(True)))
                        igCounter = igCounter + 1
                        htIDTable(igCounter) = caCollectionInfo.TrackSetting.TrackName

                    ElseIf caCollectionInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        sw.WriteLine(normalizedForPackageData(caCollectionInfo.GetPackageDataRecord(False)))
                        igCounter = igCounter + 1
                        htIDTable(igCounter) = caCollectionInfo.TrackSetting.TrackName

                    End If
                Next

                ' "@End" is written only if every record was written. An exception leaves a file
                ' without it and returns False.
                sw.WriteLine("@End")


                Return True

            Catch ex As Exception

                '失敗
                Return False

            Finally
                If sw IsNot Nothing Then
                    Try
                        ' Closing the writer flushes the buffered lines to disk. An exception
                        ' during the flush is swallowed here.
                        sw.Close()
                    Catch ex As Exception

                    End Try
                    sw = Nothing
                End If
            End Try

        End Function

        Public Shared Function MakeUserPackageData(ByVal OapMajor As String _
                                                   , ByVal OapMinor As String _
                                                   , ByVal inProductName As String _
                                                   , ByVal fileName As String _
                                                   , ByVal oUserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection _
                                                   , ByRef htIDTable As Hashtable _
                                              ) As Boolean

            Dim igCounter As Integer = 0

            Dim sw As StreamWriter = Nothing
            Try
                Dim pdFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim pdDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)

                ' The caller's table is replaced. Keys are user IDs (numeric AuthNo values), and
                ' values are user names.
                htIDTable = New Hashtable

                sw = New StreamWriter(fileName, False)

                sw.WriteLine(pdFileHeader.GetLine)
                sw.WriteLine(pdDataHeader.GetLine)
                ' The column header is followed by records in collection order, and the file
                ' closes with "@End", as in the track package.
                sw.WriteLine(DataObjectV71.Device.UserAuth.CUserInfo.GetPackageHeader(False))

                '既存データのIDを登録
                For Each caCollectionInfo As DataObjectV71.Device.UserAuth.CUserInfo In oUserInfoCollection
                    ' In the first pass, each Modified user whose AuthNo parses as an integer
                    ' reserves that number, so Appended users below cannot take it. A non-numeric
                    ' AuthNo reserves nothing.
                    If caCollectionInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' TryParse overwrites igCounter, which here only holds a scratch value.
                        ' The second pass sets it again for each user.
                        If Integer.TryParse(caCollectionInfo.AuthUserSetting.AuthNo, igCounter) Then
                            htIDTable(igCounter) = caCollectionInfo.AuthUserSetting.UserName
                        End If
                    End If
                Next

                ' The second pass writes the records, with Appended and Modified users interleaved
                ' in collection order, and gives each Appended user an ID.
                For Each caCollectionInfo As DataObjectV71.Device.UserAuth.CUserInfo In oUserInfoCollection
                    If caCollectionInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        Dim svalue As Integer = -1
                        ' An Appended user falls into one of three cases: no usable AuthNo
                        ' (non-numeric, or below 1), an AuthNo already in the table, or a free
                        ' AuthNo.
                        If Integer.TryParse(caCollectionInfo.AuthUserSetting.AuthNo, svalue) = False OrElse _
                            svalue < 1 Then
                            ' In the first case the record is written first, and then the smallest
                            ' ID from 1 to 1000 that is not in the table is found.
                            sw.WriteLine(normalizedForPackageData(caCollectionInfo.GetPackageDataRecord(True, False)))

                            igCounter = 1
                            ' If every ID from 1 to 1000 is taken, the loop ends with igCounter at
                            ' 1001, and the assignment after the branches stores the name under
                            ' 1001.
                            While igCounter <= 1000
                                If htIDTable.ContainsKey(igCounter) = False Then
                                    ' 新規
                                    htIDTable(igCounter) = caCollectionInfo.AuthUserSetting.UserName
                                    Exit While
                                End If
                                igCounter = igCounter + 1
                            End While
                        ElseIf htIDTable.ContainsKey(svalue) Then
                            ' For a conflicting AuthNo, the record is written only when a free ID
                            ' is found. If none is free, no record is written, but the name still
                            ' goes into the table under 1001.
                            igCounter = 1
                            While igCounter <= 1000
                                If htIDTable.ContainsKey(igCounter) = False Then
                                    sw.WriteLine(normalizedForPackageData(caCollectionInfo.GetPackageDataRecord(True, False)))
                                    ' 済み
                                    Exit While
                                End If
                                igCounter = igCounter + 1
                            End While
                        Else
                            ' A free, positive AuthNo keeps its own number. The record uses False
                            ' as its first argument, the same as for Modified users.
                            sw.WriteLine(normalizedForPackageData(caCollectionInfo.GetPackageDataRecord(False, False)))
                            ' 元通り
                            igCounter = svalue
                        End If
                        ' For example, Modified users 1 "A" and 3 "C" reserve IDs 1 and 3.
                        ' Appended "X" with an empty AuthNo then gets 2, Appended "Y" with AuthNo
                        ' 3 gets 4, and Appended "Z" with AuthNo 7 keeps 7.
                        htIDTable(igCounter) = caCollectionInfo.AuthUserSetting.UserName
                    ElseIf caCollectionInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' Modified users are written but do not change the table; their IDs were
                        ' registered in the first pass.
                        sw.WriteLine(normalizedForPackageData(caCollectionInfo.GetPackageDataRecord(False, False)))
                    End If
                Next

                ' As in the track package, "@End" appears only when the whole loop has completed
                ' without an exception.
                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                '失敗
                Return False

            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch ex As Exception

                    End Try
                    sw = Nothing
                End If
            End Try

        End Function

    End Class

End Namespace
