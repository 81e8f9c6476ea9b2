' Writes package-data text files for the device and parses track lists back from XML messages.
' Each Make function writes five parts in order: a file header line, a data header line naming the
' data type, a column header line from the record class, one record line for each selected entry,
' and a closing "@End" line. Each record passes through normalizedForPackageData before it is
' written. Each Make function also fills the ByRef Hashtable with a key and a name or number for
' each written record, and returns False instead of throwing when anything fails. The writer is
' closed in every case, so a failed run leaves behind whatever lines were written before the
' error.
Option Explicit On

Option Strict On
Imports System.Linq
Imports System.Text

Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataConvertV67

Namespace Utility
Partial Public Class CMessageUtility

#Region "生成"

    ''' <summary>
    ''' アカウントトラック情報リストからPackageDataを生成する
    ''' </summary>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="oTrackInfoCollection"></param>
    ''' <param name="htIDTable"></param>
    ''' <remarks></remarks>
    Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oTrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection, ByRef htIDTable As Hashtable) As Boolean
        ' Counts the records written so far, so the first record gets key 1 in htIDTable and the
        ' keys match the order of the data lines.
        Dim line As Integer = 0
        Dim sw As StreamWriter = Nothing
        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)

            ' The table is replaced after the headers are built but before the file is opened, so
            ' a failure while opening or writing leaves the caller with a new table that may be
            ' empty or partly filled.
            htIDTable = New Hashtable

            ' False makes the writer overwrite any existing file instead of appending to it.
            sw = New StreamWriter(fileName, False)

            sw.WriteLine(fileHeader.GetLine())
            sw.WriteLine(dataHeader.GetLine())

            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo.GetPackageHeader())

            For Each info As DataObjectV67.Device.UserAuth.CTrackInfo In oTrackInfoCollection
                ' Only Appended and Modified entries are written. Other entries produce no line
                ' and do not advance the counter. Appended records are built with True and
                ' Modified records with False.
                If info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    sw.WriteLine(normalizedForPackageData(info.GetPackageDataRecord(True))) '2013/02/27 1-310 メンテ対応)#211排他削除  '#195 (2012/09/13)
                    line = line + 1
                    ' For a collection of an unchanged track, an appended track and a modified
                    ' track, key 1 maps to the second track's name and key 2 to the third's.
                    htIDTable(line) = info.TrackSetting.TrackName
                ElseIf info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    sw.WriteLine(normalizedForPackageData(info.GetPackageDataRecord(False)))
                    line = line + 1
                    htIDTable(line) = info.TrackSetting.TrackName
                End If
            Next
            ' "@End" is written only when the loop finishes. An exception in the loop leaves the
            ' file without it.
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            ' The exception is discarded, and the False result is the caller's only sign of
            ' failure.
            Return False
        Finally
            If sw IsNot Nothing Then
                Try
                    ' Closing flushes the buffered lines to disk. An error from Close is swallowed
                    ' so that it does not replace the value already being returned.
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' アカウントユーザー情報リストからPackageDataを生成する
    ''' </summary>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="oUserInfoCollection"></param>
    ''' <param name="htIDTable"></param>
    ''' <remarks></remarks>
    Public Shared Function MakeUserPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean
        ' line serves as both the TryParse output and the candidate ID, and each use overwrites
        ' it.
        Dim line As Integer = 0
        Dim sw As StreamWriter = Nothing
        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)

            htIDTable = New Hashtable

            sw = New StreamWriter(fileName, False)

            sw.WriteLine(fileHeader.GetLine())
            sw.WriteLine(dataHeader.GetLine())

            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo.GetPackageHeader())

            '新規で追加するIDと既存のIDが重ならないようにIDテーブルを作成する。
            For Each info As DataObjectV67.Device.UserAuth.CUserInfo In oUserInfoCollection
                ' First pass: every Modified user's numeric AuthNo is reserved before any new user
                ' is placed. Keys in this function are therefore user IDs, not record positions. A
                ' non-numeric AuthNo reserves nothing.
                If info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    If Integer.TryParse(info.AuthUserSetting.AuthNo, line) Then
                        htIDTable(line) = info.AuthUserSetting.UserName
                    End If
                End If
            Next

            ' Second pass: writes the records. Appended users get IDs that avoid everything
            ' already in the table.
            For Each info As DataObjectV67.Device.UserAuth.CUserInfo In oUserInfoCollection
                If info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Dim oldID As Integer = -1

                    ' An Appended user whose AuthNo is not a number, or is below 1, is written
                    ' with True and given the lowest free ID from 1 to 1000. For example, with 1,
                    ' 2 and 4 taken, the user gets 3.
                    If Integer.TryParse(info.AuthUserSetting.AuthNo, oldID) = False OrElse _
                        oldID < 1 Then
                        sw.WriteLine(normalizedForPackageData(info.GetPackageDataRecord(True))) '2013/02/27 1-310 メンテ対応)#211排他削除  '#195 (2012/09/13)
                        line = 1
                        While line <= 1000
                            If Not htIDTable.ContainsKey(line) Then
                                htIDTable(line) = info.AuthUserSetting.UserName
                                Exit While
                            End If
                            line = line + 1
                        End While
                    ElseIf htIDTable.ContainsKey(oldID) = True Then
                        line = 1
                        While line <= 1000
                            If Not htIDTable.ContainsKey(line) Then
                                sw.WriteLine(normalizedForPackageData(info.GetPackageDataRecord(True))) '2013/02/27 1-310 メンテ対応)#211排他削除  '#195 (2012/09/13)
                                Exit While
                            End If
                            line = line + 1
                        End While
                    Else
                        ' A numeric AuthNo that is not yet reserved is kept. The record is built
                        ' with False, and the user's own AuthNo becomes the key.
                        sw.WriteLine(normalizedForPackageData(info.GetPackageDataRecord(False)))
                        line = oldID
                    End If
                    ' Reserving the chosen ID here keeps later Appended users in this same loop
                    ' from being given the same number.
                    htIDTable(line) = info.AuthUserSetting.UserName

                ElseIf info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' Modified users are written here, but their IDs were already reserved in the
                    ' first pass, so the table is not touched.
                    sw.WriteLine(normalizedForPackageData(info.GetPackageDataRecord(False)))
                End If
            Next
            sw.WriteLine("@End")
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

    Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal deviceAuthType As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByVal deviceCardType2 As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByVal sBioType As String, ByRef htIDTable As Hashtable) As Boolean
        Dim line As Integer = 0
        Dim sw As StreamWriter = Nothing
        ' One label goes on every record in the file: "BiometricAuth" when the primary type is
        ' Biometric, otherwise "CardAuth". The label does not change when a record qualifies only
        ' through the second card type.
        Dim cardType As String = "CardAuth"
        If deviceAuthType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            cardType = "BiometricAuth"
        End If
        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)

            htIDTable = New Hashtable

            sw = New StreamWriter(fileName, False)

            sw.WriteLine(fileHeader.GetLine())
            sw.WriteLine(dataHeader.GetLine())

            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader())

            For Each info As DataObjectV67.Device.UserAuth.CUserInfo In oUserInfoCollection
                '新規追加、更新(View)の対象ユーザー
                If info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                   info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    '対象の認証データを保持している場合に出力する
                    If info.HasAuthData(deviceAuthType, sBioType) = True Then
                        ' A user is written when holding data for the primary type together with
                        ' sBioType. Otherwise, if the second type is neither Biometric nor None,
                        ' the user is written when holding data for that type with an empty bio
                        ' string. Either way, a user gets at most one record.
                        sw.WriteLine(normalizedForPackageData(info.GetAuthDataPackageDataRecord(cardType)))
                        line = line + 1
                        ' Keys are record positions counted from 1, and values are user names.
                        htIDTable(line) = info.AuthUserSetting.UserName
                    ElseIf deviceCardType2 <> DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric AndAlso _
                           deviceCardType2 <> DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                        If info.HasAuthData(deviceCardType2, "") = True Then
                            sw.WriteLine(normalizedForPackageData(info.GetAuthDataPackageDataRecord(cardType)))
                            line = line + 1
                            htIDTable(line) = info.AuthUserSetting.UserName
                        End If
                    End If
                End If
            Next

            sw.WriteLine("@End")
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

    Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As DataObjectV67.Device.Address.Parameter.CSMimeSettingList, ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim line As Integer = 0
        Dim sw As StreamWriter = Nothing
        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable

            sw = New StreamWriter(fileName, False)

            sw.WriteLine(fileHeader.GetLine())
            sw.WriteLine(dataHeader.GetLine())
            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr.GetSmimePackageHeader())
            Dim prevID As String = ""
            Dim index As Integer = 0
            ' Walks the S/MIME setting list rather than the abbreviation collection. Only entries
            ' whose AddressType is exactly "Abbr" are used, and this comparison is case-sensitive.
            For i As Integer = 0 To SMimeList.Count - 1
                If SMimeList(i).AddressType = "Abbr" Then
                    Dim oInfo As DataObjectV67.Device.Address.CAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)
                    ' A setting whose AddressNo matches no abbreviation is skipped without a line
                    ' and without using a key.
                    If oInfo Is Nothing Then
                        Continue For
                    End If
                    ' The certificate bytes become an uppercase hex string stored on the
                    ' abbreviation object itself, so the collection passed in is changed before
                    ' its record is built.
                    oInfo.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
                    sw.WriteLine(normalizedForPackageData(oInfo.GetSmimePackageDataRecord()))
                    line = line + 1
                    ' Keys are record positions and values are abbreviation numbers. The number of
                    ' keys can be smaller than the list's Count because of skipped entries.
                    htIDTable(line) = oInfo.AbbrNo
                End If
            Next
            sw.WriteLine("@End")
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

    Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As DataObjectV67.Device.Address.Parameter.CSMimeSettingList, ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim line As Integer = 0
        Dim sw As StreamWriter = Nothing
        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable

            sw = New StreamWriter(fileName, False)

            sw.WriteLine(fileHeader.GetLine())
            sw.WriteLine(dataHeader.GetLine())
            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey.GetSmimePackageHeader())
            Dim prevID As String = ""
            Dim index As Integer = 0
            For i As Integer = 0 To SMimeList.Count - 1
                ' Both sides are uppercased, so "ProgramKey", "programkey" and "PROGRAMKEY" all
                ' match.
                If SMimeList(i).AddressType.ToUpper().Equals("PROGRAMKEY".ToUpper()) Then
                    Dim oInfo As DataObjectV67.Device.Address.CProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)
                    If oInfo Is Nothing Then
                        Continue For
                    End If
                    ' As with abbreviations, the certificate is written as hex onto the program
                    ' key object in the caller's collection before the record is built.
                    oInfo.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
                    sw.WriteLine(normalizedForPackageData(oInfo.GetSmimePackageDataRecord()))
                    line = line + 1
                    ' Keys are record positions and values are program key numbers.
                    htIDTable(line) = oInfo.KeyNo
                End If
            Next
            sw.WriteLine("@End")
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
    ''' Replaces every case-sensitive occurrence anywhere in the record, not only whole field
    ''' values. For example, "a=True,b=FalseStart" becomes "a=true,b=falseStart". Text that is
    ''' already lowercase is left unchanged.
    ''' </summary>
    Private Shared Function normalizedForPackageData(ByVal source As String) As String
        Dim ret As String = source

        ret = ret.Replace("True", "true")
        ret = ret.Replace("False", "false")

        Return ret
    End Function

	''' <summary>
	''' 短縮情報リストからPackageDataを生成する
	''' </summary>
	''' <param name="productName"></param>
	''' <param name="fileName"></param>
	''' <param name="oAbbrCollection"></param>
	''' <param name="htIDTable"></param>
	''' <remarks></remarks>
	Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim line As Integer = 0
		Dim sw As StreamWriter = Nothing
		Try
			Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, productName)
			Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)

			htIDTable = New Hashtable

			sw = New StreamWriter(fileName, False)

			sw.WriteLine(fileHeader.GetLine())
			sw.WriteLine(dataHeader.GetLine())
			sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr.GetPackageHeader())

            For Each info As DataObjectV67.Device.Address.CAbbr In oAbbrCollection
                If info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended OrElse info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' An ImageType of "Photo" is cleared on the caller's object before the record
                    ' is built, and the object keeps the empty value afterwards.
                    If info.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                        info.SendConfiguration.AddressInfo.ImageType = ""
                    End If
                    sw.WriteLine(normalizedForPackageData(info.GetPackageDataRecord()))
                    ' Keys are record positions and values are abbreviation numbers, one for each
                    ' Appended or Modified entry.
                    line = line + 1
                    htIDTable(line) = info.AbbrNo
                End If
            Next
            sw.WriteLine("@End")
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
    ''' グループ情報リストからPackageDataを生成する
    ''' </summary>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="oGroupAbbrCollection"></param>
    ''' <param name="htIDTable"></param>
    ''' <remarks></remarks>
    Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim line As Integer = 0
        Dim sw As StreamWriter = Nothing
        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)

            htIDTable = New Hashtable

            sw = New StreamWriter(fileName, False)

            sw.WriteLine(fileHeader.GetLine())
            sw.WriteLine(dataHeader.GetLine())
            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr.GetPackageHeader())

            For Each info As DataObjectV67.Device.Address.CGroupAbbr In oGroupAbbrCollection
                If info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended OrElse info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' The record is written as built. Only Appended and Modified group entries are
                    ' included, and their GroupAbbrNo values are keyed by position.
                    sw.WriteLine(normalizedForPackageData(info.GetPackageDataRecord()))
                    line = line + 1
                    htIDTable(line) = info.GroupAbbrNo
                End If
            Next
            sw.WriteLine("@End")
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
    ''' プログラム情報リストからPackageDataを生成する
    ''' </summary>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="oProgramKeyCollection"></param>
    ''' <param name="htIDTable"></param>
    ''' <remarks></remarks>
    Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim line As Integer = 0
        Dim sw As StreamWriter = Nothing
        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)

            htIDTable = New Hashtable

            sw = New StreamWriter(fileName, False)

            sw.WriteLine(fileHeader.GetLine())
            sw.WriteLine(dataHeader.GetLine())
            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey.GetPackageHeader)

            For Each info As DataObjectV67.Device.Address.CProgramKey In oProgramKeyCollection
                If info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended OrElse info.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' The send group is forced on the caller's object before the record is built,
                    ' so every written program key carries "Send".
                    info.SendConfiguration.SendGroup = "Send" 'グループ名は、送信に固定
                    sw.WriteLine(normalizedForPackageData(info.GetPackageDataRecord()))
                    line = line + 1
                    ' Keys are record positions and values are program key numbers.
                    htIDTable(line) = info.KeyNo
                End If
            Next
            sw.WriteLine("@End")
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

#Region "変換"

    ''' <summary>
    ''' Each byte becomes two uppercase hex digits with no separator, so {&amp;H0A, &amp;HFF} gives
    ''' "0AFF". Nothing or an empty array gives "".
    ''' </summary>
    Private Shared Function byteArrayToHexString(ByVal arr As Byte()) As String
        Dim sbHex As New System.Text.StringBuilder

        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If

        For i As Integer = 0 To arr.Length - 1
            sbHex.Append(arr(i).ToString("X2"))
        Next i

        Return sbHex.ToString()
    End Function

    ''' <summary>
    ''' Each byte becomes the character with the same code, so &amp;H41 gives "A". Bytes 128 to 255
    ''' map to the matching characters in that range rather than being decoded as text.
    ''' </summary>
    Private Shared Function byteArrayToString(ByVal arr As Byte()) As String
        Dim sb As New System.Text.StringBuilder

        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If

        For i As Integer = 0 To arr.Length - 1
            sb.Append(Convert.ToChar(arr(i)))
        Next

        Return sb.ToString()
    End Function


    ''' <summary>
    ''' Reads two characters at a time as one hex byte, so "0aFF" gives {10, 255}, and both letter
    ''' cases are accepted. An odd length returns Nothing. A non-hex pair makes Byte.Parse throw.
    ''' </summary>
    Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()

        Dim arr As Byte()

        If ((hexString.Length Mod 2) <> 0) Then
            Return Nothing
        End If

        ' The length is even at this point, so the division is exact. For example, 8 characters
        ' give an array of 4 bytes.
        Dim size As Integer = Convert.ToInt32((hexString.Length / 2))
        ReDim arr(size - 1)

        For i As Integer = 0 To size - 1
            arr(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Next

        Return arr
    End Function
    Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()
        ' Spaces and other whitespace are removed from both ends before encoding, so " ab "
        ' becomes two bytes.
        smplString = smplString.Trim()   '2013/03/29 1-310 メンテ対応)#256末尾空白の除去方式を変更 '#200 (2012/09/19)
        Dim arr As Byte()

        Dim size As Integer = Convert.ToInt32(smplString.Length)
        ReDim arr(size - 1)
        ' The array from ReDim is replaced by the encoder's result. Characters outside ASCII are
        ' encoded as "?".
        arr = System.Text.Encoding.ASCII.GetBytes(smplString)
        Return arr
    End Function
#End Region

    ''' <summary>
    ''' メッセージからセットタグリストを作成する
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetTrackList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection) As Integer
        ' Parses the message, creates one track object for each Track element through
        ' SetTrackInfo, and adds a copy of each to the caller's collection.
        Dim xmlDoc As New XmlDocument()
        Dim xmlNsManager As XmlNamespaceManager
        Dim xmlNodes As XmlNodeList
        Dim xmlNodewk As XmlNode
        Dim xmlNodeItem As XmlNode

        ' LoadXml is outside the Try, so malformed XML throws to the caller instead of returning
        ' 0.
        xmlDoc.LoadXml(xmlMessage)
        '' NamespaceManagerの作成
        xmlNsManager = New XmlNamespaceManager(xmlDoc.NameTable)
        ' The "m" prefix is registered, but the "//Track" query does not use it, so only Track
        ' elements with no namespace anywhere in the document are matched.
        xmlNsManager.AddNamespace("m", MessageNamespace)
        Dim oTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo

        If TrackInfoCollection Is Nothing Then
            ' A missing collection returns 0 only after the XML has already been parsed.
            Return 0
        End If

        Try
            xmlNodes = xmlDoc.SelectNodes("//Track")
            For Each xmlNodeItem In xmlNodes
                oTrackInfo = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo
                ' Each Track element is handed over alone as its own XML text, so SetTrackInfo
                ' sees just that fragment.
                SetTrackInfo(xmlNodeItem.OuterXml, MessageNamespace, oTrackInfo)
                TrackInfoCollection.Add(oTrackInfo.Copy)
            Next xmlNodeItem
            ' Returns the number of Track elements found, which equals the number of copies added
            ' when no error occurs.
            Return xmlNodes.Count
        Catch ex As Exception
            xmlNodewk = Nothing
            ' An error partway through returns 0, even though the tracks added before the error
            ' stay in the collection.
            Return 0
        End Try
    End Function

End Class
End Namespace
