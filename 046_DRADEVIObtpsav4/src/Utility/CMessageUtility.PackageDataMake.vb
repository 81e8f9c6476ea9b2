' Writes the edited records of one kind of device data (tracks, users, authentication data, S/MIME
' certificates for abbreviated or program-key addresses, abbreviated addresses, group addresses or
' program keys) into a package text file, and loads track XML into a collection. Each Make
' function runs the same sequence: it builds a file header and a data header, replaces the
' caller's ID table with a new one, and opens the file for overwrite. It then writes the file
' header line, the data header line and the record type's column header, then one normalized
' record per chosen item, and finally "@End". Each Make function returns True only when all of
' this completes, returns False on any exception, and closes the writer in its Finally block.
' Small private helpers convert between byte arrays and hex or plain strings, and SetTrackList
' hands each Track node to SetTrackInfo and adds a copy of the result.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports System.IO
Imports System.Text
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

Namespace Utility


Partial Public Class CMessageUtility

#Region "パッケージデータ作成用ファンクション"
    ''' <summary>
    ''' Writes only tracks flagged Appended or Modified, passing True to GetPackageDataRecord for
    ''' appended tracks and False for modified ones. htIDTable keys are the 1-based order of written
    ''' rows: if only the first and third tracks are edited, key 1 holds the first track's name and
    ''' key 2 the third's. On an exception the function returns False, and the table keeps whatever
    ''' entries were added before it.
    ''' </summary>
    Public Overloads Shared Function MakeTrackPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oTrackInfoCollection As Device.UserAuth.CTrackInfoCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim DataCount As Integer = 0
        Dim writer As StreamWriter = Nothing
        Dim fileHeader As FileHeader
        Dim dataHeader As DataHeader
        Try
            fileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.Track)
            htIDTable = New Hashtable
            ' Passing False for append makes the writer overwrite any existing file instead of
            ' adding to it.
            writer = New StreamWriter(fileName, False)

            'データ書き込み
            writer.WriteLine(fileHeader.GetLine())
            writer.WriteLine(dataHeader.GetLine())
            ' The column header must follow the two header lines and come before any record row.
            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo.GetPackageHeader())

            For Each oTrack As DataObjectV69.Device.UserAuth.CTrackInfo In oTrackInfoCollection
                If oTrack.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                    writer.WriteLine(normalizedForPackageData(oTrack.GetPackageDataRecord(True)))
                    DataCount = DataCount + 1
                    ' DataCount is incremented before it is used as a key, so keys start at 1 and
                    ' match the position of the row in the file.
                    htIDTable(DataCount) = oTrack.TrackSetting.TrackName
                ElseIf oTrack.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                    writer.WriteLine(normalizedForPackageData(oTrack.GetPackageDataRecord(False)))
                    DataCount = DataCount + 1
                    htIDTable(DataCount) = oTrack.TrackSetting.TrackName
                End If
            Next

            ' The end marker is reached only when every record was written without an exception.
            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Errors from Close are swallowed, so the Finally block never throws and the True or
            ' False already chosen is what the caller receives.
            If writer IsNot Nothing Then
                Try
                    writer.Close()
                Catch ex As Exception
                End Try
                writer = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Works in two passes. The first pass writes nothing and only reserves numbers: each Modified
    ''' user whose AuthNo parses as an integer has that number mapped to its UserName. The second
    ''' pass writes Appended and Modified users in collection order and places each appended user in
    ''' the table.
    ''' </summary>
    Public Overloads Shared Function MakeUserPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim DataCount As Integer = 0
        Dim writer As StreamWriter = Nothing
        Dim fileHeader As FileHeader
        Dim dataHeader As DataHeader
        Try
            fileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.UserAuth)
            htIDTable = New Hashtable
            writer = New StreamWriter(fileName, False)

            'データ書き込み
            writer.WriteLine(fileHeader.GetLine())
            writer.WriteLine(dataHeader.GetLine())
            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfo.GetPackageHeader())

            For Each oUser As DataObjectV69.Device.UserAuth.CUserInfo In oUserInfoCollection
                If oUser.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' When the parse fails, TryParse sets DataCount to 0 and nothing is stored.
                    ' DataCount is reassigned before any later use.
                    If Integer.TryParse(oUser.AuthUserSetting.AuthNo, DataCount) Then
                        htIDTable(DataCount) = oUser.AuthUserSetting.UserName
                    End If
                End If
            Next

            For Each oUser As DataObjectV69.Device.UserAuth.CUserInfo In oUserInfoCollection
                If oUser.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Dim userNo As Integer = -1
                    ' The number is taken as given only when it parses and is at least 1. A user
                    ' without a usable number falls to the Else branch and receives the lowest
                    ' free number.
                    If Integer.TryParse(oUser.AuthUserSetting.AuthNo, userNo) AndAlso 1 <= userNo Then        'プログラムAddの場合
                        ' Example: modified users hold 1 and 2, and an appended user carries
                        ' AuthNo "2". Because 2 is taken, the search below finds 3 and the record
                        ' is written with True. The assignment after the branches then stores the
                        ' name under 3.
                        If htIDTable.ContainsKey(userNo) Then
                            '内部で既にアドレスIDを追加していれば本体貼り付け時にアドレス番号を指定
                            DataCount = 1
                            ' Searches upward from 1 for the first unused key and writes the
                            ' record when it finds one. If 1 through 1000 are all taken, the loop
                            ' ends with DataCount at 1001, no record is written, and the name is
                            ' still stored under 1001 after the branches.
                            Do
                                If htIDTable.ContainsKey(DataCount) = False Then
                                    writer.WriteLine(normalizedForPackageData(oUser.GetPackageDataRecord(True)))
                                    Exit Do
                                End If
                                DataCount = DataCount + 1
                            Loop While DataCount <= 1000
                        Else
                            '内部で新規追加ユーザーであればデータのアドレス番号を指定して追加
                            writer.WriteLine(normalizedForPackageData(oUser.GetPackageDataRecord(False)))
                            ' The free number is used as is, so the name is stored under the
                            ' user's own AuthNo after the branches.
                            DataCount = userNo
                        End If
                    Else                                            'プログラムAdd以外の場合
                        ' In this branch the record is written before the search. The search
                        ' stores the name inside the loop, and the assignment after the branches
                        ' stores it again under the same key.
                        writer.WriteLine(normalizedForPackageData(oUser.GetPackageDataRecord(True)))
                        DataCount = 1
                        Do
                            If htIDTable.ContainsKey(DataCount) = False Then
                                htIDTable(DataCount) = oUser.AuthUserSetting.UserName
                                Exit Do
                            End If
                            DataCount = DataCount + 1
                        Loop While DataCount <= 1000
                    End If
                    ' Every branch of the appended case ends here, so each appended user claims
                    ' its number. A later appended user that asks for the same number is then
                    ' moved to a free one.
                    htIDTable(DataCount) = oUser.AuthUserSetting.UserName

                ElseIf oUser.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' Modified users are written with False, and their numbers were already
                    ' reserved in the first pass.
                    writer.WriteLine(normalizedForPackageData(oUser.GetPackageDataRecord(False)))
                End If
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer IsNot Nothing Then
                Try
                    writer.Close()
                Catch ex As Exception
                End Try
                writer = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Every record is written with one field name, chosen once: "BiometricAuth" when the primary
    ''' auth type is Biometric, otherwise "CardAuth". The fallback path below uses the same field
    ''' name.
    ''' </summary>
    Public Overloads Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection, _
    ByVal deviceAuthType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByVal deviceCardType2 As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByVal sBioType As String, ByRef htIDTable As Hashtable) As Boolean
        Dim DataCount As Integer = 0
        Dim writer As StreamWriter = Nothing
        Dim fileHeader As FileHeader
        Dim dataHeader As DataHeader
        Dim field As String = "CardAuth"
        If deviceAuthType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            field = "BiometricAuth"
        End If

        Try
            fileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.AuthData)
            htIDTable = New Hashtable
            writer = New StreamWriter(fileName, False)

            'データ書き込み
            writer.WriteLine(fileHeader.GetLine())
            writer.WriteLine(dataHeader.GetLine())
            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader())


            For Each oUser As DataObjectV69.Device.UserAuth.CUserInfo In oUserInfoCollection
                ' Only Appended or Modified users are considered. For each one, the primary auth
                ' type and sBioType are tried first, and deviceCardType2 is tried only when that
                ' fails.
                If (oUser.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) OrElse _
                 (oUser.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    If oUser.HasAuthData(deviceAuthType, sBioType) Then
                        writer.WriteLine(normalizedForPackageData(oUser.GetAuthDataPackageDataRecord(field)))
                        DataCount = DataCount + 1
                        ' As in the other writers, keys are the 1-based order of the written rows,
                        ' mapped to UserName.
                        htIDTable(DataCount) = oUser.AuthUserSetting.UserName
                    Else
                        ' When the secondary type is Biometric or Multiple, a user with no primary
                        ' auth data is skipped entirely and no row is written.
                        Select Case deviceCardType2
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                Continue For
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                Continue For
                        End Select
                        ' The secondary type is checked with an empty bio type string, so sBioType
                        ' has no effect on this check.
                        If oUser.HasAuthData(deviceCardType2, "") Then
                            writer.WriteLine(normalizedForPackageData(oUser.GetAuthDataPackageDataRecord(field)))
                            DataCount = DataCount + 1
                            htIDTable(DataCount) = oUser.AuthUserSetting.UserName
                        End If
                    End If
                End If
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer IsNot Nothing Then
                Try
                    writer.Close()
                Catch ex As Exception
                End Try
                writer = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Walks the S/MIME list by index rather than the address collection, so rows follow the list's
    ''' order. Only entries whose AddressType is exactly "Abbr", matched case-sensitively, are used.
    ''' </summary>
    Public Overloads Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As Device.Address.Parameter.CSMimeSettingList, _
    ByVal oAbbrCollection As Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim DataCount As Integer = 0
        Dim writer As StreamWriter = Nothing
        Dim fileHeader As FileHeader
        Dim dataHeader As DataHeader
        Try
            fileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)
            htIDTable = New Hashtable
            writer = New StreamWriter(fileName, False)

            'データ書き込み
            writer.WriteLine(fileHeader.GetLine())
            writer.WriteLine(dataHeader.GetLine())
            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.CAbbr.GetSmimePackageHeader())

            Dim abbr As Device.Address.CAbbr
            Dim presetNo As Integer
            Dim strOwn As String = ""
            Dim cnt As Integer

            For cnt = 0 To SMimeList.Count - 1
                If SMimeList.Item(cnt).AddressType = "Abbr" Then    '単アドレス(個別）
                    ' An entry whose AddressNo has no matching abbr in the collection is skipped
                    ' and takes no row or table key.
                    abbr = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(cnt).AddressNo)
                    If abbr IsNot Nothing Then
                        ' The certificate bytes are stored on the abbr as uppercase hex before its
                        ' record is built, so the written record carries them; for example, bytes
                        ' 0x0A and 0xFF become "0AFF".
                        abbr.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(cnt).CertData)
                        writer.WriteLine(normalizedForPackageData(abbr.GetSmimePackageDataRecord()))
                        DataCount = DataCount + 1
                        ' Here the table maps the row number to the abbr's AbbrNo rather than to a
                        ' name.
                        htIDTable(DataCount) = abbr.AbbrNo
                    End If
                End If
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer IsNot Nothing Then
                Try
                    writer.Close()
                Catch ex As Exception
                End Try
                writer = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Uses the same flow as the abbr S/MIME writer, but looks entries up with ItemByKeyNo and
    ''' stores KeyNo in the table.
    ''' </summary>
    Public Overloads Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As Device.Address.Parameter.CSMimeSettingList, _
    ByVal oProgramKeyCollection As Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim DataCount As Integer = 0
        Dim writer As StreamWriter = Nothing
        Dim fileHeader As FileHeader
        Dim dataHeader As DataHeader
        Try
            fileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)
            htIDTable = New Hashtable
            writer = New StreamWriter(fileName, False)

            'データ書き込み
            writer.WriteLine(fileHeader.GetLine())
            writer.WriteLine(dataHeader.GetLine())
            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.CProgramKey.GetSmimePackageHeader())

            Dim proc As Device.Address.CProgramKey
            Dim presetNo As Integer
            Dim strOwn As String = ""
            Dim cnt As Integer

            For cnt = 0 To SMimeList.Count - 1

                ' Unlike the abbr case, the type is upper-cased before the comparison, so
                ' "ProgramKey", "programkey" and similar spellings all match.
                If SMimeList.Item(cnt).AddressType.ToUpper.Equals("PROGRAMKEY") Then    'プログラムアドレス
                    proc = oProgramKeyCollection.ItemByKeyNo(SMimeList.Item(cnt).AddressNo)
                    If proc IsNot Nothing Then
                        proc.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(cnt).CertData)
                        writer.WriteLine(normalizedForPackageData(proc.GetSmimePackageDataRecord()))
                        DataCount = DataCount + 1
                        htIDTable(DataCount) = proc.KeyNo
                    End If
                End If
            Next
            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer IsNot Nothing Then
                Try
                    writer.Close()
                Catch ex As Exception
                End Try
                writer = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Lowercases every "True" and "False" in the whole record, including inside text values; for
    ''' example, a value "TrueName" becomes "trueName". The replacement is case-sensitive, so text
    ''' that is already lowercase or all caps is left as it is.
    ''' </summary>
    Private Overloads Shared Function normalizedForPackageData(ByVal source As String) As String
        '文字列置換
        Dim tempStr As String = source
        tempStr = tempStr.Replace("True", "true")
        tempStr = tempStr.Replace("False", "false")
        Return tempStr
    End Function

    ''' <summary>
    ''' Writes Appended and Modified abbrs in collection order and maps the row number to AbbrNo.
    ''' </summary>
    Public Overloads Shared Function MakeAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim DataCount As Integer = 0
        Dim writer As StreamWriter = Nothing
        Dim fileHeader As FileHeader
        Dim dataHeader As DataHeader
        Try
            fileHeader = New FileHeader(OapMajor, OapMinor, productName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.Abbr)
            htIDTable = New Hashtable
            writer = New StreamWriter(fileName, False)

            'データ書き込み
            writer.WriteLine(fileHeader.GetLine())
            writer.WriteLine(dataHeader.GetLine())
            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.CAbbr.GetPackageHeader())

            For Each oAbbr As DataObjectV69.Device.Address.CAbbr In oAbbrCollection
                If oAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                    oAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then

                    ' Only the exact value "Photo" is cleared. The change is made on the abbr
                    ' object before GetPackageDataRecord, so the written record carries the empty
                    ' image type.
                    If oAbbr.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                        oAbbr.SendConfiguration.AddressInfo.ImageType = ""
                    End If

                    writer.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord()))
                    DataCount = DataCount + 1
                    htIDTable(DataCount) = oAbbr.AbbrNo
                End If
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer IsNot Nothing Then
                Try
                    writer.Close()
                Catch ex As Exception
                End Try
                writer = Nothing
            End If
        End Try
    End Function

    '2013/05時点 2.68 で更新
    Public Overloads Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As Device.Address.CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        ' Writes Appended and Modified group abbrs in collection order and maps each row number to
        ' GroupAbbrNo. No field is changed before a record is built.
        Dim DataCount As Integer = 0
        Dim writer As StreamWriter = Nothing
        Dim fileHeader As FileHeader
        Dim dataHeader As DataHeader
        Try
            fileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.GroupAbbr)
            htIDTable = New Hashtable
            writer = New StreamWriter(fileName, False)

            'データ書き込み
            writer.WriteLine(fileHeader.GetLine())
            writer.WriteLine(dataHeader.GetLine())
            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.CGroupAbbr.GetPackageHeader())

            For Each oGroupAbbr As DataObjectV69.Device.Address.CGroupAbbr In oGroupAbbrCollection
                If oGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                    oGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                    writer.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord()))
                    DataCount = DataCount + 1
                    htIDTable(DataCount) = oGroupAbbr.GroupAbbrNo
                End If
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer IsNot Nothing Then
                Try
                    writer.Close()
                Catch ex As Exception
                End Try
                writer = Nothing
            End If
        End Try
    End Function

    Public Overloads Shared Function MakeProgramPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
        ' Writes Appended and Modified program keys in collection order and maps each row number
        ' to KeyNo.
        Dim DataCount As Integer = 0
        Dim writer As StreamWriter = Nothing
        Dim fileHeader As FileHeader
        Dim dataHeader As DataHeader
        Try
            fileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            dataHeader = New DataHeader(CCommon.DataTypeEnum.ProgramKey)
            htIDTable = New Hashtable
            writer = New StreamWriter(fileName, False)

            'データ書き込み
            writer.WriteLine(fileHeader.GetLine())
            writer.WriteLine(dataHeader.GetLine())
            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.CProgramKey.GetPackageHeader())

            For Each oProgramKey As DataObjectV69.Device.Address.CProgramKey In oProgramKeyCollection
                If oProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                    oProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' 2015/5/20 追加
                    oProgramKey.SendConfiguration.SendGroup = "Send"
                    ' SendGroup is set to "Send" on the key object just before its record is
                    ' built, so every written program key carries that value.
                    writer.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord()))
                    DataCount = DataCount + 1
                    htIDTable(DataCount) = oProgramKey.KeyNo
                End If
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer IsNot Nothing Then
                Try
                    writer.Close()
                Catch ex As Exception
                End Try
                writer = Nothing
            End If
        End Try
    End Function
#End Region

#Region "データ変換用関数"

    ''' <summary>
    ''' Byte配列内容を16進数文字列の形式の文字列に変換
    ''' </summary>
    ''' <param name="arr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function byteArrayToHexString(ByVal arr As Byte()) As String
        ' Returns "" for Nothing or an empty array. Otherwise it appends two uppercase hex digits
        ' per byte, so the output is always twice the length of the input.
        Dim builder As StringBuilder = New StringBuilder
        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If

        For Idx As Integer = 0 To arr.Length - 1
            builder.Append(arr(Idx).ToString("X2"))
        Next

        Return builder.ToString()
    End Function

    ''' <summary>
    ''' Byte配列内容を文字列の形式の文字列に変換
    ''' </summary>
    ''' <param name="arr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function byteArrayToString(ByVal arr As Byte()) As String
        Dim builder As StringBuilder = New StringBuilder
        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If

        For Idx As Integer = 0 To arr.Length - 1
            ' Each byte becomes the character with the same code (0 to 255); for example, 65
            ' becomes "A". No text encoding is applied.
            builder.Append(Convert.ToChar(arr(Idx)))
        Next

        Return builder.ToString()
    End Function

    ''' <summary>
    ''' 文字列を16進数と解釈しByte配列化する
    ''' </summary>
    ''' <param name="hexString">Byte列化する文字列</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
        ' A string of odd length returns Nothing instead of a partial array.
        If hexString.Length Mod 2 <> 0 Then
            Return Nothing
        End If

        ' In VB, "/" is floating-point division, so the length is converted back to Integer.
        ' Because the length is even here, the result is exact.
        Dim len As Integer = Convert.ToInt32(hexString.Length / 2)
        Dim arr As Byte() = New Byte(len - 1) {}

        For Idx As Integer = 0 To len - 1
            ' Reads each pair of characters as one byte, so "0AFF" becomes {10, 255}.
            ' AllowHexSpecifier accepts either letter case, and any non-hex character makes
            ' Byte.Parse throw.
            arr(Idx) = Byte.Parse(hexString.Substring(Idx * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Next

        Return arr
    End Function

    ''' <summary>
    ''' 文字列をそのままByte配列化する
    ''' </summary>
    ''' <param name="smplString">Byte列化する文字列</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()
        ' Leading and trailing white space is removed before conversion, so it never reaches the
        ' bytes.
        smplString = smplString.Trim()

        Dim len As Integer = Convert.ToInt32(smplString.Length)
        Dim arr As Byte() = New Byte(len - 1) {}
        ' The array from GetBytes replaces the one allocated above. ASCII encoding writes "?" (63)
        ' for any character outside 0 to 127.
        arr = System.Text.Encoding.ASCII.GetBytes(smplString)

        Return arr
    End Function

#End Region

#Region "XML Message展開用"

    ''' <summary>
    ''' XML Messageを展開しTrackInfoCollectionに設定する
    ''' </summary>
    ''' <param name="xmlMessage">XML Message（READ RESPONSEを推奨）</param>
    ''' <param name="MessageNamespace">対象のXML Messageの名前空間</param>
    ''' <param name="TrackInfoCollection">設定を行うTrackInfoCollection</param>
    ''' <remarks>
    ''' 2012/02/15時点で値を参考に設定する場合は、
    ''' TrackInfoCollectionをADD情報ではなく、READ REASPONSEの情報を取得する形で設定する必要があることに注意するべき.
    ''' </remarks>
    Public Shared Function SetTrackList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfoCollection As Device.UserAuth.CTrackInfoCollection) As Integer
        Dim xmldoc As New System.Xml.XmlDocument
        ' The XML is loaded outside the Try and before the Nothing check, so malformed XML throws
        ' to the caller instead of returning 0.
        xmldoc.LoadXml(xmlMessage)
        Dim namespaceMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        namespaceMgr.AddNamespace("m", MessageNamespace)
        Dim oNodeList As System.Xml.XmlNodeList
        Dim oChildNodeList As System.Xml.XmlNode
        ' A Nothing collection returns 0 without reading any nodes.
        If TrackInfoCollection Is Nothing Then
            Return 0
        End If
        Dim DstTrackInfo As Device.UserAuth.CTrackInfo

        Try
            ' The XPath has no prefix and no namespace manager is passed, so it selects Track
            ' elements with no namespace at any depth.
            oNodeList = xmldoc.SelectNodes("//Track")
            For Each oTrackNode As System.Xml.XmlNode In oNodeList
                DstTrackInfo = New Device.UserAuth.CTrackInfo
                ' Each node's own XML and the namespace are handed to SetTrackInfo, which fills a
                ' fresh CTrackInfo. A copy of that object is then added, one new object per node.
                SetTrackInfo(oTrackNode.OuterXml, MessageNamespace, DstTrackInfo)
                TrackInfoCollection.Add(DstTrackInfo.Copy())
            Next
            ' Returns the number of Track nodes found. On an exception it returns 0, but tracks
            ' added before the failure stay in the collection.
            Return oNodeList.Count
        Catch ex As Exception
            oChildNodeList = Nothing
            Return 0
        End Try
    End Function
#End Region

End Class
End Namespace
