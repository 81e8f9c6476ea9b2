' Writes the package data files for address-book, group, program-key, S/MIME and user-auth data,
' and reads track and user-auth settings back from XML. Each Make method writes the same layout: a
' file header line, a data header line, a column header line, one record line per selected item,
' then "@End". Each Make method also refills the caller's htIDTable, mapping the 1-based position
' of every written record to that item's number or user name. A Make method returns False instead
' of throwing, and closes the file in Finally. SetTrackList feeds each Track element through
' SetTrackInfo, which then normalizes the function limits with ConvertTrackFunction.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

Namespace Utility
Partial Public Class CMessageUtility


#Region " メールアドレス帳 "

    'Security**********************************************************
    'Abstraction:認証データファイルを作成する。
    'Argument: オブジェクト 
    'ReturnValue: 成功/失敗フラグ
    'Remarks:
    'Security**********************************************************
    Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String _
                                                    , ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection _
                                                    , ByVal deviceAuthType As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum _
                                                    , ByVal deviceCardType2 As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum _
                                                    , ByVal sBioType As String _
                                                    , ByRef htIDTable As Hashtable _
                                                    ) As Boolean

        ' sw starts as Nothing so Finally can tell whether the file was ever opened; a failure in
        ' the header constructors leaves nothing to close.
        Dim sw As System.IO.StreamWriter = Nothing
        Dim oFileHeader As FileHeader
        Dim oDataHeader As DataHeader
        ' iCount numbers the written records from 1 and is the htIDTable key, so keys follow file
        ' order; the third record written gets key 3.
        Dim iCount As Int32 = 0

        ' This label goes into every primary-type record; it is "CardAuth" unless the primary type
        ' is Biometric.
        Dim device As String = "CardAuth"
        If deviceAuthType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            device = "BiometricAuth"
        End If

        Try
            '認証ユーザーデータ作成
            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)

            'データヘッダー
            oDataHeader = New DataHeader(CCommon.DataTypeEnum.AuthData)

            ' The caller's table is replaced only once both headers are built; if a later step
            ' throws, the caller keeps this new table holding only the records written so far.
            htIDTable = New Hashtable

            'ファイル出力開始
            sw = New System.IO.StreamWriter(fileName, False)

            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            sw.WriteLine(oFileHeader.GetLine())

            'データヘッダー
            sw.WriteLine(oDataHeader.GetLine())

            ' The column header comes after the two header lines and before any record, which
            ' gives the fixed line order of the file.
            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader(False))

            '■■■■■データ出力■■■■■
            For Each documentInfo As DataObjectV74.Device.UserAuth.CUserInfo In oUserInfoCollection
                'レコードの作成
                If (documentInfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended OrElse
                     documentInfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    '認証データのチェック
                    If documentInfo.HasAuthData(deviceAuthType, sBioType) Then
                        ' Only users with Appended or Modified flags and data for the primary type
                        ' reach this line. The record goes through normalizedForPackageData, so
                        ' "True"/"False" in it are written in lowercase.
                        sw.WriteLine(normalizedForPackageData(documentInfo.GetAuthDataPackageDataRecord(device, deviceAuthType, sBioType, False)))
                        '保存レコードを追加
                        iCount = iCount + 1
                        ' The two branches exclude each other, so each user adds at most one
                        ' record and one table entry per call.
                        htIDTable.Item(iCount) = documentInfo.AuthUserSetting.UserName

                    ElseIf deviceCardType2 <> DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric AndAlso
                        deviceCardType2 <> DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                        '生体認証以外の場合
                        If documentInfo.HasAuthData(deviceCardType2, "") Then
                            ' Reached only when the user has no data for the primary type. The
                            ' record is built, like the check, for the second card type. A
                            ' biometric second type never takes this path.
                            sw.WriteLine(normalizedForPackageData(documentInfo.GetAuthDataPackageDataRecord("CardAuth", deviceCardType2, "", False)))
                            '保存レコードを追加
                            iCount = iCount + 1
                            ' This shares the counter with the primary branch, so keys stay
                            ' contiguous across both kinds of record, e.g. 1, 2, 3 even when
                            ' record 2 came from the second card type.
                            htIDTable.Item(iCount) = documentInfo.AuthUserSetting.UserName
                        End If
                    End If
                End If
            Next

            ' "@End" is written even when no record qualified, so an empty result is still a
            ' complete file of three header lines plus this terminator.
            sw.WriteLine("@End")

            '戻り値
            Return True

        Catch ex As Exception
            ' Any exception (opening the file, building a record) becomes False. The file may then
            ' be partly written and htIDTable partly filled.
            Return False
        Finally
            If sw IsNot Nothing Then
                Try
                    ' Close runs on both success and failure. An exception from Close is
                    ' swallowed, so it never replaces the value already being returned.
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Writes S/MIME records for abbreviated-number addresses. Each SMimeList entry with
    ''' AddressType exactly "Abbr" is looked up by AddressNo. The entry's certificate is stored as
    ''' hex on that address, and the address's S/MIME record is written. Entries whose number is not
    ''' in oAbbrCollection are skipped without error.
    ''' </summary>
    Public Shared Function MakeAbbrSmimePackageData( _
                                                    ByVal OapMajor As String, _
                                                    ByVal OapMinor As String, _
                                                    ByVal inProductName As String, _
                                                    ByVal fileName As String, _
                                                    ByVal SMimeList As DataObjectV74.Device.Address.Parameter.CSMimeSettingList, _
                                                    ByVal oAbbrCollection As DataObjectV74.Device.Address.CAbbrCollection, _
                                                    ByRef htIDTable As Hashtable _
                                                ) As Boolean

        Dim sw As System.IO.StreamWriter = Nothing
        Dim oFileHeader As FileHeader
        Dim oDataHeader As DataHeader
        Dim iCount As Int32 = 0

        Try
            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)

            'データヘッダー
            oDataHeader = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

            ' This replaces the caller's table before the file is opened, with the same
            ' partial-result rule as the other Make methods.
            htIDTable = New Hashtable

            'ファイル出力開始
            sw = New System.IO.StreamWriter(fileName, False)

            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            sw.WriteLine(oFileHeader.GetLine())

            'データヘッダー
            sw.WriteLine(oDataHeader.GetLine())

            'メールアドレス帳ヘッダー
            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbr.GetSmimePackageHeader(False))

            Dim oAddressInfo As DataObjectV74.Device.Address.CAbbr

            '■■■■■データ出力■■■■■
            For i As Int32 = 0 To SMimeList.Count - 1
                ' This comparison is case-sensitive, so "abbr" or "ABBR" entries are skipped; the
                ' program-key version compares without regard to case.
                If SMimeList(i).AddressType = "Abbr" Then
                    ' A Nothing result means the address number has no entry in the collection,
                    ' and that entry is skipped.
                    oAddressInfo = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)
                    If oAddressInfo IsNot Nothing Then
                        ' This writes into the object held by oAbbrCollection, so the certificate
                        ' hex stays on the caller's address after return. Nothing or empty
                        ' CertData stores "".
                        oAddressInfo.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
                        'レコードの作成
                        sw.WriteLine(normalizedForPackageData(oAddressInfo.GetSmimePackageDataRecord(False)))
                        '保存レコードを追加
                        iCount = iCount + 1
                        ' The key is the running record number and the value is the address's
                        ' AbbrNo.
                        htIDTable.Item(iCount) = oAddressInfo.AbbrNo
                    End If
                End If
            Next

            sw.WriteLine("@End")

            '戻り値
            Return True

        Catch ex As Exception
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

    ''' <summary>
    ''' Writes S/MIME records for program keys in the same way as MakeAbbrSmimePackageData, looking
    ''' entries up by key number. The data header uses the same AbbrSmime type as the
    ''' abbreviated-address version. Unmatched key numbers are skipped.
    ''' </summary>
    Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String,
                                                   ByVal OapMinor As String,
                                                   ByVal inProductName As String,
                                                   ByVal fileName As String,
                                                   ByVal SMimeList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.CSMimeSettingList,
                                                   ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection,
                                                   ByRef htIDTable As Hashtable
                                               ) As Boolean

        Dim sw As System.IO.StreamWriter = Nothing
        Dim oFileHeader As FileHeader
        Dim oDataHeader As DataHeader
        Dim iCount As Int32 = 0

        Try
            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)

            'データヘッダー
            oDataHeader = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable

            'ファイル出力開始
            sw = New System.IO.StreamWriter(fileName, False)

            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            sw.WriteLine(oFileHeader.GetLine())

            'データヘッダー
            sw.WriteLine(oDataHeader.GetLine())

            'メールアドレス帳ヘッダー
            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey.GetSmimePackageHeader(False))

            Dim oAddressInfo As DataObjectV74.Device.Address.CProgramKey

            '■■■■■データ出力■■■■■
            For i As Int32 = 0 To SMimeList.Count - 1
                ' Both sides are upper-cased, so "ProgramKey", "programkey" and "PROGRAMKEY" all
                ' select the entry.
                If SMimeList(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                    oAddressInfo = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)
                    If oAddressInfo IsNot Nothing Then
                        ' As in the Abbr version, the hex certificate is stored on the caller's
                        ' program-key object before its record is built.
                        oAddressInfo.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
                        'レコードの作成
                        sw.WriteLine(normalizedForPackageData(oAddressInfo.GetSmimePackageDataRecord(False)))
                        '保存レコードを追加
                        iCount = iCount + 1
                        ' The table maps the record number to KeyNo.
                        htIDTable.Item(iCount) = oAddressInfo.KeyNo
                    End If
                End If
            Next

            sw.WriteLine("@End")

            '戻り値
            Return True

        Catch ex As Exception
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

    ''' <summary>
    ''' This replaces every "True" with "true" and every "False" with "false" anywhere in the line,
    ''' e.g. "5,True,A" becomes "5,true,A". The replacement is case-sensitive and also applies
    ''' inside other field values. A Nothing source throws, which the calling Make method turns into
    ''' False.
    ''' </summary>
    Private Shared Function normalizedForPackageData(ByVal source As String) As String
        Return source.Replace("True", "true").Replace("False", "false")
    End Function

    'Security**********************************************************
    'Abstraction:宛先パッケージファイルを作成する。
    'Argument: オブジェクト
    'ReturnValue: 成功/失敗フラグ
    'Remarks:
    'Security**********************************************************
    Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String _
                                                , ByVal oAbbrCollection As DataObjectV74.Device.Address.CAbbrCollection _
                                                , ByRef htIDTable As Hashtable _
                                                ) As Boolean

        Dim sw As System.IO.StreamWriter = Nothing
        Dim oFileHeader As FileHeader
        Dim oDataHeader As DataHeader
        Dim iCount As Int32 = 0

        Try
            '宛先データ作成
            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            oFileHeader = New FileHeader(OapMajor, OapMinor, productName)

            'データヘッダー
            oDataHeader = New DataHeader(CCommon.DataTypeEnum.Abbr)

            htIDTable = New Hashtable

            'ファイル出力開始
            sw = New System.IO.StreamWriter(fileName, False)

            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            sw.WriteLine(oFileHeader.GetLine())

            'データヘッダー
            sw.WriteLine(oDataHeader.GetLine())

            'メールアドレス帳ヘッダー
            sw.WriteLine(DataObjectV74.Device.Address.CAbbr.GetPackageHeader(False))

            Dim oAddressInfo As DataObjectV74.Device.Address.CAbbr

            '■■■■■データ出力■■■■■
            For Each oAddressInfo In oAbbrCollection
                ' Only Appended or Modified addresses are written. Other flags, such as Registered
                ' set by the parsing methods, add neither a line nor a table entry.
                If (oAddressInfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended OrElse
                    oAddressInfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    'レコードの作成
                    If oAddressInfo.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                        ' An ImageType of "Photo" is blanked before the record is built. The
                        ' change is made on the caller's object and remains after the call.
                        oAddressInfo.SendConfiguration.AddressInfo.ImageType = ""
                    End If

                    sw.WriteLine(normalizedForPackageData(oAddressInfo.GetPackageDataRecord(False)))
                    '保存レコードを追加
                    iCount = iCount + 1
                    ' The table maps the record number to AbbrNo.
                    htIDTable.Item(iCount) = oAddressInfo.AbbrNo
                End If
            Next

            sw.WriteLine("@End")

            '戻り値
            Return True

        Catch ex As Exception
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

    'Security**********************************************************
    'Abstraction:グループ登録パッケージファイルを作成する。
    'Argument: オブジェクト
    'ReturnValue: 成功/失敗フラグ
    'Remarks:
    'Security**********************************************************
    Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String _
                                                 , ByVal oGroupAbbrCollection As DataObjectV74.Device.Address.CGroupAbbrCollection _
                                                 , ByRef htIDTable As Hashtable _
                                                 ) As Boolean

        Dim sw As System.IO.StreamWriter = Nothing
        Dim oFileHeader As FileHeader
        Dim oDataHeader As DataHeader
        Dim iCount As Int32 = 0

        Try
            '宛先データ作成
            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)

            'データヘッダー
            oDataHeader = New DataHeader(CCommon.DataTypeEnum.GroupAbbr)

            htIDTable = New Hashtable

            'ファイル出力開始
            sw = New System.IO.StreamWriter(fileName, False)

            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            sw.WriteLine(oFileHeader.GetLine())

            'データヘッダー
            sw.WriteLine(oDataHeader.GetLine())

            'メールアドレス帳ヘッダー
            sw.WriteLine(DataObjectV74.Device.Address.CGroupAbbr.GetPackageHeader(False))

            Dim oAddressInfo As DataObjectV74.Device.Address.CGroupAbbr

            '■■■■■データ出力■■■■■
            For Each oAddressInfo In oGroupAbbrCollection
                ' The same Appended/Modified filter as addresses decides which groups are written.
                If (oAddressInfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended OrElse
                    oAddressInfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    'レコードの作成
                    sw.WriteLine(normalizedForPackageData(oAddressInfo.GetPackageDataRecord(False)))
                    '保存レコードを追加
                    iCount = iCount + 1
                    ' The table maps the record number to GroupAbbrNo.
                    htIDTable.Item(iCount) = oAddressInfo.GroupAbbrNo
                End If
            Next

            sw.WriteLine("@End")

            '戻り値
            Return True

        Catch ex As Exception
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


    'Security**********************************************************
    'Abstraction:プログラムレコードパッケージファイルを作成する。
    'Argument: オブジェクト
    'ReturnValue: 成功/失敗フラグ
    'Remarks:
    'Security**********************************************************
    Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String _
                                               , ByVal oProgramKeyCollection As DataObjectV74.Device.Address.CProgramKeyCollection _
                                               , ByRef htIDTable As Hashtable _
                                               ) As Boolean

        Dim sw As System.IO.StreamWriter = Nothing
        Dim oFileHeader As FileHeader
        Dim oDataHeader As DataHeader
        Dim iCount As Int32 = 0

        Try
            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)

            'データヘッダー
            oDataHeader = New DataHeader(CCommon.DataTypeEnum.ProgramKey)

            htIDTable = New Hashtable

            'ファイル出力開始
            sw = New System.IO.StreamWriter(fileName, False)

            '■■■■■ヘッダ■■■■■
            'ファイルヘッダー
            sw.WriteLine(oFileHeader.GetLine())

            'データヘッダー
            sw.WriteLine(oDataHeader.GetLine())

            'メールアドレス帳ヘッダー
            sw.WriteLine(DataObjectV74.Device.Address.CProgramKey.GetPackageHeader(False))

            Dim oAddressInfo As DataObjectV74.Device.Address.CProgramKey

            'プログラム登録の配信をSend.に固定する。
            '   "Send,"の後に、宛先種別と縮小ボタンの丸数字表記が続く
            '   他の機能にも振り分け可能だが、現状でそれらのグループキーの定義がないため、グループはSend
            '■■■■■データ出力■■■■■
            For Each oAddressInfo In oProgramKeyCollection
                If (oAddressInfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended OrElse
                    oAddressInfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    ' The caller's SendGroup is overwritten on each written key before its record
                    ' is built, and it stays "Send" afterwards.
                    oAddressInfo.SendConfiguration.SendGroup = "Send"
                    'レコードの作成
                    sw.WriteLine(normalizedForPackageData(oAddressInfo.GetPackageDataRecord(False)))
                    '保存レコードを追加
                    iCount = iCount + 1
                    ' The table maps the record number to KeyNo.
                    htIDTable.Item(iCount) = oAddressInfo.KeyNo
                End If
            Next

            sw.WriteLine("@End")

            '戻り値
            Return True

        Catch ex As Exception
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

#End Region

#Region " 変換関連 "

    ''' <summary>
    ''' Each byte becomes two uppercase hex digits, e.g. {&amp;H0A, &amp;HFF} gives "0AFF", so the
    ''' output is twice the input length. Nothing or an empty array gives "".
    ''' </summary>
    Private Shared Function byteArrayToHexString(ByVal arr() As Byte) As String
        Dim sb As New Text.StringBuilder

        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If
        For i As Int32 = 0 To arr.Length - 1
            sb.Append(arr(i).ToString("X2"))
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Each byte becomes the Char with the same code, e.g. 65 gives "A". No text encoding is
    ''' applied, so bytes 128 to 255 map straight to those code points.
    ''' </summary>
    Private Shared Function byteArrayToString(ByVal arr() As Byte) As String
        Dim sb As New Text.StringBuilder

        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If
        For i As Int32 = 0 To arr.Length - 1
            sb.Append((Convert.ToChar(arr(i))))
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Reverses byteArrayToHexString, e.g. "0AFF" gives {10, 255}. Hex letters of either case
    ''' parse. An odd length returns Nothing. An empty string returns an empty array. A non-hex pair
    ''' makes Byte.Parse throw FormatException.
    ''' </summary>
    Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
        If hexString.Length Mod 2 <> 0 Then
            Return Nothing
        End If

        ' The length is known to be even here, so halving is exact; "0AFF" gives 2.
        Dim iSize As Int32 = Convert.ToInt32(hexString.Length / 2)
        Dim vbs(iSize - 1) As Byte
        For idx As Int32 = 0 To iSize - 1
            vbs(idx) = Byte.Parse(hexString.Substring(idx * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
        Next
        Return vbs
    End Function

    ''' <summary>
    ''' Trims the input, then encodes it as ASCII. Characters outside ASCII become "?" under the
    ''' default ASCII encoder. A Nothing input throws on Trim.
    ''' </summary>
    Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()
        smplString = smplString.Trim
        Dim vbs(Convert.ToInt32(smplString.Length) - 1) As Byte
        Return Text.Encoding.ASCII.GetBytes(smplString)
    End Function

#End Region

#Region " 認証 "

    ''' <summary>
    ''' Loads the XML, deserializes every Track element into a new CTrackInfo through SetTrackInfo,
    ''' and adds oTrack.Copy to the caller's collection. The result is the number of Track nodes. It
    ''' is 0 when the collection is Nothing or when any step inside Try throws.
    ''' </summary>
    Public Shared Function SetTrackList(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef TrackInfoCollection As DataObjectV74.Device.UserAuth.CTrackInfoCollection _
                                        ) As Int32
        Dim iCount As Int32
        Dim xmlDoc As New XmlDocument
        Dim nsmgr As XmlNamespaceManager
        Dim nl As XmlNodeList
        Dim nd As XmlNode
        Dim oTrack As DataObjectV74.Device.UserAuth.CTrackInfo

        ' LoadXml runs before the Try, so malformed XML throws to the caller instead of returning
        ' 0.
        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' A Nothing collection returns 0, but only after the XML has already been parsed.
        If TrackInfoCollection Is Nothing Then
            Return 0
        End If

        Try
            'Trackの取得
            nl = xmlDoc.SelectNodes("//Track")

            'Trackの設定
            For Each nd In nl
                oTrack = New DataObjectV74.Device.UserAuth.CTrackInfo
                ' OuterXml passes each Track element on its own, which matches the "Track" root
                ' that SetTrackInfo's serializer expects.
                SetTrackInfo(nd.OuterXml, MessageNamespace, oTrack)
                TrackInfoCollection.Add(oTrack.Copy)
            Next

            iCount = nl.Count

        Catch ex As Exception
            ' If one Track fails partway, the tracks already added stay in the collection, yet 0
            ' is returned.
            iCount = 0
        End Try

        Return iCount

    End Function

    ''' <summary>
    ''' Deserializes a CAuthUserSetting from the whole XML string, stores it on UserInfo, and marks
    ''' the user Registered. A Nothing password becomes "". XML the serializer can't read throws
    ''' InvalidOperationException to the caller; nothing here catches it.
    ''' </summary>
    Public Shared Function SetUserInfo(ByVal xmlMessage As String, _
                                       ByVal MessageNamespace As String, _
                                       ByRef UserInfo As DataObjectV74.Device.UserAuth.CUserInfo
                                       ) As Boolean
        Dim xmlSerializer As New XmlSerializer(GetType(DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting))
        Dim AuthUserSetting As Object

        AuthUserSetting = xmlSerializer.Deserialize(New System.IO.StringReader(xmlMessage))
        If AuthUserSetting Is Nothing Then
            Return False
        End If
        UserInfo.AuthUserSetting = CType(AuthUserSetting, DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting)
        ' Registered is neither Appended nor Modified, so MakeAuthDataPackageData skips this user
        ' until its flag changes.
        UserInfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered

        If UserInfo.AuthUserSetting.UserName IsNot Nothing AndAlso UserInfo.AuthUserSetting.UserName.Trim.Equals("") Then
        End If

        'パスワード、Nullの場合はなしにする。
        If UserInfo.AuthUserSetting.Password Is Nothing Then
            UserInfo.AuthUserSetting.Password = ""
        End If

        Return True
    End Function

    ''' <summary>
    ''' Deserializes one Track element into a CTrackSetting and replaces TrackInfo.TrackSetting with
    ''' it. It then marks the track Registered and normalizes its function limits. Deserialization
    ''' errors propagate; SetTrackList catches them.
    ''' </summary>
    Public Shared Function SetTrackInfo(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef TrackInfo As DataObjectV74.Device.UserAuth.CTrackInfo
                                        ) As Boolean
        TrackInfo.TrackSetting.FunctionLimit.SetDefault()

        ' The root override lets an element named Track, rather than the class's default root
        ' name, deserialize.
        Dim xmlSerializer As New XmlSerializer(GetType(DataObjectV74.Device.UserAuth.Parameter.CTrackSetting), New XmlRootAttribute("Track"))
        Dim TrackSetting As Object

        TrackSetting = xmlSerializer.Deserialize(New System.IO.StringReader(xmlMessage))

        If TrackSetting Is Nothing Then
            Return False
        End If

        TrackInfo.TrackSetting = CType(TrackSetting, DataObjectV74.Device.UserAuth.Parameter.CTrackSetting)
        TrackInfo.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered

        ' Conversion runs on the newly deserialized settings, so each non-Boolean limit value is
        ' moved into its companion field.
        ConvertTrackFunction(TrackInfo.TrackSetting.FunctionLimit)

        Return True
    End Function

    'Security**********************************************************
    'Abstraction:Track機能の有効無効をUser認証データの書式で設定する
    'Argument: 種別, 変換後Paramカテゴリ
    'ReturnValue: 
    'Remarks: 
    'Security**********************************************************
    Private Shared Sub ConvertTrackFunction(ByRef oTarget As DataObjectV74.Device.UserAuth.Parameter.CFunctionLimit)
        ' dummy only receives the parsed value; only TryParse's success flag is used.
        Dim dummy As Boolean = False
        With oTarget
            ' TryParse accepts "True"/"false" in any case with surrounding spaces, and those
            ' values are left as they are. Any other value moves to EnablePrint2 and EnablePrint
            ' becomes "True". For example, "Limited" gives EnablePrint2 = "Limited" and
            ' EnablePrint = "True". Nothing also fails to parse, so EnablePrint2 becomes Nothing.
            If Not Boolean.TryParse(.EnablePrint, dummy) Then
                .EnablePrint2 = .EnablePrint
                .EnablePrint = Boolean.TrueString
            End If
            ' The same move-and-enable rule applies to print-send; a Boolean value keeps
            ' EnablePrintSend2 untouched.
            If Not Boolean.TryParse(.EnablePrintSend, dummy) Then
                .EnablePrintSend2 = .EnablePrintSend
                .EnablePrintSend = Boolean.TrueString
            End If
            ' The same rule applies to scan.
            If Not Boolean.TryParse(.EnableScan, dummy) Then
                .EnableScan2 = .EnableScan
                .EnableScan = Boolean.TrueString
            End If
            ' The same rule applies to copy.
            If Not Boolean.TryParse(.EnableCopy, dummy) Then
                .EnableCopy2 = .EnableCopy
                .EnableCopy = Boolean.TrueString
            End If
            ' The same rule applies to fax send, the last of the five converted fields.
            If Not Boolean.TryParse(.EnableFaxSend, dummy) Then
                .EnableFaxSend2 = .EnableFaxSend
                .EnableFaxSend = Boolean.TrueString
            End If
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Serializes one CAbbr to XML under the given namespace through CXmlSerializeUtility. Any
    ''' exception yields "" instead of being thrown.
    ''' </summary>
    Public Shared Function GetAbbrMessage(ByVal target As DataObjectV74.Device.Address.CAbbr, ByVal MessageNamespace As String) As String
        Try
            Return CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV74.Device.Address.CAbbr), MessageNamespace)
        Catch ex As Exception
            Return ""
        End Try
    End Function


End Class
End Namespace
