' Writes package data text files for user authentication data, address book entries, group entries
' and program keys, and fills device data objects from XML messages. Each Make function writes a
' file header line, a data header line and a column header line, then one normalized record per
' chosen item, then "@End". It records in htIDTable each record's 1-based position against that
' item's identifier, and it returns False if any step throws. The S/MIME variants walk the S/MIME
' setting list, look up the matching entry by number and hex-encode its certificate onto that
' entry before writing it. SetTrackList selects every Track element and hands each one to
' SetTrackInfo, which deserializes it and then passes the flag values through
' ConvertTrackFunction.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Namespace Utility

    Partial Public Class CMessageUtility


#Region "Package Data"

        '----------------------------------------------------------------------------------------------------
        '   認証情報（カード）のパッケージデータを作成する
        '----------------------------------------------------------------------------------------------------
        Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, _
                                                           ByVal OapMinor As String, _
                                                           ByVal inProductName As String, _
                                                           ByVal fileName As String, _
                                                           ByVal oUserInfoCollection As CUserInfoCollection, _
                                                           ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, _
                                                           ByVal deviceCardType2 As CAuthDeviceSetting.AuthDataTypeEnum, _
                                                           ByVal sBioType As String, _
                                                           ByRef htIDTable As Hashtable) As Boolean


            ' Set to True only after "@End" is written and to False in the Catch, so the caller
            ' gets True only when the whole file was produced.
            Dim r As Boolean
            Dim countData As Integer
            Dim writer As System.IO.StreamWriter = Nothing
            Dim myDataHeader As PackageData.DataHeader
            Dim myFileHeader As PackageData.FileHeader
            Dim card_type As String

            ' countData is both the record counter and the next htIDTable key, so it must start at
            ' zero for the keys to begin at 1.
            countData = 0
            card_type = "CardAuth"
            ' The record label depends only on the primary auth type: 0 gives "BiometricAuth" and
            ' any other value keeps "CardAuth". This label is also used for users exported through
            ' the fallback check below.
            If deviceAuthType = 0 Then
                card_type = "BiometricAuth"
            End If
            Try
                ' The headers are built inside the Try, so a failure in their constructors also
                ' ends in a False return rather than an exception to the caller.
                myFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                myDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)
                ' The caller's table is replaced before the file is opened. If a later step
                ' throws, the caller is left with a table holding only the records written so far.
                htIDTable = New Hashtable
                ' Passing False for append overwrites any existing file at this path instead of
                ' adding to it.
                writer = New System.IO.StreamWriter(fileName, False)
                ' The line order is fixed: file header, data header, column header line, records,
                ' then the "@End" terminator.
                writer.WriteLine(myFileHeader.GetLine)
                writer.WriteLine(myDataHeader.GetLine)
                writer.WriteLine(CUserInfo.GetAuthDataPackageHeader)
                For Each objItem As CUserInfo In oUserInfoCollection
                    ' Only items flagged Appended or Registered are exported, and items with any
                    ' other edit flag are skipped without a record or a table entry.
                    If objItem.EditFlag = CEnumDefine.EEditFlag.Appended OrElse objItem.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        'データ有
                        If objItem.HasAuthData(deviceAuthType, sBioType) = True Then
                            ' Every record goes through normalizedForPackageData, which lowercases
                            ' the words True and False before the record is written.
                            writer.WriteLine(normalizedForPackageData(objItem.GetAuthDataPackageDataRecord(card_type)))
                            ' The counter is increased before it is used as a key, so the keys
                            ' match the record order. For example, the third exported user is
                            ' stored under key 3.
                            countData += 1
                            htIDTable(countData) = objItem.AuthUserSetting.UserName
                        Else
                            ' When the second type is 0 or 3 there is no fallback check, so a user
                            ' without primary auth data is skipped.
                            If (deviceCardType2 = 0 Or deviceCardType2 = 3) Then
                                Continue For
                            End If
                            ' The fallback check passes an empty biometric type. A match still
                            ' writes the record with the card_type chosen from the primary type.
                            If objItem.HasAuthData(deviceCardType2, "") = True Then
                                writer.WriteLine(normalizedForPackageData(objItem.GetAuthDataPackageDataRecord(card_type)))
                                countData += 1
                                htIDTable(countData) = objItem.AuthUserSetting.UserName
                            End If
                        End If
                    End If
                Next
                ' The terminator is written even when no user qualifies, which leaves a file of
                ' three header lines followed by "@End".
                writer.WriteLine("@End")

                r = True
            Catch ex As Exception
                'エラーした場合は False を返す
                r = False
            Finally
                ' The writer is closed whether or not an exception occurred. An exception from
                ' Close is swallowed, so the result already set in r is kept.
                If writer IsNot Nothing Then
                    Try
                        writer.Close()
                    Catch writerEx As Exception
                    End Try
                    writer = Nothing
                End If
            End Try
            Return r
        End Function

        '----------------------------------------------------------------------------------------------------
        '   アドレス帳（宛先）のSMimeパッケージデータを作成する
        '----------------------------------------------------------------------------------------------------
        Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, _
                                                            ByVal OapMinor As String, _
                                                            ByVal inProductName As String, _
                                                            ByVal fileName As String, _
                                                            ByVal SMimeList As CSMimeSettingList, _
                                                            ByVal oAbbrCollection As CAbbrCollection, _
                                                            ByRef htIDTable As Hashtable) As Boolean

            Dim r As Boolean
            Dim countData As Integer
            Dim writer As System.IO.StreamWriter = Nothing
            Dim myDataHeader As PackageData.DataHeader
            Dim myFileHeader As PackageData.FileHeader

            ' The count doubles as the htIDTable key, so the first exported entry gets key 1.
            countData = 0 'レコード数初期化
            Try
                myFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' The data header marks the file as address book S/MIME data.
                myDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable
                writer = New System.IO.StreamWriter(fileName, False)
                writer.WriteLine(myFileHeader.GetLine)
                writer.WriteLine(myDataHeader.GetLine)
                writer.WriteLine(CAbbr.GetSmimePackageHeader)
                '取出し
                Dim myItem As CAbbr
                Dim oldAbbrNo As String = ""
                Dim abbrNoCount As Integer = 0
                ' The loop walks the S/MIME list by index, so records appear in S/MIME list order,
                ' not in the order of the address collection.
                For i As Integer = 0 To SMimeList.Count - 1
                    ' This is an exact, case-sensitive match on "Abbr". The program key variant
                    ' compares in upper case instead.
                    If SMimeList(i).AddressType = "Abbr" Then
                        ' An AddressNo with no matching entry returns Nothing and is skipped
                        ' without a record.
                        myItem = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)
                        If myItem IsNot Nothing Then
                            ' This changes the collection's own entry, so the hex certificate
                            ' stays on it after the call. For example, bytes 0x0A and 0xFF become
                            ' "0AFF". A Nothing or empty array gives "".
                            myItem.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
                            writer.WriteLine(normalizedForPackageData(myItem.GetSmimePackageDataRecord))
                            countData += 1
                            ' If the same AddressNo appears twice in the S/MIME list, the entry is
                            ' written twice under two different keys.
                            htIDTable(countData) = myItem.AbbrNo
                        End If
                    End If
                Next
                ' The terminator is written after the last record, or right after the column
                ' header line if nothing matched.
                writer.WriteLine("@End")
                r = True
            Catch ex As Exception
                'エラーした場合は False を返す
                r = False
            Finally
                If writer IsNot Nothing Then
                    Try
                        writer.Close()
                    Catch writerEx As Exception
                    End Try
                    writer = Nothing
                End If
            End Try
            Return r
        End Function

        '----------------------------------------------------------------------------------------------------
        '   プログラムアドレス帳のSMimeパッケージデータを作成する
        '----------------------------------------------------------------------------------------------------
        Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, _
                                                            ByVal OapMinor As String, _
                                                            ByVal inProductName As String, _
                                                            ByVal fileName As String, _
                                                            ByVal SMimeList As CSMimeSettingList, _
                                                            ByVal oProgramKeyCollection As CProgramKeyCollection, _
                                                            ByRef htIDTable As Hashtable) As Boolean


            Dim r As Boolean
            Dim countData As Integer
            Dim writer As System.IO.StreamWriter = Nothing
            Dim myDataHeader As PackageData.DataHeader
            Dim myFileHeader As PackageData.FileHeader

            countData = 0 'レコード数初期化
            Try
                myFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' This uses the same AbbrSmime data type as the address book S/MIME file. Only the
                ' column header line and the records differ.
                myDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable
                writer = New System.IO.StreamWriter(fileName, False)
                writer.WriteLine(myFileHeader.GetLine)
                writer.WriteLine(myDataHeader.GetLine)
                writer.WriteLine(CProgramKey.GetSmimePackageHeader)
                '取出し
                Dim item As CProgramKey = Nothing
                Dim oldKeyNo As String = ""
                Dim programKeyNoCount As Integer = 0

                For i As Integer = 0 To SMimeList.Count - 1

                    ' Both sides are upper-cased, so "ProgramKey" and "programkey" both match. An
                    ' AddressType of Nothing makes ToUpper throw, and the function then returns
                    ' False.
                    If SMimeList(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) = True Then
                        ' A key number that is not in the collection returns Nothing and is
                        ' skipped.
                        item = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)
                        If item IsNot Nothing Then
                            ' The certificate is stored as uppercase hex on the program key object
                            ' itself, and the value remains there after the call.
                            item.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
                            writer.WriteLine(normalizedForPackageData(item.GetSmimePackageDataRecord))
                            countData += 1
                            ' The table maps each record position to KeyNo, in S/MIME list order.
                            htIDTable(countData) = item.KeyNo
                        End If
                    End If
                Next
                writer.WriteLine("@End")
                r = True
            Catch ex As Exception
                'エラーした場合は False を返す
                r = False
            Finally
                If writer IsNot Nothing Then
                    Try
                        writer.Close()
                    Catch writerEx As Exception
                    End Try
                    writer = Nothing
                End If
            End Try
            Return r
        End Function

        ''' <summary>
        ''' Replaces every case-sensitive occurrence of "True" and "False" anywhere in the record,
        ''' including inside text fields. For example, "True,Falsetto" becomes "true,falsetto".
        ''' </summary>
        Private Shared Function normalizedForPackageData(ByVal source As String) As String
            Dim r As String = source
            r = r.Replace("True", "true")
            r = r.Replace("False", "false")
            Return r
        End Function

        '----------------------------------------------------------------------------------------------------
        '   アドレス帳（宛先）のパッケージデータを作成する
        '----------------------------------------------------------------------------------------------------
        Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, _
                                                   ByVal OapMinor As String, _
                                                   ByVal productName As String, _
                                                   ByVal fileName As String, _
                                                   ByVal oAbbrCollection As CAbbrCollection, _
                                                   ByRef htIDTable As Hashtable) As Boolean
            Dim r As Boolean
            Dim countData As Integer
            Dim writer As System.IO.StreamWriter = Nothing
            Dim myDataHeader As PackageData.DataHeader
            Dim myFileHeader As PackageData.FileHeader

            countData = 0 'レコード数初期化
            Try
                myFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, productName)
                ' The data header marks the file as address book destination data.
                myDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)
                htIDTable = New Hashtable
                writer = New System.IO.StreamWriter(fileName, False)
                writer.WriteLine(myFileHeader.GetLine)
                writer.WriteLine(myDataHeader.GetLine)
                writer.WriteLine(CAbbr.GetPackageHeader)
                '取出し
                For Each objItem As CAbbr In oAbbrCollection
                    ' Same filter as the other exports: only Appended or Registered entries are
                    ' written and counted.
                    If (objItem.EditFlag = CEnumDefine.EEditFlag.Appended) OrElse (objItem.EditFlag = CEnumDefine.EEditFlag.Registered) Then

                        ' Only the exact value "Photo" is cleared. Because the entry itself is
                        ' changed, the empty image type stays on the collection after the call.
                        If objItem.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                            objItem.SendConfiguration.AddressInfo.ImageType = ""
                        End If

                        ' The record is built after the image type change, so it carries the
                        ' cleared value.
                        writer.WriteLine(normalizedForPackageData(objItem.GetPackageDataRecord))
                        countData += 1
                        ' Keys follow the order of the exported records. For example, if the first
                        ' entry is skipped, the second entry gets key 1.
                        htIDTable(countData) = objItem.AbbrNo
                    End If
                Next
                writer.WriteLine("@End")
                r = True
            Catch ex As Exception
                'エラーした場合は False を返す
                r = False
            Finally
                If writer IsNot Nothing Then
                    Try
                        writer.Close()
                    Catch writerEx As Exception
                    End Try
                    writer = Nothing
                End If
            End Try
            Return r
        End Function


        '----------------------------------------------------------------------------------------------------
        '   アドレス帳（グループ宛先）のパッケージデータを作成する
        '----------------------------------------------------------------------------------------------------
        Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, _
                                                        ByVal OapMinor As String, _
                                                        ByVal inProductName As String, _
                                                        ByVal fileName As String, _
                                                        ByVal oGroupAbbrCollection As CGroupAbbrCollection, _
                                                        ByRef htIDTable As Hashtable) As Boolean
            Dim r As Boolean
            Dim countData As Integer
            Dim writer As System.IO.StreamWriter = Nothing
            Dim myDataHeader As PackageData.DataHeader
            Dim myFileHeader As PackageData.FileHeader

            countData = 0 'レコード数初期化
            Try
                myFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' The data header marks the file as group destination data.
                myDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)
                htIDTable = New Hashtable
                writer = New System.IO.StreamWriter(fileName, False)
                writer.WriteLine(myFileHeader.GetLine)
                writer.WriteLine(myDataHeader.GetLine)
                writer.WriteLine(CGroupAbbr.GetPackageHeader)
                '取出し
                For Each objItem As CGroupAbbr In oGroupAbbrCollection
                    ' Group entries with any edit flag other than Appended or Registered are
                    ' skipped.
                    If (objItem.EditFlag = CEnumDefine.EEditFlag.Appended) OrElse (objItem.EditFlag = CEnumDefine.EEditFlag.Registered) Then
                        writer.WriteLine(normalizedForPackageData(objItem.GetPackageDataRecord))
                        countData += 1
                        ' The table maps the record position to GroupAbbrNo rather than AbbrNo.
                        htIDTable(countData) = objItem.GroupAbbrNo
                    End If
                Next
                writer.WriteLine("@End")
                r = True
            Catch ex As Exception
                'エラーした場合は False を返す
                r = False
            Finally
                If writer IsNot Nothing Then
                    Try
                        writer.Close()
                    Catch writerEx As Exception
                    End Try
                    writer = Nothing
                End If
            End Try
            Return r
        End Function


        '----------------------------------------------------------------------------------------------------
        '   プログラムアドレス帳（プログラム宛先）のパッケージデータを作成する
        '----------------------------------------------------------------------------------------------------
        Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, _
                                                      ByVal OapMinor As String, _
                                                      ByVal inProductName As String, _
                                                      ByVal fileName As String, _
                                                      ByVal oProgramKeyCollection As CProgramKeyCollection, _
                                                      ByRef htIDTable As Hashtable) As Boolean
            Dim r As Boolean
            Dim countData As Integer
            Dim writer As System.IO.StreamWriter = Nothing
            Dim myDataHeader As PackageData.DataHeader
            Dim myFileHeader As PackageData.FileHeader

            countData = 0 'レコード数初期化
            Try
                myFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' The data header marks the file as program key data.
                myDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)
                htIDTable = New Hashtable
                writer = New System.IO.StreamWriter(fileName, False)
                writer.WriteLine(myFileHeader.GetLine)
                writer.WriteLine(myDataHeader.GetLine)
                writer.WriteLine(CProgramKey.GetPackageHeader)
                '取出し
                For Each objItem As CProgramKey In oProgramKeyCollection
                    ' The same Appended or Registered filter applies, so other flags produce no
                    ' record.
                    If (objItem.EditFlag = CEnumDefine.EEditFlag.Appended) OrElse (objItem.EditFlag = CEnumDefine.EEditFlag.Registered) Then
                        '送信グループ設定削除(barabara判定でのEツ対策)
                        objItem.SendConfiguration.SendGroup = "Send"
                        ' The record is built after SendGroup was forced to "Send" on the object
                        ' itself, so every exported program key carries "Send", and the collection
                        ' keeps that value after the call.
                        writer.WriteLine(normalizedForPackageData(objItem.GetPackageDataRecord))
                        countData += 1
                        ' The table maps the record position to KeyNo.
                        htIDTable(countData) = objItem.KeyNo
                    End If
                Next
                writer.WriteLine("@End")
                r = True
            Catch ex As Exception
                'エラーした場合は False を返す
                r = False
            Finally
                If writer IsNot Nothing Then
                    Try
                        writer.Close()
                    Catch writerEx As Exception
                    End Try
                    writer = Nothing
                End If
            End Try
            Return r
        End Function

        'byte形データを1バイトずつ16進文字に変換
        Private Shared Function byteArrayToHexString(ByVal arr As Byte()) As String
            Dim hex As New Text.StringBuilder
            ' Nothing and an empty array both give "", so callers never get Nothing back.
            If arr Is Nothing OrElse arr.Length = 0 Then
                Return ""
            End If
            For i As Integer = 0 To arr.Length - 1
                ' The "X2" format gives two uppercase hex digits per byte, padded with a leading
                ' zero. For example, 10 becomes "0A" and 255 becomes "FF".
                hex.Append(arr(i).ToString("X2"))
            Next
            Return hex.ToString
        End Function

        '16進文字を1バイトずつbyte形データに変換
        Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            Dim byteLength As Integer = 0
            ' An odd length gives Nothing, not an exception. An empty string passes this check and
            ' yields a zero-length array.
            If hexString.Length Mod 2 <> 0 Then
                Return Nothing
            End If
            ' The division gives a Double that is implicitly converted to Integer. This is exact
            ' because the length is already known to be even.
            byteLength = hexString.Length / 2
            Dim arr(byteLength - 1) As Byte
            For i As Integer = 0 To byteLength - 1
                ' AllowHexSpecifier accepts both upper and lower case digits, so "0aff" gives 10
                ' and 255. A non-hex character throws FormatException, which is not caught here.
                arr(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
            Next
            Return arr
        End Function

#End Region

#Region "SetTrack/UserInfo（CardKey)"

        '----------------------------------------------------------------------------------------------------
        '   XMLメッセージからTrackリスト情報をセットする
        '----------------------------------------------------------------------------------------------------
        Public Shared Function SetTrackList(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef TrackInfoCollection As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As Integer
            Dim dom As New System.Xml.XmlDocument
            ' With no resolver, external DTDs and entities are not fetched while the message is
            ' loaded.
            dom.XmlResolver = Nothing
            ' This is parsed outside the Try, so malformed XML throws to the caller instead of
            ' returning 0.
            dom.LoadXml(xmlMessage)

            Dim nsmgr As New System.Xml.XmlNamespaceManager(dom.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' A Nothing collection returns 0, but only after the XML has been parsed.
            If TrackInfoCollection Is Nothing Then
                Return 0
            End If

            Try
                ' The unprefixed path "//Track" matches Track elements at any depth that have no
                ' namespace.
                Dim nodes As System.Xml.XmlNodeList = dom.SelectNodes("//Track")

                Dim node As System.Xml.XmlNode
                For Each node In nodes
                    Dim TrackInfo As New DataObjectV53.Device.UserAuth.CTrackInfo
                    ' Each Track element's own XML is deserialized on its own. SetTrackInfo's
                    ' Boolean result is ignored, so a track it reports as unset is still added.
                    SetTrackInfo(node.OuterXml, MessageNamespace, TrackInfo)
                    TrackInfoCollection.Add(TrackInfo.Copy)
                Next

                ' This returns the number of Track nodes found, which equals the number added only
                ' when every track was handled without an exception.
                Return nodes.Count
            Catch ex As Exception
                Dim node As System.Xml.XmlNode = Nothing
                ' On any exception the result is 0, but tracks added before the failure stay in
                ' the collection.
                Return 0
            End Try
        End Function


        '----------------------------------------------------------------------------------------------------
        '   XMLメッセージからUserInfoをセットする
        '----------------------------------------------------------------------------------------------------
        Public Shared Function SetUserInfo(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef UserInfo As DataObjectV53.Device.UserAuth.CUserInfo) As Boolean

            Dim r As Object
            ' The serializer is built for CAuthUserSetting, so the message root must match what
            ' that type expects. Otherwise Deserialize throws, and nothing here catches it.
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting))
            r = serializer.Deserialize(New System.IO.StringReader(xmlMessage))
            If Not r Is Nothing Then
                UserInfo.AuthUserSetting = CType(r, DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting)
                ' A user filled here is flagged Modified. MakeAuthDataPackageData exports only
                ' Appended or Registered users, so this user is not written unless the flag is
                ' changed later.
                UserInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                If UserInfo.AuthUserSetting.UserName IsNot Nothing Then
                    If UserInfo.AuthUserSetting.UserName.Trim.Equals("") Then
                    End If
                End If
                ' A missing password becomes "", so later code reading it never sees Nothing.
                If UserInfo.AuthUserSetting.Password Is Nothing Then UserInfo.AuthUserSetting.Password = ""
                Return True
            Else
                Return False
            End If
        End Function


        '----------------------------------------------------------------------------------------------------
        '   XMLメッセージからTrackInfoをセットする
        '----------------------------------------------------------------------------------------------------
        Public Shared Function SetTrackInfo(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef TrackInfo As DataObjectV53.Device.UserAuth.CTrackInfo) As Boolean

            Dim i As Object

            'オブジェクトの再生成
            With TrackInfo.TrackSetting
                ' SetDefault is called on the existing FunctionLimit, so TrackInfo.TrackSetting
                ' and its FunctionLimit must not be Nothing when this is called.
                .FunctionLimit.SetDefault()
            End With

            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV53.Device.UserAuth.Parameter.CTrackSetting))
            ' A root element that does not match CTrackSetting makes Deserialize throw to the
            ' caller.
            i = serializer.Deserialize(New System.IO.StringReader(xmlMessage))

            If Not i Is Nothing Then
                ' The whole TrackSetting is replaced by the deserialized object, and the track is
                ' flagged Modified like users set through SetUserInfo.
                TrackInfo.TrackSetting = CType(i, DataObjectV53.Device.UserAuth.Parameter.CTrackSetting)
                TrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified

                With TrackInfo.TrackSetting
                    ' The flag conversion runs on the newly deserialized settings, after the
                    ' replacement.
                    ConvertTrackFunction(.FunctionLimit)
                End With

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' For each of five flags, a value that does not parse as a Boolean is moved to the
        ''' matching "2" field, and the main flag is set to "True". For example, an EnablePrint of
        ''' "Color" ends as EnablePrint2 "Color" and EnablePrint "True". A value of Nothing also
        ''' fails to parse and is moved the same way.
        ''' </summary>
        Private Shared Sub ConvertTrackFunction(ByRef oTarget As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit)
            ' This only receives the parsed value, which is discarded. TryParse ignores case and
            ' surrounding spaces, so "FALSE" is left unchanged.
            Dim bolwork As Boolean = False
            With oTarget
                If Boolean.TryParse(.EnablePrint, bolwork) = False Then
                    .EnablePrint2 = .EnablePrint
                    .EnablePrint = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnablePrintSend, bolwork) = False Then
                    .EnablePrintSend2 = .EnablePrintSend
                    .EnablePrintSend = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableScan, bolwork) = False Then
                    .EnableScan2 = .EnableScan
                    .EnableScan = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableCopy, bolwork) = False Then
                    .EnableCopy2 = .EnableCopy
                    .EnableCopy = Boolean.TrueString
                End If
                ' Each flag is checked on its own, so one unparsable flag does not affect the
                ' others.
                If Boolean.TryParse(.EnableFaxSend, bolwork) = False Then
                    .EnableFaxSend2 = .EnableFaxSend
                    .EnableFaxSend = Boolean.TrueString
                End If
            End With
        End Sub


#End Region


#Region "Get Abbr"

        '----------------------------------------------------------------------------------------------------
        '   Abbrメッセージを取得する
        '----------------------------------------------------------------------------------------------------
        Public Shared Function GetAbbrMessage(ByVal target As DataObjectV53.Device.Address.CAbbr, _
                                          ByVal MessageNamespace As String) As String
            Try
                Dim r As String
                r = CXmlSerializeUtility.GetSerializedXml(target, GetType(CAbbr), MessageNamespace)
                Return r
            Catch ex As Exception
                ' Any serialization exception gives "", so callers cannot tell a failure apart
                ' from an empty result.
                Return ""
            Finally

            End Try
        End Function

#End Region

    End Class

End Namespace
