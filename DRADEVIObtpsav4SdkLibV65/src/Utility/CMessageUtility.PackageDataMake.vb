' Writes device package-data files and reads track XML back into a collection. Each
' Make…PackageData function overwrites the named file with a file header line built from the two
' version strings and the product name, a data-type header line, the record type's column header,
' one record line per selected item, and a closing "@End" line. While it writes, it fills a new
' Hashtable, handed back by reference, that maps a record number to a name or number identifying
' the item behind each record. Every record line passes through normalizedForPackageData before it
' is written. The function returns True only when every write up to "@End" succeeds; any exception
' makes it return False, and the writer is closed in Finally either way.
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports System.Text
Imports System.IO
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AuthenticateInformationBase
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

Namespace Utility

Partial Public Class CMessageUtility


#Region "Track"

    ''' <summary>
    ''' Only Appended and Modified tracks are written. Appended ones use GetPackageDataRecord(True)
    ''' and Modified ones use False. Record numbers count up from 1 in write order, so [Appended A,
    ''' unchanged B, Modified C] writes two lines and yields {1:A, 2:C}.
    ''' </summary>
    Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
         ByVal fileName As String, _
         ByVal oTrackInfoCollection As CTrackInfoCollection, _
         ByRef htIDTable As Hashtable) As Boolean

        Dim result As Boolean
        Dim recordNo As Integer

        Dim atnData As DataHeader
        Dim afhData As FileHeader

        Dim atnWriter As StreamWriter = Nothing

        recordNo = 0

        Try
            ' ＡＰＩ対応
            afhData = New FileHeader(OapMajor, OapMinor, inProductName)
            atnData = New DataHeader(CCommon.DataTypeEnum.Track)

            ' The table is replaced on every call. If a later step throws, the caller still
            ' receives this new table holding only the entries added so far.
            htIDTable = New Hashtable

            ' Append is False, so an existing file is overwritten rather than extended.
            atnWriter = New StreamWriter(fileName, False)
            ' The order is fixed: file header, data header, column header, records, then "@End".
            atnWriter.WriteLine(afhData.GetLine)
            atnWriter.WriteLine(atnData.GetLine)
            atnWriter.WriteLine(CTrackInfo.GetPackageHeader)

            For Each currentInfo As CTrackInfo In oTrackInfoCollection
                If currentInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    atnWriter.WriteLine(normalizedForPackageData(currentInfo.GetPackageDataRecord(True)))
                    recordNo += 1
                    htIDTable(recordNo) = currentInfo.TrackSetting.TrackName
                ElseIf currentInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    atnWriter.WriteLine(normalizedForPackageData(currentInfo.GetPackageDataRecord(False)))
                    recordNo += 1
                    htIDTable(recordNo) = currentInfo.TrackSetting.TrackName
                End If
            Next

            ' The terminator is reached only when no earlier write threw, so a failed call can
            ' leave a file without "@End".
            atnWriter.WriteLine("@End")

            result = True
        Catch ex As Exception
            ' Any exception ends up here, for example an I/O error or a Nothing collection. The
            ' partly written file is left on disk.
            result = False
        Finally
            ' Exceptions from Close are swallowed, so the returned value reflects only the steps
            ' inside Try.
            If Not atnWriter Is Nothing Then
                Try
                    atnWriter.Close()
                Catch ex As Exception
                End Try
                atnWriter = Nothing
            End If
        End Try

        Return result

    End Function


#End Region

#Region "UserAuth"


    ''' <summary>
    ''' Works in two passes over the same collection. The first pass reserves the AuthNo of every
    ''' Modified user in the table. The second pass writes the records and gives each Appended user
    ''' either its own AuthNo or the lowest free number.
    ''' </summary>
    Public Shared Function MakeUserPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
         ByVal fileName As String, _
         ByVal oUserInfoCollection As CUserInfoCollection, _
         ByRef htIDTable As Hashtable) As Boolean

        Dim result As Boolean
        Dim recordNo As Integer

        Dim atnData As DataHeader
        Dim afhData As FileHeader

        Dim atnWriter As StreamWriter = Nothing

        recordNo = 0

        Try
            ' ＡＰＩ対応
            afhData = New FileHeader(OapMajor, OapMinor, inProductName)
            atnData = New DataHeader(CCommon.DataTypeEnum.UserAuth)

            htIDTable = New Hashtable

            atnWriter = New StreamWriter(fileName, False)
            atnWriter.WriteLine(afhData.GetLine)
            atnWriter.WriteLine(atnData.GetLine)
            atnWriter.WriteLine(CUserInfo.GetPackageHeader)

            '↓変更データがIDを保持
            For Each currentInfo As CUserInfo In oUserInfoCollection
                If currentInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' A Modified user whose AuthNo is not an integer gets no table entry, although
                    ' its record is still written in the second pass.
                    If Integer.TryParse(currentInfo.AuthUserSetting.AuthNo, recordNo) Then
                        htIDTable(recordNo) = currentInfo.AuthUserSetting.UserName
                    End If
                End If
            Next

            ' Records appear in collection order, with Appended and Modified users interleaved,
            ' and none are written by the first pass.
            For Each currentInfo As CUserInfo In oUserInfoCollection
                If currentInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    Dim noInfo As Integer = -1
                    ' An AuthNo that does not parse, or is below 1, is treated as a new user. It
                    ' is written with the True form and mapped to the first key from 1 upward not
                    ' yet in the table, so with {1,2} taken it gets 3.
                    If Integer.TryParse(currentInfo.AuthUserSetting.AuthNo, noInfo) = False OrElse noInfo < 1 Then
                        '確認中もしくは追加　→　新規要素として追加
                        atnWriter.WriteLine(normalizedForPackageData(currentInfo.GetPackageDataRecord(True)))
                        recordNo = 1
                        Do
                            If htIDTable.ContainsKey(recordNo) = False Then
                                htIDTable(recordNo) = currentInfo.AuthUserSetting.UserName
                                Exit Do
                            End If
                            recordNo += 1
                        Loop While recordNo <= 1000
                    ElseIf htIDTable.ContainsKey(noInfo) = True Then
                        '同じIdの場合　→　新規要素として追加
                        recordNo = 1
                        Do
                            If htIDTable.ContainsKey(recordNo) = False Then
                                atnWriter.WriteLine(normalizedForPackageData(currentInfo.GetPackageDataRecord(True)))
                                Exit Do
                            End If
                            recordNo += 1
                        Loop While recordNo <= 1000
                    Else
                        '上記以外　→　無調整で登録
                        atnWriter.WriteLine(normalizedForPackageData(currentInfo.GetPackageDataRecord(False)))
                        recordNo = noInfo
                    End If
                    ' Every Appended user gets an entry here, so a later Appended user with the
                    ' same AuthNo sees the key as taken. For example, two new users both with
                    ' AuthNo 5 get keys 5 and 1.
                    htIDTable(recordNo) = currentInfo.AuthUserSetting.UserName

                ElseIf currentInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Modified records are written unchanged. Their table keys were set in the
                    ' first pass.
                    atnWriter.WriteLine(normalizedForPackageData(currentInfo.GetPackageDataRecord(False)))
                End If
            Next

            atnWriter.WriteLine("@End")

            result = True
        Catch ex As Exception
            result = False
        Finally
            If Not atnWriter Is Nothing Then
                Try
                    atnWriter.Close()
                Catch ex As Exception
                End Try
                atnWriter = Nothing
            End If
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Writes auth-data records for Appended and Modified users only. A user's record is written
    ''' when it has data of the device's auth type (checked with sBioType). Otherwise it is written
    ''' when it has data of the second type, unless that second type is Biometric or Mifare. Record
    ''' numbers are sequential in write order and map to user names.
    ''' </summary>
    Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
         ByVal fileName As String, _
         ByVal oUserInfoCollection As CUserInfoCollection, _
         ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, _
         ByVal deviceCardType2 As CAuthDeviceSetting.AuthDataTypeEnum, _
         ByVal sBioType As String, _
         ByRef htIDTable As Hashtable) As Boolean

        Dim result As Boolean
        Dim recordNo As Integer

        Dim atnData As DataHeader
        Dim afhData As FileHeader

        Dim atnWriter As StreamWriter = Nothing

        recordNo = 0

        ' The label is "BiometricAuth" only when the device type is Biometric, and "CardAuth"
        ' otherwise. The same label is passed for both matching branches below, so a user matched
        ' on the second type still gets the label chosen from the first.
        Dim deviceCardType As String = "CardAuth"
        If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            deviceCardType = "BiometricAuth"
        End If

        Try
            ' ＡＰＩ対応
            afhData = New FileHeader(OapMajor, OapMinor, inProductName)
            atnData = New DataHeader(CCommon.DataTypeEnum.AuthData)

            htIDTable = New Hashtable

            atnWriter = New StreamWriter(fileName, False)
            atnWriter.WriteLine(afhData.GetLine)
            atnWriter.WriteLine(atnData.GetLine)
            atnWriter.WriteLine(CUserInfo.GetAuthDataPackageHeader)

            For Each currentInfo As CUserInfo In oUserInfoCollection
                If currentInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse currentInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    If currentInfo.HasAuthData(deviceAuthType, sBioType) Then
                        atnWriter.WriteLine(normalizedForPackageData(currentInfo.GetAuthDataPackageDataRecord(deviceCardType)))
                        recordNo += 1
                        htIDTable(recordNo) = currentInfo.AuthUserSetting.UserName
                    Else
                        ' When the second type is Biometric or Mifare, a user without first-type
                        ' data is skipped entirely.
                        Select Case deviceCardType2
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                Continue For
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                Continue For
                        End Select
                        ' The second check passes an empty bio-type string.
                        If currentInfo.HasAuthData(deviceCardType2, "") Then
                            atnWriter.WriteLine(normalizedForPackageData(currentInfo.GetAuthDataPackageDataRecord(deviceCardType)))
                            recordNo += 1
                            htIDTable(recordNo) = currentInfo.AuthUserSetting.UserName
                        End If
                    End If
                End If
            Next

            atnWriter.WriteLine("@End")

            result = True
        Catch ex As Exception
            result = False
        Finally
            If Not atnWriter Is Nothing Then
                Try
                    atnWriter.Close()
                Catch ex As Exception
                End Try
                atnWriter = Nothing
            End If
        End Try

        Return result

    End Function
#End Region


#Region "AbbrSmime"
    ''' <summary>
    ''' Walks SMimeList in list order and keeps only entries whose AddressType equals "Abbr"
    ''' exactly, case included. Entries whose AddressNo matches no abbreviation in the collection
    ''' are skipped. Each kept entry writes one record and maps its record number to the AbbrNo.
    ''' </summary>
    Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
         ByVal fileName As String, _
         ByVal SMimeList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting), _
         ByVal oAbbrCollection As CAbbrCollection, _
         ByRef htIDTable As Hashtable) As Boolean

        Dim result As Boolean
        Dim recordNo As Integer

        Dim atnData As DataHeader
        Dim afhData As FileHeader

        Dim atnWriter As StreamWriter = Nothing

        recordNo = 0

        Try
            ' ＡＰＩ対応
            afhData = New FileHeader(OapMajor, OapMinor, inProductName)
            atnData = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable

            atnWriter = New StreamWriter(fileName, False)
            atnWriter.WriteLine(afhData.GetLine)
            atnWriter.WriteLine(atnData.GetLine)
            atnWriter.WriteLine(CAbbr.GetSmimePackageHeader)

            Dim upperAddressType As String = ""
            Dim addressNo As Integer = 0
            Dim oAbbr As CAbbr
            ' A Nothing list throws here, and the catch turns that into False.
            For index As Integer = 0 To SMimeList.Count - 1
                If SMimeList.Item(index).AddressType = "Abbr" Then
                    oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(index).AddressNo)
                    If oAbbr Is Nothing Then
                        Continue For
                    Else
                        ' This changes the abbreviation object inside the caller's collection, not
                        ' a copy, before its record is built. Bytes {&H0A, &HFF} become "0AFF",
                        ' and a missing or empty certificate becomes "".
                        oAbbr.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(index).CertData)
                        atnWriter.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord()))
                        recordNo += 1
                        htIDTable(recordNo) = oAbbr.AbbrNo
                    End If
                End If

            Next

            atnWriter.WriteLine("@End")

            result = True
        Catch ex As Exception
            result = False
        Finally
            If Not atnWriter Is Nothing Then
                Try
                    atnWriter.Close()
                Catch ex As Exception
                End Try
                atnWriter = Nothing
            End If
        End Try

        Return result

    End Function
#End Region

#Region "Program Key SMime"

    ''' <summary>
    ''' Follows the same steps as the abbreviation S/MIME writer, but matches AddressType against
    ''' "PROGRAMKEY" regardless of case ("ProgramKey" and "programkey" both match). It looks keys up
    ''' by KeyNo and writes the data header with the AbbrSmime data type.
    ''' </summary>
    Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
         ByVal fileName As String, _
         ByVal SMimeList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting), _
         ByVal oProgramKeyCollection As CProgramKeyCollection, _
         ByRef htIDTable As Hashtable) As Boolean

        Dim result As Boolean
        Dim recordNo As Integer

        Dim atnData As DataHeader
        Dim afhData As FileHeader

        Dim atnWriter As StreamWriter = Nothing

        recordNo = 0

        Try
            ' ＡＰＩ対応
            afhData = New FileHeader(OapMajor, OapMinor, inProductName)
            atnData = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable

            atnWriter = New StreamWriter(fileName, False)
            atnWriter.WriteLine(afhData.GetLine)
            atnWriter.WriteLine(atnData.GetLine)
            atnWriter.WriteLine(CProgramKey.GetSmimePackageHeader)

            Dim upperAddressType As String = ""
            Dim addressNo As Integer = 0
            Dim oProgramKey As CProgramKey
            For index As Integer = 0 To SMimeList.Count - 1
                If SMimeList.Item(index).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                    oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(index).AddressNo)
                    If oProgramKey Is Nothing Then
                        Continue For
                    Else
                        ' Stores the hex certificate on the program key object held by the
                        ' caller's collection.
                        oProgramKey.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(index).CertData)
                        atnWriter.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord()))
                        recordNo += 1
                        htIDTable(recordNo) = oProgramKey.KeyNo
                    End If
                End If

            Next

            atnWriter.WriteLine("@End")

            result = True
        Catch ex As Exception
            result = False
        Finally
            If Not atnWriter Is Nothing Then
                Try
                    atnWriter.Close()
                Catch ex As Exception
                End Try
                atnWriter = Nothing
            End If
        End Try

        Return result

    End Function
#End Region


    ''' <summary>
    ''' Plain case-sensitive substring replacement over the whole record line. Text inside other
    ''' values changes too, so "Name=TrueColor,On=False" becomes "Name=trueColor,On=false", while
    ''' "TRUE" is left as is.
    ''' </summary>
    Private Shared Function normalizedForPackageData(ByVal source As String) As String
        Dim result As String = source
        result = result.Replace("True", "true")
        result = result.Replace("False", "false")
        Return result
    End Function


#Region "Abbr"

    ''' <summary>
    ''' Writes Appended and Modified abbreviations and maps sequential record numbers to AbbrNo.
    ''' </summary>
    Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, _
         ByVal fileName As String, _
         ByVal oAbbrCollection As CAbbrCollection, _
         ByRef htIDTable As Hashtable) As Boolean

        Dim result As Boolean
        Dim recordNo As Integer

        Dim atnData As DataHeader
        Dim afhData As FileHeader

        Dim atnWriter As StreamWriter = Nothing

        recordNo = 0

        Try
            ' ＡＰＩ対応
            afhData = New FileHeader(OapMajor, OapMinor, productName)
            atnData = New DataHeader(CCommon.DataTypeEnum.Abbr)

            htIDTable = New Hashtable

            atnWriter = New StreamWriter(fileName, False)
            atnWriter.WriteLine(afhData.GetLine)
            atnWriter.WriteLine(atnData.GetLine)
            atnWriter.WriteLine(CAbbr.GetPackageHeader)

            For Each oAbbr As CAbbr In oAbbrCollection
                If oAbbr.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                        oAbbr.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' An ImageType of "Photo" is cleared on the object in the caller's collection
                    ' before the record is built, so the record and the in-memory item both lose
                    ' it.
                    If oAbbr.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                        oAbbr.SendConfiguration.AddressInfo.ImageType = ""
                    End If

                    atnWriter.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord))
                    recordNo += 1
                    htIDTable(recordNo) = oAbbr.AbbrNo
                End If
            Next

            atnWriter.WriteLine("@End")

            result = True
        Catch ex As Exception
            result = False
        Finally
            If Not atnWriter Is Nothing Then
                Try
                    atnWriter.Close()
                Catch ex As Exception
                End Try
                atnWriter = Nothing
            End If
        End Try

        Return result

    End Function


#End Region

#Region "GroupAbbr"

    ''' <summary>
    ''' Writes Appended and Modified group abbreviations in collection order and maps sequential
    ''' record numbers to GroupAbbrNo.
    ''' </summary>
    Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
         ByVal fileName As String, _
         ByVal oGroupAbbrCollection As CGroupAbbrCollection, _
         ByRef htIDTable As Hashtable) As Boolean

        Dim result As Boolean
        Dim recordNo As Integer

        Dim atnData As DataHeader
        Dim afhData As FileHeader

        Dim atnWriter As StreamWriter = Nothing

        recordNo = 0

        Try
            ' ＡＰＩ対応
            afhData = New FileHeader(OapMajor, OapMinor, inProductName)
            atnData = New DataHeader(CCommon.DataTypeEnum.GroupAbbr)

            htIDTable = New Hashtable

            atnWriter = New StreamWriter(fileName, False)
            atnWriter.WriteLine(afhData.GetLine)
            atnWriter.WriteLine(atnData.GetLine)
            atnWriter.WriteLine(CGroupAbbr.GetPackageHeader)

            For Each oGroupAbbr As CGroupAbbr In oGroupAbbrCollection
                If oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                   oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    atnWriter.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord))
                    recordNo += 1
                    htIDTable(recordNo) = oGroupAbbr.GroupAbbrNo
                End If
            Next

            atnWriter.WriteLine("@End")

            result = True
        Catch ex As Exception
            result = False
        Finally
            If Not atnWriter Is Nothing Then
                Try
                    atnWriter.Close()
                Catch ex As Exception
                End Try
                atnWriter = Nothing
            End If
        End Try

        Return result

    End Function


#End Region

#Region "Program"

    ''' <summary>
    ''' Writes Appended and Modified program keys and maps sequential record numbers to KeyNo.
    ''' </summary>
    Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
         ByVal fileName As String, _
         ByVal oProgramKeyCollection As CProgramKeyCollection, _
         ByRef htIDTable As Hashtable) As Boolean

        Dim result As Boolean
        Dim recordNo As Integer

        Dim atnData As DataHeader
        Dim afhData As FileHeader

        Dim atnWriter As StreamWriter = Nothing

        recordNo = 0

        Try
            ' ＡＰＩ対応
            afhData = New FileHeader(OapMajor, OapMinor, inProductName)
            atnData = New DataHeader(CCommon.DataTypeEnum.ProgramKey)

            htIDTable = New Hashtable

            atnWriter = New StreamWriter(fileName, False)
            atnWriter.WriteLine(afhData.GetLine)
            atnWriter.WriteLine(atnData.GetLine)
            atnWriter.WriteLine(CProgramKey.GetPackageHeader)

            For Each oProgramKey As CProgramKey In oProgramKeyCollection
                If oProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                   oProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' SendGroup is forced to "Send" on the live object before its record is built.
                    ' The change stays on the item after the call.
                    oProgramKey.SendConfiguration.SendGroup = "Send"
                    atnWriter.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord))
                    recordNo += 1
                    htIDTable(recordNo) = oProgramKey.KeyNo
                End If
            Next

            atnWriter.WriteLine("@End")

            result = True
        Catch ex As Exception
            result = False
        Finally
            If Not atnWriter Is Nothing Then
                Try
                    atnWriter.Close()
                Catch ex As Exception
                End Try
                atnWriter = Nothing
            End If
        End Try

        Return result

    End Function


#End Region

#Region "DataConvert"

    ''' <summary>
    ''' Each byte becomes two uppercase hex digits, so the output is twice the input length
    ''' (&amp;H0A → "0A"). A Nothing or empty array gives "".
    ''' </summary>
    Private Shared Function byteArrayToHexString(ByVal arr As Byte()) As String

        ' 暗号証明書データの変換
        ' Byte列をHex文字列に変換する

        Dim sBuilder As New StringBuilder
        If arr Is Nothing OrElse arr.Length = 0 Then Return ""
        For cnt As Integer = 0 To arr.Length - 1
            sBuilder.Append(arr(cnt).ToString("X2"))
        Next
        Return sBuilder.ToString

    End Function

    ''' <summary>
    ''' Each byte becomes the character with the same code, 0 to 255, so 65 gives "A". A Nothing or
    ''' empty array gives "".
    ''' </summary>
    Private Shared Function byteArrayToString(ByVal arr As Byte()) As String
        Dim sBuilder As New StringBuilder
        If arr Is Nothing OrElse arr.Length = 0 Then Return ""
        For cnt As Integer = 0 To arr.Length - 1
            sBuilder.Append(Convert.ToChar(arr(cnt)))
        Next
        Return sBuilder.ToString
    End Function

    ''' <summary>
    ''' Takes pairs of hex digits, so "0AFF" becomes {10, 255}. An odd length returns Nothing. An
    ''' empty string yields a zero-length array, a non-hex pair throws FormatException, and a
    ''' Nothing argument throws when its Length is read.
    ''' </summary>
    Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
        If hexString.Length Mod 2 <> 0 Then
            ' 偶数文字列でなかったらエラー
            Return Nothing
        End If

        ' The length is even by this point, so the division is exact before conversion.
        Dim length As Integer = Convert.ToInt32(hexString.Length / 2)

        Dim bin(length - 1) As Byte

        For cnt As Integer = 0 To length - 1
            bin(cnt) = Byte.Parse(hexString.Substring(cnt * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Next

        Return bin
    End Function

    ''' <summary>
    ''' Trims the string, then encodes it as ASCII. Characters outside ASCII become "?" (63), and
    ''' the array sized first is replaced by the GetBytes result.
    ''' </summary>
    Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()
        smplString = smplString.Trim
        Dim length As Integer = Convert.ToInt32(smplString.Length)
        Dim bin(length - 1) As Byte
        bin = System.Text.Encoding.ASCII.GetBytes(smplString)
        Return bin
    End Function


#End Region

#Region "SetList"
    ''' <summary>
    ''' Parses the XML, turns every Track element into a CTrackInfo through SetTrackInfo, and adds a
    ''' copy of each to the given collection. It returns the number of Track nodes found, or 0 on
    ''' failure.
    ''' </summary>
    Public Shared Function SetTrackList(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                        ByRef TrackInfoCollection As CTrackInfoCollection) As Integer

        Dim xmlMsgDoc As New XmlDocument
        ' With no resolver, external resources such as DTDs are not fetched while loading.
        xmlMsgDoc.XmlResolver = Nothing
        ' Loading happens before the Nothing check and outside Try, so malformed XML throws to the
        ' caller even when the collection is Nothing.
        xmlMsgDoc.LoadXml(xmlMessage)
        Dim nsManager As New XmlNamespaceManager(xmlMsgDoc.NameTable)
        nsManager.AddNamespace("m", MessageNamespace)

        Dim atnList As XmlNodeList
        Dim PNode, vNode As XmlNode
        Dim oTrack As CTrackInfo

        If TrackInfoCollection Is Nothing Then Return 0

        Try
            ' The query uses no prefix, so it matches only Track elements in no namespace. The "m"
            ' prefix registered above is not used by it.
            atnList = xmlMsgDoc.SelectNodes("//Track")
            For Each vNode In atnList
                oTrack = New CTrackInfo
                SetTrackInfo(vNode.OuterXml, MessageNamespace, oTrack)
                ' A copy is added, so the collection does not share the object that SetTrackInfo
                ' filled.
                TrackInfoCollection.Add(oTrack.Copy)
            Next
            Return atnList.Count
        Catch ex As Exception
            PNode = Nothing
            ' On failure the count is 0, but tracks added before the exception stay in the
            ' collection.
            Return 0
        End Try
    End Function


#End Region

End Class

End Namespace
