' Writes device data collections (tracks, users, authentication data, abbreviated addresses with
' and without S/MIME certificates, group addresses and program keys) into text package files, and
' reads a track list back from an XML message. Every Make function follows the same order: build a
' file header and a data header, reset the caller's ID table, overwrite the target file, write
' both header lines and the record-type header, then one normalized record per chosen item, then a
' closing "@End" line. The ID table maps a number to each written item's name or number, so the
' caller can relate results back to items. Make functions report failure as False instead of
' throwing, and always close the writer. Private helpers convert between byte arrays and hex or
' character strings.
Imports System.Globalization
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting

Namespace Utility
Partial Public Class CMessageUtility
    ''' <summary>
    ''' Writes every Appended or Registered track as one record and numbers the records 1, 2, 3… in
    ''' the ID table, keyed to the track name; tracks with any other edit flag are skipped and take
    ''' no number.
    ''' </summary>
    Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
                                                ByVal fileName As String, _
                                                ByVal oTrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef htIDTable As Hashtable) As Boolean
        Dim writer As System.IO.StreamWriter = Nothing
        ' Running record number; it is incremented before use, so the first written record gets
        ' key 1.
        Dim count As Integer = 0

        Try
            Dim fileHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.Track)

            ' The table is replaced before the file is opened, so if opening fails the caller
            ' still receives an empty table rather than stale entries.
            htIDTable = New Hashtable()
            ' The False append flag truncates any existing file, so each call produces a fresh
            ' package.
            writer = New System.IO.StreamWriter(fileName, False)
            writer.WriteLine(fileHead.GetLine())
            writer.WriteLine(dataHead.GetLine())

            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo.GetPackageHeader())

            For Each toTrackInfo As Device.UserAuth.CTrackInfo In oTrackInfoCollection
                ' Appended tracks pass True to GetPackageDataRecord and Registered ones pass
                ' False; e.g. [A appended, B with another flag, C registered] gives records A and
                ' C and the table {1: A, 2: C}.
                If toTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                    writer.WriteLine(normalizedForPackageData(toTrackInfo.GetPackageDataRecord(True)))
                    count += 1
                    htIDTable(count) = toTrackInfo.TrackSetting.TrackName
                ElseIf toTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    writer.WriteLine(normalizedForPackageData(toTrackInfo.GetPackageDataRecord(False)))
                    count += 1
                    htIDTable(count) = toTrackInfo.TrackSetting.TrackName
                End If
            Next
            ' The terminator is reached only when every record was written, so a file from a
            ' failed run lacks "@End".
            writer.WriteLine("@End")
            Return True
        Catch ex As Exception
            ' Any exception becomes False; the file may hold a partial package and the table keeps
            ' the entries added before the failure.
            Return False
        Finally
            ' Closing happens in Finally on both outcomes; errors from Close are swallowed so they
            ' cannot replace the returned result.
            If (writer IsNot Nothing) Then
                Try
                    writer.Close()
                Catch ex As Exception
                    ' nop
                End Try
                writer = Nothing
            End If

        End Try
    End Function

    ''' <summary>
    ''' Writes Appended and Registered users, keying the ID table by authentication number.
    ''' Registered users keep their own numbers; Appended users keep theirs only when it is a free
    ''' positive integer, otherwise they take the lowest free number from 1 to 1000.
    ''' </summary>
    Public Shared Function MakeUserPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
                                               ByVal fileName As String, _
                                               ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                               ByRef htIDTable As Hashtable) As Boolean

        Dim writer As System.IO.StreamWriter = Nothing
        Dim count As Integer = 0

        Try
            Dim fileHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.UserAuth)

            htIDTable = New Hashtable()
            writer = New System.IO.StreamWriter(fileName, False)
            writer.WriteLine(fileHead.GetLine())
            writer.WriteLine(dataHead.GetLine())

            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo.GetPackageHeader())

            For Each toUserInfo As Device.UserAuth.CUserInfo In oUserInfoCollection
                ' First pass: reserves the numbers of Registered users whose AuthNo parses as an
                ' integer, so Appended users cannot claim them. A Registered user with a
                ' non-numeric AuthNo reserves nothing but is still written in the second pass.
                If toUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered AndAlso Integer.TryParse(toUserInfo.AuthUserSetting.AuthNo, count) Then
                    htIDTable(count) = toUserInfo.AuthUserSetting.UserName
                End If
            Next

            ' Second pass writes records in collection order, mixing Appended and Registered users
            ' as they come.
            For Each toUserInfo As Device.UserAuth.CUserInfo In oUserInfoCollection
                If toUserInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    Dim user_no As Integer = -1
                    ' A missing, non-numeric, zero or negative AuthNo means the user needs a new
                    ' number: the record is written in its True form and the loop below takes the
                    ' lowest unused number.
                    If Not Integer.TryParse(toUserInfo.AuthUserSetting.AuthNo, user_no) OrElse user_no < 1 Then
                        writer.WriteLine(normalizedForPackageData(toUserInfo.GetPackageDataRecord(True)))

                        For count = 1 To 1000
                            If Not htIDTable.ContainsKey(count) Then
                                htIDTable(count) = toUserInfo.AuthUserSetting.UserName
                                Exit For
                            End If
                        Next
                    ElseIf htIDTable.ContainsKey(user_no) Then
                        For count = 1 To 1000
                            If Not htIDTable.ContainsKey(count) Then
                                writer.WriteLine(normalizedForPackageData(toUserInfo.GetPackageDataRecord(True)))
                                Exit For
                            End If
                        Next
                    Else
                        ' The own number is free, so the record is written in its False form and
                        ' the user keeps that number.
                        writer.WriteLine(normalizedForPackageData(toUserInfo.GetPackageDataRecord(False)))
                        count = user_no
                    End If

                    ' Storing the name under the chosen number makes that number taken for later
                    ' users. Example: Registered numbers 1 and 3, then Appended users with AuthNo
                    ' "", "3" and "5" get 2, 4 and 5.
                    htIDTable(count) = toUserInfo.AuthUserSetting.UserName
                ElseIf toUserInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    ' Registered users were placed in the table in the first pass, so only their
                    ' record is written here.
                    writer.WriteLine(normalizedForPackageData(toUserInfo.GetPackageDataRecord(False)))
                End If
            Next

            writer.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If (writer IsNot Nothing) Then
                Try
                    writer.Close()
                Catch ex As Exception
                    ' nop
                End Try
                writer = Nothing
            End If

        End Try
    End Function

    ''' <summary>
    ''' Writes one authentication-data record per Appended or Registered user that holds data of the
    ''' device's authentication type, falling back to a second card type when one is given. Records
    ''' are numbered 1, 2, 3… in the ID table against user names.
    ''' </summary>
    Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
                                               ByVal fileName As String, _
                                               ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                               ByVal deviceAuthType As AuthDataTypeEnum, _
                                               ByVal deviceCardType2 As AuthDataTypeEnum, _
                                               ByVal sBioType As String, _
                                               ByRef htIDTable As Hashtable) As Boolean
        Dim writer As System.IO.StreamWriter = Nothing
        Dim count As Integer = 0
        ' Record format label passed to every record: "BiometricAuth" when the primary type is
        ' Biometric, otherwise "CardAuth".
        Dim format As String = "CardAuth"
        If deviceAuthType = AuthDataTypeEnum.Biometric Then
            format = "BiometricAuth"
        End If

        Try
            Dim fileHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.AuthData)

            htIDTable = New Hashtable()
            writer = New System.IO.StreamWriter(fileName, False)
            writer.WriteLine(fileHead.GetLine())
            writer.WriteLine(dataHead.GetLine())

            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader())

            For Each toUserInfo As Device.UserAuth.CUserInfo In oUserInfoCollection

                If toUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended _
                    OrElse toUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then

                    ' Primary check uses the device's authentication type together with the
                    ' biometric type string.
                    If toUserInfo.HasAuthData(deviceAuthType, sBioType) Then
                        writer.WriteLine(normalizedForPackageData(toUserInfo.GetAuthDataPackageDataRecord(format)))
                        count += 1
                        htIDTable(count) = toUserInfo.AuthUserSetting.UserName
                    Else
                        ' No fallback applies when the second type is Biometric or none, so such
                        ' users are skipped without a number.
                        Select Case deviceCardType2
                            Case AuthDataTypeEnum.Biometric, AuthDataTypeEnum.none
                                Continue For
                        End Select

                        ' Fallback check for the second card type uses an empty biometric type;
                        ' the record still carries the format chosen from the primary type.
                        If toUserInfo.HasAuthData(deviceCardType2, "") Then
                            writer.WriteLine(normalizedForPackageData(toUserInfo.GetAuthDataPackageDataRecord(format)))
                            count += 1
                            htIDTable(count) = toUserInfo.AuthUserSetting.UserName
                        End If
                    End If
                End If
            Next

            writer.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If (writer IsNot Nothing) Then
                Try
                    writer.Close()
                Catch ex As Exception
                    ' nop
                End Try
                writer = Nothing
            End If

        End Try
    End Function

    ''' <summary>
    ''' Writes S/MIME records for abbreviated addresses chosen by the S/MIME list rather than by
    ''' edit flag. Each matching address gets its certificate attached as a hex string before its
    ''' record is built, and the ID table maps record numbers 1, 2, 3… to address numbers.
    ''' </summary>
    Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
                                                    ByVal fileName As String, _
                                                    ByVal SMimeList As Device.Address.Parameter.CSMimeSettingList, _
                                                    ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection, _
                                                    ByRef htIDTable As Hashtable) As Boolean
        Dim writer As System.IO.StreamWriter = Nothing
        Dim count As Integer = 0

        Try
            Dim fileHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable()
            writer = New System.IO.StreamWriter(fileName, False)
            writer.WriteLine(fileHead.GetLine())
            writer.WriteLine(dataHead.GetLine())

            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr.GetSmimePackageHeader())
            ' #6.1.Smime Extension.5059
            Dim oAbbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr
            Dim logMsg As String = ""
            Dim count2 As Integer = 0
            For idx As Integer = 0 To SMimeList.Count - 1
                ' The comparison is case-sensitive, so only entries whose address type is exactly
                ' "Abbr" are used.
                If SMimeList.Item(idx).AddressType = "Abbr" Then
                    ' List entries whose AddressNo matches no address in the collection are
                    ' skipped and take no record number.
                    oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(idx).AddressNo)
                    If Not oAbbr Is Nothing Then
                        ' The certificate is set on the address entry before the record is built,
                        ' so the record includes it; a null or empty certificate becomes an empty
                        ' string.
                        oAbbr.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(idx).CertData)

                        writer.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord()))
                        count += 1
                        htIDTable(count) = oAbbr.AbbrNo
                    End If
                End If
            Next

            writer.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If (writer IsNot Nothing) Then
                Try
                    writer.Close()
                Catch ex As Exception
                    ' nop
                End Try
                writer = Nothing
            End If

        End Try
    End Function


    ''' <summary>
    ''' Same flow as the abbreviated-address S/MIME package, but for program keys, numbering records
    ''' against key numbers.
    ''' </summary>
    Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
                                                           ByVal fileName As String, _
                                                           ByVal SMimeList As Device.Address.Parameter.CSMimeSettingList, _
                                                           ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection, _
                                                           ByRef htIDTable As Hashtable) As Boolean
        Dim writer As System.IO.StreamWriter = Nothing
        Dim count As Integer = 0

        Try
            Dim fileHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            ' The data header uses the AbbrSmime data type, the same as the abbreviated-address
            ' S/MIME package.
            Dim dataHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable()
            writer = New System.IO.StreamWriter(fileName, False)
            writer.WriteLine(fileHead.GetLine())
            writer.WriteLine(dataHead.GetLine())

            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey.GetSmimePackageHeader())
            ' #6.1.Smime Extension.5059
            Dim oProgramKey As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey
            Dim logMsg As String = ""
            Dim count2 As Integer = 0
            For idx As Integer = 0 To SMimeList.Count - 1
                ' Both sides are upper-cased, so "ProgramKey", "programkey" and similar spellings
                ' all match.
                If SMimeList.Item(idx).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                    oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList.Item(idx).AddressNo)
                    If Not oProgramKey Is Nothing Then
                        oProgramKey.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(idx).CertData)

                        writer.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord()))
                        count += 1
                        ' Key number of the written program key, under the next record number.
                        htIDTable(count) = oProgramKey.KeyNo
                    End If
                End If
            Next

            writer.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If (writer IsNot Nothing) Then
                Try
                    writer.Close()
                Catch ex As Exception
                    ' nop
                End Try
                writer = Nothing
            End If

        End Try
    End Function

    ''' <summary>
    ''' Lower-cases .NET boolean text in a finished record line before it is written.
    ''' </summary>
    Private Shared Function normalizedForPackageData(ByVal source As String) As String
        Dim bRet As String = source
        ' Replace is case-sensitive and matches substrings anywhere in the line, so "True;False"
        ' becomes "true;false" and "TrueType" becomes "trueType" as well.
        bRet = bRet.Replace("True", "true")
        bRet = bRet.Replace("False", "false")

        Return bRet

    End Function

    ''' <summary>
    ''' Writes every Appended or Registered abbreviated address, numbering records 1, 2, 3… in the
    ''' ID table against address numbers.
    ''' </summary>
    Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, _
                                               ByVal fileName As String, _
                                               ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection, _
                                               ByRef htIDTable As Hashtable) As Boolean
        Dim writer As System.IO.StreamWriter = Nothing
        Dim count As Integer = 0

        Try
            Dim fileHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, productName)
            Dim dataHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.Abbr)

            htIDTable = New Hashtable()
            writer = New System.IO.StreamWriter(fileName, False)
            writer.WriteLine(fileHead.GetLine())
            writer.WriteLine(dataHead.GetLine())

            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr.GetPackageHeader())

            For Each toAbbr As Device.Address.CAbbr In oAbbrCollection
                If toAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended _
                    OrElse toAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    ' An image type of "Photo" is cleared on the entry itself before its record is
                    ' built, so the change remains on the caller's entry afterwards.
                    If toAbbr.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                        toAbbr.SendConfiguration.AddressInfo.ImageType = ""
                    End If
                    writer.WriteLine(normalizedForPackageData(toAbbr.GetPackageDataRecord()))
                    count += 1
                    htIDTable(count) = toAbbr.AbbrNo
                End If
            Next

            writer.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If (writer IsNot Nothing) Then
                Try
                    writer.Close()
                Catch ex As Exception
                    ' nop
                End Try
                writer = Nothing
            End If

        End Try
    End Function

    ''' <summary>
    ''' Writes every Appended or Registered group address, numbering records 1, 2, 3… in the ID
    ''' table against group numbers.
    ''' </summary>
    Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
                                                    ByVal fileName As String, _
                                                    ByVal oGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection, _
                                                    ByRef htIDTable As Hashtable) As Boolean
        Dim writer As System.IO.StreamWriter = Nothing
        Dim count As Integer = 0

        Try
            Dim fileHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.GroupAbbr)

            htIDTable = New Hashtable()
            writer = New System.IO.StreamWriter(fileName, False)
            writer.WriteLine(fileHead.GetLine())
            writer.WriteLine(dataHead.GetLine())

            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr.GetPackageHeader())

            For Each toGroupAbbr As Device.Address.CGroupAbbr In oGroupAbbrCollection
                If toGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended _
                    OrElse toGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then

                    writer.WriteLine(normalizedForPackageData(toGroupAbbr.GetPackageDataRecord()))
                    count += 1
                    htIDTable(count) = toGroupAbbr.GroupAbbrNo
                End If
            Next

            writer.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If (writer IsNot Nothing) Then
                Try
                    writer.Close()
                Catch ex As Exception
                    ' nop
                End Try
                writer = Nothing
            End If

        End Try
    End Function

    ''' <summary>
    ''' Writes every Appended or Registered program key, numbering records 1, 2, 3… in the ID table
    ''' against key numbers.
    ''' </summary>
    Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
                                                  ByVal fileName As String, _
                                                  ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection, _
                                                  ByRef htIDTable As Hashtable) As Boolean
        Dim writer As System.IO.StreamWriter = Nothing
        Dim count As Integer = 0

        Try
            Dim fileHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHead As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.ProgramKey)

            htIDTable = New Hashtable()
            writer = New System.IO.StreamWriter(fileName, False)
            writer.WriteLine(fileHead.GetLine())
            writer.WriteLine(dataHead.GetLine())

            writer.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey.GetPackageHeader())

            For Each toProgramKey As Device.Address.CProgramKey In oProgramKeyCollection
                If toProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended _
                    OrElse toProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then

                    ' The send group is forced to "Send" on the entry before its record is built,
                    ' whatever it held before.
                    toProgramKey.SendConfiguration.SendGroup = "Send"
                    writer.WriteLine(normalizedForPackageData(toProgramKey.GetPackageDataRecord()))
                    count += 1
                    htIDTable(count) = toProgramKey.KeyNo
                End If
            Next

            writer.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If (writer IsNot Nothing) Then
                Try
                    writer.Close()
                Catch ex As Exception
                    ' nop
                End Try
                writer = Nothing
            End If

        End Try
    End Function

    ' 2008.01.21.modify start x-mail
    Private Shared Function byteArrayToHexString(ByVal arr As Byte()) As String
        ' Encodes each byte as two upper-case hex digits; null or empty input gives "".
        Dim sb As New System.Text.StringBuilder
        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If

        For idx As Integer = 0 To arr.Length - 1
            ' Example: {&H0A, &HFF} gives "0AFF"; the X2 format keeps the leading zero, so each
            ' byte is always two characters.
            sb.Append(arr(idx).ToString("X2"))
        Next
        Return sb.ToString()
    End Function
    ' 2008.01.21.modify end x-mail

    ' PaperFilterSettingInfo.FilterType 格式和16进制字符串互换函数，从CSDK中考贝过来 Start---
    Private Shared Function byteArrayToString(ByVal arr As Byte()) As String
        ' Maps each byte to the character with the same code (0–255); null or empty input gives
        ' "". Example: {65, 66} gives "AB".
        Dim sb As New System.Text.StringBuilder
        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If

        For idx As Integer = 0 To arr.Length - 1
            sb.Append(Convert.ToChar(arr(idx)))
        Next
        Return sb.ToString()
    End Function

    ' 2008.01.21.modify start x-mail
    Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
        ' Odd-length input cannot form whole byte pairs, so Nothing is returned instead of an
        ' array.
        If (hexString.Length Mod 2 <> 0) Then
            Return Nothing
        End If
        ' Length is even here, so halving is exact; an empty string gives an empty array.
        Dim smplLen As Integer = Convert.ToInt32(hexString.Length / 2)
        Dim array(smplLen - 1) As Byte
        For i As Integer = 0 To smplLen - 1
            ' Each pair of characters is parsed as hex; e.g. "0AFF" gives {&H0A, &HFF}, and a
            ' non-hex pair throws FormatException.
            array(i) = Byte.Parse(hexString.Substring(i * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
        Next
        Return array
    End Function
    Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()
        ' Surrounding whitespace is trimmed before encoding.
        smplString = smplString.Trim()
        Dim smplLen As Integer = Convert.ToInt32(smplString.Length)
        Dim smplBytes(smplLen - 1) As Byte
        ' GetBytes returns a new array that replaces the one sized above; ASCII encoding turns
        ' characters outside 0–127 into "?".
        smplBytes = System.Text.Encoding.ASCII.GetBytes(smplString)
        Return smplBytes
    End Function
    ' PaperFilterSettingInfo.FilterType 格式和16进制字符串互换函数，从CSDK中考贝过来 End---
    ' 2008.01.21.modify end x-mail

    Public Shared Function SetTrackList(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection) As Integer
        ' Parses the XML message, builds a track object from every Track element and appends it to
        ' the caller's collection, returning the number of elements found or 0.
        Dim oXmlDoc As New System.Xml.XmlDocument
        ' Parsing happens outside the Try, so malformed XML throws to the caller instead of
        ' returning 0.
        oXmlDoc.LoadXml(xmlMessage)
        Dim oXmlMNS As New System.Xml.XmlNamespaceManager(oXmlDoc.NameTable)
        oXmlMNS.AddNamespace("m", MessageNamespace)

        ' A null collection returns 0, but only after the XML has already been parsed.
        If TrackInfoCollection Is Nothing Then
            Return 0
        End If
        Dim n As Integer

        Try
            Dim xmlNodes As System.Xml.XmlNodeList
            ' The query has no prefix, so it selects Track elements in no namespace anywhere in
            ' the document; the "m" namespace registered above is not used by it.
            xmlNodes = oXmlDoc.SelectNodes("//Track")
            For Each oXmlNode As Xml.XmlNode In xmlNodes
                Dim oTrackInfo As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo()
                ' Each element is passed as its own XML string and parsed again by SetTrackInfo
                ' with the same namespace.
                SetTrackInfo(oXmlNode.OuterXml, MessageNamespace, oTrackInfo)
                ' The result of Copy is added, so the collection receives what Copy returns rather
                ' than the local track object.
                TrackInfoCollection.Add(oTrackInfo.Copy())
            Next
            n = xmlNodes.Count
        Catch ex As Exception
            Dim oXmlNode As System.Xml.XmlNode = Nothing
            ' Any failure reports 0, though tracks added before the failure stay in the
            ' collection.
            n = 0
        End Try
        Return n
    End Function


End Class
End Namespace
