' Writes the program's address, program-key, group, track, user and authentication data into
' package text files, and loads track XML into a collection. Each Make method creates or
' overwrites the file and writes the same sequence: a file header built from the two version
' strings and product name, a data-type header, the record type's column header, one record per
' chosen item passed through normalizedForPackageData, and an "@End" line. Each method also
' rebuilds the caller's htIDTable, mapping an integer key to the identifier of each item it
' handles. The method returns True when everything is written and False on any exception, and the
' writer is always closed in Finally, so a False result can leave a partly written file. The
' private byte and hex helpers provide the certificate text for the S/MIME packages.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.CountInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.JobMemoryStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth

Namespace Utility
Partial Public Class CMessageUtility
#Region "パッケージ作成"

#Region "文字列変換(パッケージ作成処理)"
    ''' <summary>
    ''' パッケージデータ作成で文字列を変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function normalizedForPackageData(ByVal source As String) As String
        ' Lowercases every occurrence of "True" and "False" anywhere in the record text, not just
        ' in whole boolean fields. For example, "1,True,False" becomes "1,true,false".
        Dim dest As String = source
        dest = dest.Replace("True", "true")
        dest = dest.Replace("False", "false")
        Return dest
    End Function
#End Region

#Region "アバディータデータ作成"
    ''' <summary>
    ''' Abbr情報を各パッケージデータ作成
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="oAbbrCollection">アドレス情報</param>
    ''' <returns>処理結果(true/false)</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        ' nCount counts the records written so far. Each record's 1-based position becomes its key
        ' in htIDTable.
        Dim nCount As Integer = 0
        Dim fh As FileHeader
        Dim dh As DataHeader
        Dim sw As StreamWriter = Nothing
        Try
            fh = New FileHeader(OapMajor, OapMinor, productName)
            dh = New DataHeader(Utility.PackageData.CCommon.DataTypeEnum.Abbr)
            ' The ByRef table is replaced, not cleared, so any table the caller passed in is
            ' dropped. After a failure the new table keeps only the entries added before the
            ' error.
            htIDTable = New Hashtable
            ' Append is False, so an existing file with this name is truncated and rewritten.
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine())
            sw.WriteLine(dh.GetLine())
            sw.WriteLine(CAbbr.GetPackageHeader)
            For Each o As CAbbr In oAbbrCollection
                ' Only appended or modified entries become records. Unchanged entries are left out
                ' of the file and of htIDTable.
                If o.EditFlag = CEnumDefine.EEditFlag.Modified OrElse
                                    o.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' An ImageType of "Photo" is cleared on the collection's own object before the
                    ' record is built. The change stays on that item after the call returns.
                    If o.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                        o.SendConfiguration.AddressInfo.ImageType = ""
                    End If
                    sw.WriteLine(normalizedForPackageData(o.GetPackageDataRecord()))
                    nCount += 1
                    ' Given the sequence Modified, unchanged, Appended, keys 1 and 2 map to the
                    ' AbbrNo of the first and third entries.
                    htIDTable(nCount) = o.AbbrNo
                End If
            Next

            ' The terminator is written only when the loop completes. An exception skips it, and
            ' the file ends after the last record that was written.
            sw.WriteLine("@End")

            Return True

        Catch ex As System.Exception
            ' The exception is swallowed. Callers learn only that the call failed, not the reason.
            Return False

        Finally
            ' Close flushes the buffered lines to disk. A failure in Close is ignored so that it
            ' cannot replace the return value already chosen.
            If sw IsNot Nothing Then
                Try
                    sw.Close()

                Catch ex As System.Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function
#End Region

#Region "プログラムキーデータ作成"
    ''' <summary>
    ''' ProgramKey情報各を作成する
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="oProgramKeyCollection">アドレス情報</param>
    ''' <returns>処理結果(true/false)</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim nCount As Integer = 0
        Dim fh As FileHeader
        Dim dh As DataHeader
        Dim sw As StreamWriter = Nothing

        Try
            'ファイルヘッダ情報格納
            fh = New FileHeader(OapMajor, OapMinor, inProductName)
            ' データタイプヘッダ情報格納
            dh = New DataHeader(Utility.PackageData.CCommon.DataTypeEnum.ProgramKey)
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine())
            sw.WriteLine(dh.GetLine())
            sw.WriteLine(CProgramKey.GetPackageHeader)
            For Each o As CProgramKey In oProgramKeyCollection
                ' Only appended or modified keys are written. Before writing, each key's SendGroup
                ' is set to "Send" on the collection item itself, so the item stays changed after
                ' the call.
                If o.EditFlag = CEnumDefine.EEditFlag.Modified OrElse
                                       o.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    'プログラムキーは常にOK送信グループに
                    o.SendConfiguration.SendGroup = "Send"
                    sw.WriteLine(normalizedForPackageData(o.GetPackageDataRecord()))
                    nCount += 1
                    ' The table maps each record's position to the program key's KeyNo.
                    htIDTable(nCount) = o.KeyNo
                End If
            Next
            sw.WriteLine("@End")

            Return True

        Catch ex As System.Exception
            Return False

        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()

                Catch ex As System.Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

#End Region

#Region "グループアバディータデータ作成"
    ''' <summary>
    ''' GroupAbbr情報をパッケージデータ作成
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="oGroupAbbrCollection">アドレス情報</param>
    ''' <returns>処理結果(true/false)</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim nCount As Integer = 0
        Dim fh As FileHeader
        Dim dh As DataHeader
        Dim sw As StreamWriter = Nothing

        Try
            'ファイルヘッダ情報格納
            fh = New FileHeader(OapMajor, OapMinor, inProductName)
            ' データタイプヘッダ情報格納
            dh = New DataHeader(Utility.PackageData.CCommon.DataTypeEnum.GroupAbbr)
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine())
            sw.WriteLine(dh.GetLine())
            sw.WriteLine(CGroupAbbr.GetPackageHeader)
            For Each o As CGroupAbbr In oGroupAbbrCollection
                If o.EditFlag = CEnumDefine.EEditFlag.Modified OrElse
                                    o.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' Group records get no field adjustment before they are written.
                    sw.WriteLine(normalizedForPackageData(o.GetPackageDataRecord()))
                    nCount += 1
                    ' Keys are record positions and values are GroupAbbrNo, numbered in the same
                    ' way as the other collections.
                    htIDTable(nCount) = o.GroupAbbrNo
                End If
            Next
            sw.WriteLine("@End")

            Return True

        Catch ex As System.Exception
            Return False

        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()

                Catch ex As System.Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function
#End Region

#Region "トラックデータ作成"
    ''' <summary>
    ''' トラック情報をパッケージデータ作成
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="oTrackInfoCollection">トラック情報</param>
    ''' <returns>処理結果(true/false)</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oTrackInfoCollection As CTrackInfoCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim nCount As Integer = 0
        Dim fh As FileHeader
        Dim dh As DataHeader
        Dim sw As StreamWriter = Nothing

        Try
            'ファイルヘッダ情報格納
            fh = New FileHeader(OapMajor, OapMinor, inProductName)
            ' データタイプヘッダ情報格納
            dh = New DataHeader(Utility.PackageData.CCommon.DataTypeEnum.Track)
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine())
            sw.WriteLine(dh.GetLine())
            sw.WriteLine(CTrackInfo.GetPackageHeader)
            For Each o As CTrackInfo In oTrackInfoCollection
                ' Modified and appended tracks are written with different arguments to
                ' GetPackageDataRecord, True for modified and False for appended. Tracks with any
                ' other flag are skipped.
                If o.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    sw.WriteLine(normalizedForPackageData(o.GetPackageDataRecord(True)))
                    nCount += 1
                    ' Tracks are identified by TrackName rather than a number.
                    htIDTable(nCount) = o.TrackSetting.TrackName

                ElseIf o.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    sw.WriteLine(normalizedForPackageData(o.GetPackageDataRecord(False)))
                    nCount += 1
                    htIDTable(nCount) = o.TrackSetting.TrackName

                End If
            Next
            sw.WriteLine("@End")

            Return True

        Catch ex As System.Exception
            Return False

        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()

                Catch ex As System.Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function
#End Region

#Region "ユーザー情報データ作成"
    ''' <summary>
    ''' ユーザー情報をパッケージデータ作成
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="oUserInfoCollection">ユーザー情報</param>
    ''' <returns>処理結果(true/false)</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeUserPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim nCount As Integer = 0
        Dim fh As FileHeader
        Dim dh As DataHeader
        Dim sw As StreamWriter = Nothing

        Try
            'ファイルヘッダ情報格納
            fh = New FileHeader(OapMajor, OapMinor, inProductName)
            ' データタイプヘッダ情報格納
            dh = New DataHeader(Utility.PackageData.CCommon.DataTypeEnum.UserAuth)
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine())
            sw.WriteLine(dh.GetLine())
            sw.WriteLine(CUserInfo.GetPackageHeader)

            For Each o As CUserInfo In oUserInfoCollection
                ' First pass. EditFlag is compared with the literal 0 here, not with the enum.
                ' Each unedited user whose AuthNo parses as an integer reserves that number in
                ' htIDTable. TryParse writes straight into nCount, and nCount is then used as the
                ' key.
                If o.EditFlag = 0 Then
                    ' 編集モードが無し場合、Htableを作成する
                    If Integer.TryParse(o.AuthUserSetting.AuthNo, nCount) Then
                        htIDTable(nCount) = o.AuthUserSetting.UserName
                    End If
                End If
            Next
            For Each o As CUserInfo In oUserInfoCollection
                ' Second pass, in collection order. Users with flag 1 get a number, and users with
                ' flag 0 are written as they are. Users with any other flag produce no record.
                If o.EditFlag = 1 Then
                    ' intNo starts at -1, so a failed or non-positive parse sends the user down
                    ' the "find a free number" branch.
                    Dim intNo As Integer = -1
                    ' 編集モードが新規の場合
                    If Not Integer.TryParse(o.AuthUserSetting.AuthNo, intNo) _
                                            OrElse intNo < 1 Then
                        ' 番号が取得出来ない又は取得した番号が0以下の場合
                        sw.WriteLine(normalizedForPackageData(o.GetPackageDataRecord(True)))
                        ' 空き番号を取得する
                        For nCount = 1 To 1000
                            ' Chooses the lowest number from 1 to 1000 that is not reserved. For
                            ' example, if users 1 and 2 are unedited, a new user with a blank
                            ' AuthNo is keyed as 3. The record has already been written with True.
                            If Not htIDTable.ContainsKey(nCount) Then
                                htIDTable(nCount) = o.AuthUserSetting.UserName
                                Exit For
                            End If
                        Next
                    Else
                        ' 番号が取得出来た場合
                        If htIDTable.ContainsKey(intNo) Then
                            ' 番号が既に使われている場合
                            For nCount = 1 To 1000
                                ' The requested number is already taken, so the record is written
                                ' with True once a free number exists. nCount is left at the free
                                ' number that was found.
                                If Not htIDTable.ContainsKey(nCount) Then
                                    sw.WriteLine(normalizedForPackageData(o.GetPackageDataRecord(True)))
                                    Exit For
                                End If
                            Next
                        Else
                            ' 現在の番号が使われていない場合
                            sw.WriteLine(normalizedForPackageData(o.GetPackageDataRecord(False)))
                            ' The requested number is free, so the record is written with False
                            ' and keeps its own number. For example, a new user with AuthNo "5" is
                            ' keyed as 5.
                            nCount = intNo
                        End If
                    End If
                    ' Every new user is entered under the number chosen above, which reserves it
                    ' for later new users in the same pass.
                    htIDTable(nCount) = o.AuthUserSetting.UserName
                ElseIf o.EditFlag = 0 Then
                    ' 編集が無しの場合
                    sw.WriteLine(normalizedForPackageData(o.GetPackageDataRecord(False)))
                End If
            Next
            sw.WriteLine("@End")

            Return True

        Catch ex As System.Exception
            Return False

        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()

                Catch ex As System.Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' 認証データをパッケージデータ作成
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="oUserInfoCollection">ユーザー情報</param>
    ''' <returns>処理結果(true/false)</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As CUserInfoCollection, ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal deviceCardType2 As CAuthDeviceSetting.AuthDataTypeEnum, ByVal sBioType As String, ByRef htIDTable As Hashtable) As Boolean
        Dim nCount As Integer = 0
        Dim fh As FileHeader
        Dim dh As DataHeader
        Dim sw As StreamWriter = Nothing
        Dim sDataType As String

        ' The record type is "CardAuth" unless the device uses biometric authentication. The same
        ' label is passed with every record.
        sDataType = "CardAuth"
        If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            sDataType = "BiometricAuth"
        End If

        'このメソッドを呼ぶ前に認証種別が一致している事
        'を判定して呼ぶこと
        Try
            'ファイルヘッダ情報格納
            fh = New FileHeader(OapMajor, OapMinor, inProductName)
            ' データタイプヘッダ情報格納
            dh = New DataHeader(Utility.PackageData.CCommon.DataTypeEnum.AuthData)
            ' This table is keyed by record position and holds UserName, unlike the AuthNo-keyed
            ' table built by MakeUserPackageData.
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine())
            sw.WriteLine(dh.GetLine())
            sw.WriteLine(CUserInfo.GetAuthDataPackageHeader)

            For Each o As CUserInfo In oUserInfoCollection
                If o.EditFlag = CEnumDefine.EEditFlag.Modified OrElse
                   o.EditFlag = CEnumDefine.EEditFlag.Appended Then

                    ' Each changed user is checked first against the device's main auth type and
                    ' biometric type. Only if that data is missing does the secondary card type
                    ' get a chance.
                    If o.HasAuthData(deviceAuthType, sBioType) Then
                        sw.WriteLine(normalizedForPackageData(o.GetAuthDataPackageDataRecord(sDataType, deviceAuthType, sBioType)))
                        nCount += 1
                        htIDTable(nCount) = o.AuthUserSetting.UserName
                    Else
                        'Card項目にはCardタイプ2のみ許可
                        Select Case deviceCardType2
                            ' A secondary type that is biometric or None cannot act as a card
                            ' fallback, so the user is skipped without a record.
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                Continue For
                            Case CAuthDeviceSetting.AuthDataTypeEnum.None
                                Continue For
                            Case Else
                        End Select

                        ' The fallback check uses only the secondary card type. If it succeeds,
                        ' the record is built for that type while keeping the main data-type
                        ' label.
                        If o.HasAuthData(deviceCardType2) Then
                            sw.WriteLine(normalizedForPackageData(o.GetAuthDataPackageDataRecord(sDataType, deviceCardType2, sBioType)))
                            nCount += 1
                            htIDTable(nCount) = o.AuthUserSetting.UserName
                        End If
                    End If
                End If
            Next
            ' Users with no usable auth data are simply absent. They do not cause a failure.
            sw.WriteLine("@End")
            Return True

        Catch ex As System.Exception
            Return False

        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()

                Catch ex As System.Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

#End Region

#Region "SMimeFromDeviceInfoパッケージ作成"
    ''' <summary>
    ''' Builds S/MIME records by walking SMimeList, not the address collection. Records appear in
    ''' list order, and an entry appears twice if the list names it twice.
    ''' </summary>
    Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As List(Of Parameter.CSMimeSetting), ByVal oAbbrCollection As CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim nCount As Integer = 0
        Dim fh As FileHeader
        Dim dh As DataHeader
        Dim sw As StreamWriter = Nothing

        Try
            fh = New FileHeader(OapMajor, OapMinor, inProductName)
            dh = New DataHeader(Utility.PackageData.CCommon.DataTypeEnum.AbbrSmime)
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine())
            sw.WriteLine(dh.GetLine())
            sw.WriteLine(CAbbr.GetSmimePackageHeader)


            Dim temp As String = ""
            Dim tempnum As Integer = 0

            Dim oAbbr As CAbbr
            For i As Integer = 0 To SMimeList.Count - 1
                ' The match on "Abbr" is exact and case-sensitive. Other address types are
                ' ignored.
                If SMimeList.Item(i).AddressType = "Abbr" Then
                    ' Entries whose AddressNo has no matching address are skipped without error.
                    oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(i).AddressNo)
                    If Not oAbbr Is Nothing Then
                        ' The certificate bytes are stored as uppercase hex on the collection's
                        ' own address object, so the value stays after the call. An empty or
                        ' missing certificate is stored as "".
                        oAbbr.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(i).CertData)
                        sw.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord()))
                        nCount += 1
                        htIDTable(nCount) = oAbbr.AbbrNo
                    End If

                End If
            Next
            sw.WriteLine("@End")

            Return True

        Catch ex As System.Exception
            Return False

        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()

                Catch ex As System.Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same flow as MakeAbbrSmimePackageData, applied to program keys and keyed by KeyNo.
    ''' </summary>
    Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As List(Of Parameter.CSMimeSetting), ByVal oProgramKeyCollection As CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim nCount As Integer = 0
        Dim fh As FileHeader
        Dim dh As DataHeader
        Dim sw As StreamWriter = Nothing

        Try
            fh = New FileHeader(OapMajor, OapMinor, inProductName)
            dh = New DataHeader(Utility.PackageData.CCommon.DataTypeEnum.AbbrSmime)
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine())
            sw.WriteLine(dh.GetLine())
            sw.WriteLine(CProgramKey.GetSmimePackageHeader)


            Dim temp As String = ""
            Dim tempnum As Integer = 0

            Dim oProgramKey As CProgramKey
            For i As Integer = 0 To SMimeList.Count - 1
                ' Both sides are uppercased, so "ProgramKey" and "programkey" both match. A null
                ' AddressType would throw and make the method return False.
                If SMimeList.Item(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                    oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList.Item(i).AddressNo)
                    If Not oProgramKey Is Nothing Then
                        oProgramKey.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(i).CertData)
                        sw.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord()))
                        nCount += 1
                        htIDTable(nCount) = oProgramKey.KeyNo
                    End If
                End If
            Next
            sw.WriteLine("@End")

            Return True

        Catch ex As System.Exception
            Return False

        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()

                Catch ex As System.Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Writes each byte as two uppercase hex digits. For example, {10, 255} becomes "0AFF". Null or
    ''' empty input gives "".
    ''' </summary>
    Private Shared Function byteArrayToHexString(ByVal arr() As Byte) As String
        Dim strb As New StringBuilder
        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If
        For i As Integer = 0 To arr.Length - 1
            strb.Append(arr(i).ToString("X2"))
        Next

        Return strb.ToString()
    End Function

    ''' <summary>
    ''' Maps each byte straight to the character with that code, with no text decoding. For example,
    ''' {65, 66} becomes "AB".
    ''' </summary>
    Private Shared Function byteArrayToString(ByVal arr() As Byte) As String
        Dim strb As New StringBuilder
        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If
        For i As Integer = 0 To arr.Length - 1
            strb.Append(Convert.ToChar(arr(i)))
        Next

        Return strb.ToString()
    End Function

    Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
        ' Odd-length input returns Nothing instead of an array. Any non-hex pair makes Byte.Parse
        ' throw.
        If (hexString.Length Mod 2 <> 0) Then
            Return Nothing
        End If

        Dim result As Byte()
        ' Length / 2 is floating-point division. It is exact here because odd lengths were
        ' rejected above. For example, "0AFF" gives 2 bytes, {10, 255}.
        Dim arrayLength As Integer = Convert.ToInt32((hexString.Length / 2))
        ReDim result(arrayLength - 1)

        For i As Integer = 0 To arrayLength - 1
            result(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Next

        Return result
    End Function

    Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()
        ' Surrounding whitespace is removed before encoding.
        smplString = smplString.Trim
        Dim result As Byte()
        Dim arrayLength As Integer = Convert.ToInt32(smplString.Length)
        ReDim result(arrayLength - 1)

        ' GetBytes returns a new array, so the one sized by ReDim above is replaced. Characters
        ' outside ASCII become '?'.
        result = Encoding.ASCII.GetBytes(smplString)

        Return result
    End Function

#End Region

#Region "TrackListInfo"
    ''' <summary>
    ''' Returns the number of Track nodes found and appends one parsed track for each to the
    ''' collection passed in.
    ''' </summary>
    Public Shared Function SetTrackList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfoCollection As CTrackInfoCollection) As Integer
        Dim xmlDocument As New XmlDocument
        ' LoadXml runs outside the Try, so malformed XML throws to the caller instead of returning
        ' 0.
        xmlDocument.LoadXml(xmlMessage)

        ' XmlNamespaceManagerの作成
        Dim xnManager As New XmlNamespaceManager(xmlDocument.NameTable)
        xnManager.AddNamespace("m", MessageNamespace)

        ' A null collection returns 0 only after the XML has already been parsed.
        If TrackInfoCollection Is Nothing Then
            Return 0
        End If

        Dim nodeList As Xml.XmlNodeList
        Dim node As Xml.XmlNode

        Dim oTrackInfo As CTrackInfo
        Try
            ' The unprefixed "//Track" path selects Track elements in no namespace at any depth,
            ' without using the "m" prefix registered above.
            nodeList = xmlDocument.SelectNodes("//Track")
            For Each node In nodeList
                ' Each node's outer XML is parsed into a fresh CTrackInfo, and a copy of it is
                ' added to the collection.
                oTrackInfo = New CTrackInfo
                SetTrackInfo(node.OuterXml, MessageNamespace, oTrackInfo)

                TrackInfoCollection.Add(oTrackInfo.Copy)


            Next
            ' The count is the number of nodes matched, which equals the number of tracks added
            ' when no exception occurs.
            Return nodeList.Count

        Catch ex As System.Exception
            node = Nothing
            ' On an error, tracks added before it stay in the collection even though 0 is
            ' returned.
            Return 0
        End Try
    End Function
#End Region

#End Region
End Class
End Namespace
