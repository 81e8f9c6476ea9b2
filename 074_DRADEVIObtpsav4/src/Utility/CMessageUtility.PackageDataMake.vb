' Writes device data (user-authentication tracks, users, authentication data, address-book
' abbreviations, groups, program keys and their S/MIME certificates) to line-based package files,
' and reads track entries back from XML. Each Make function writes the same frame: a file header
' built from the OAP major/minor version and product name, a data header naming the data type, a
' column header supplied by the entity type, one normalized record per selected entry, then
' "@End". Each returns False instead of throwing on failure, and fills the ByRef htIDTable with a
' fresh Hashtable that ties a number to an entry's name or number so the caller can map results
' back. Every record passes through normalizedForPackageData, and S/MIME records get their
' certificate bytes as hex text from byteArrayToHexString.
Option Compare Binary
Option Explicit On
Option Strict On
Imports System.Text
Imports System.Xml

Imports PackageData = DRADEVIO.bt.psa.v4.Utility.PackageData
Imports LogMng = DRADEVIO.bt.psa.v4.Utility.LogManager



Imports System.io

Namespace Utility

    Partial Public Class CMessageUtility


#Region "Create Key Operator Package File"

#Region "Track Info"

        ''' <summary>
        ''' Make Package file from Current Authentication [Track] Info ( for OAP REST )
        ''' </summary>
        ''' <returns>Success?</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeTrackPackageData( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal oTrackInfoCollection As DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
            ByRef htIDTable As Hashtable) As Boolean

            Const METHOD_NAME As String = "MakeTrackPackageData"
            Dim swFile As StreamWriter = Nothing
            ' iLine counts only the record lines actually written, so key 1 of htIDTable is the
            ' first record after the three header lines.
            Dim iLine As Integer = 0

            Try

                ' Both header objects are built before the file is opened, so a failure here
                ' leaves any existing file at fileName untouched.
                Dim fileHeaderData As PackageData.FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeaderData As PackageData.DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)
                ' htIDTable is replaced rather than cleared, so any table the caller passed in is
                ' dropped. It is reset before the file opens, so a later failure hands the caller
                ' a partly filled table alongside False.
                htIDTable = New Hashtable


                ' Append is False, so an existing file at fileName is overwritten from the start.
                swFile = New StreamWriter(fileName, False)

                swFile.WriteLine(fileHeaderData.GetLine)
                swFile.WriteLine(dataHeaderData.GetLine)

                ' The column header comes from the entity type and must precede every record.
                swFile.WriteLine(DataObjectV55.Device.UserAuth.CTrackInfo.GetPackageHeader)

                For Each oTrackInfo As DataObjectV55.Device.UserAuth.CTrackInfo In oTrackInfoCollection

                    ' Only Appended and Registered entries are written; an entry with any other
                    ' EditFlag gets neither a line nor a key. Appended entries pass True to
                    ' GetPackageDataRecord and Registered ones pass False.
                    If oTrackInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        '新規追加の場合、未設定にする
                        swFile.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord(True)))

                        iLine += 1

                        ' Example: an Appended track "A", a skipped track, then a Registered track
                        ' "C" give keys 1 → "A" and 2 → "C".
                        htIDTable(iLine) = oTrackInfo.TrackSetting.TrackName

                    ElseIf oTrackInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then

                        swFile.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord(False)))

                        iLine += 1

                        htIDTable(iLine) = oTrackInfo.TrackSetting.TrackName

                    End If

                Next
                ' The "@End" line closes the record list; any failure before this point leaves a
                ' file without it.
                swFile.WriteLine("@End")

                Return True

            Catch ex As Exception
                ' Any exception, from file access or from building a record, becomes False; the
                ' exception detail is not kept.
                Return False

            Finally

                ' Close flushes buffered text. Errors from it are swallowed so they cannot replace
                ' the Boolean already chosen.
                If swFile IsNot Nothing Then
                    Try
                        swFile.Close()
                    Catch exEx As Exception
                    End Try
                    swFile = Nothing
                End If
            End Try

        End Function

#End Region

#Region "User Info"

        'CTrackInfoCollection -> CUserInfoCollection
        ''' <summary>
        ''' Make Package file from Current Authentication [User] Info ( for OAP REST )
        ''' </summary>
        ''' <returns>Success?</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeUserPackageData( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal oUserInfoCollection As DataObjectV55.Device.UserAuth.CUserInfoCollection, _
            ByRef htIDTable As Hashtable) As Boolean

            Const METHOD_NAME As String = "MakeUserPackageData"
            Dim swFile As StreamWriter = Nothing
            ' No is shared by both passes: first as the TryParse target for registered numbers,
            ' then as the number assigned to each appended user.
            Dim No As Integer = 0

            Try
                Dim fileHeaderData As PackageData.FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeaderData As PackageData.DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)
                htIDTable = New Hashtable

                swFile = New StreamWriter(fileName, False)

                swFile.WriteLine(fileHeaderData.GetLine)
                swFile.WriteLine(dataHeaderData.GetLine)

                swFile.WriteLine(DataObjectV55.Device.UserAuth.CUserInfo.GetPackageHeader)

                'Add Update 用No
                For Each oUserInfo As DataObjectV55.Device.UserAuth.CUserInfo In oUserInfoCollection

                    ' First pass: every Registered user whose AuthNo parses as an integer claims
                    ' that number in htIDTable before any appended user is placed, so appended
                    ' users never take a registered user's number. A Registered user with a
                    ' non-numeric AuthNo still gets a record later but no key, and a later
                    ' duplicate AuthNo overwrites the earlier name.
                    If oUserInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered _
                        AndAlso Integer.TryParse(oUserInfo.AuthUserSetting.AuthNo, No) Then
                        'Update
                        htIDTable.Item(No) = oUserInfo.AuthUserSetting.UserName
                    End If

                Next

                'Add / Update を出力
                For Each oUserInfo As DataObjectV55.Device.UserAuth.CUserInfo In oUserInfoCollection

                    ' Second pass writes records in collection order. Only Appended users are
                    ' numbered here, because the registered numbers are already in the table.
                    If oUserInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended Then

                        Dim iUserNo As Integer = -1

                        ' An AuthNo that does not parse, or is zero or negative, counts as
                        ' unknown: the record is written with True and the user takes the lowest
                        ' free number.
                        If Integer.TryParse(oUserInfo.AuthUserSetting.AuthNo, iUserNo) = False OrElse iUserNo < 1 Then
                            '認証情報No不明の場合は
                            swFile.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(True)))

                            ' Search upward from 1 for the first key not yet taken. Example:
                            ' registered numbers 1, 2 and 4 make the first unknown appended user
                            ' take 3 and the next one take 5. Do...Loop While tests the limit
                            ' after each step, so at most 1000 numbers are tried.
                            No = 1
                            Do
                                If Not htIDTable.ContainsKey(No) Then
                                    htIDTable.Item(No) = oUserInfo.AuthUserSetting.UserName
                                    Exit Do
                                End If
                                No += 1
                            Loop While No <= 1000
                        Else
                            ' An appended user whose number is already held by a registered or
                            ' earlier appended user is written with True. It is moved to the
                            ' lowest free number, found by the same search as above.
                            If htIDTable.ContainsKey(iUserNo) Then
                                ' 既に認証情報No が存在する場合は No を変更する
                                No = 1
                                Do
                                    If Not htIDTable.ContainsKey(No) Then
                                        ' The record is written once a free number is found, and
                                        ' No keeps that number for the table entry below.
                                        swFile.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(True)))
                                        Exit Do
                                    End If
                                    No += 1
                                Loop While No <= 1000

                            Else

                                ' A free number is kept as it is: the record is written with False
                                ' and No takes iUserNo. Example: AuthNo "7" with 7 unused gives
                                ' key 7.
                                swFile.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False)))
                                No = iUserNo

                            End If
                        End If

                        ' Each appended user is entered under the number chosen above, which later
                        ' appended users then see as taken.
                        htIDTable.Item(No) = oUserInfo.AuthUserSetting.UserName

                    ElseIf oUserInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then

                        ' Registered users are written with False; their numbers were already
                        ' entered in the first pass.
                        swFile.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False)))

                    End If

                Next
                swFile.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally

                If swFile IsNot Nothing Then
                    Try
                        swFile.Close()
                    Catch exEx As Exception
                    End Try
                    swFile = Nothing
                End If
            End Try

        End Function

#End Region

#Region "Auth Data Info"

        'CTrackInfoCollection -> CUserInfoCollection
        ''' <summary>
        ''' Make Package file from Current Authentication [User] Info ( for OAP REST )
        ''' </summary>
        ''' <returns>Success?</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeAuthDataPackageData( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal oUserInfoCollection As DataObjectV55.Device.UserAuth.CUserInfoCollection, _
            ByVal deviceAuthType As DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
            ByVal deviceCardType2 As DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
            ByVal sBioType As String,
            ByRef htIDTable As Hashtable) As Boolean

            Const METHOD_NAME As String = "MakeAuthDataPackageData"
            Dim swFile As StreamWriter = Nothing
            Dim No As Integer = 0
            ' CardType labels every record this method writes. It stays "CardAuth" unless the
            ' primary device type is Biometric, and the fallback path below reuses the same label.
            Dim CardType As String = "CardAuth"

            If deviceAuthType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                CardType = "BiometricAuth"
            End If

            Try
                Dim fileHeaderData As PackageData.FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeaderData As PackageData.DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)
                htIDTable = New Hashtable

                swFile = New StreamWriter(fileName, False)

                swFile.WriteLine(fileHeaderData.GetLine)
                swFile.WriteLine(dataHeaderData.GetLine)

                swFile.WriteLine(DataObjectV55.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader)

                'Add のＩＤを採番
                For Each oUserInfo As DataObjectV55.Device.UserAuth.CUserInfo In oUserInfoCollection

                    ' Numbering here counts written records from 1 and maps record order to user
                    ' name, unlike the user file, which keys by authentication number.
                    If oUserInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                        oUserInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then

                        ' A user with data of the primary type (checked with sBioType) is written.
                        ' Otherwise the secondary type is tried.
                        If oUserInfo.HasAuthData(deviceAuthType, sBioType) Then
                            swFile.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(CardType)))
                            No += 1

                            htIDTable.Item(No) = oUserInfo.AuthUserSetting.UserName

                        Else
                            ' A secondary type of None or Biometric gives no fallback, so the user
                            ' is skipped with no record and no number.
                            Select Case deviceCardType2
                                Case DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None, _
                                    DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric

                                    Continue For

                                Case Else

                            End Select
                            ' The fallback check passes an empty bio type, and a user with neither
                            ' kind of data is left out. Example: with primary Biometric, a card
                            ' secondary type and a user holding only card data, the user is
                            ' written labelled "BiometricAuth" under the next number.
                            If oUserInfo.HasAuthData(deviceCardType2, "") Then
                                swFile.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(CardType)))
                                No += 1

                                htIDTable.Item(No) = oUserInfo.AuthUserSetting.UserName

                            End If

                        End If


                    End If

                Next
                swFile.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally

                If swFile IsNot Nothing Then
                    Try
                        swFile.Close()
                    Catch exEx As Exception
                    End Try
                    swFile = Nothing
                End If
            End Try

        End Function

#End Region

#Region "SMime Program Info"

        ''' <summary>
        ''' Make an S/Mime Program Info-file from the given collection.
        ''' </summary>
        ''' <returns>Success?</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, _
                                                  ByVal OapMinor As String, _
                                                  ByVal inProductName As String, _
                                                  ByVal fileName As String, _
                                                  ByVal SMimeList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList,
                                                  ByVal oAbbrCollection As DataObjectV55.Device.Address.CAbbrCollection, _
                                                  ByRef htIDTable As Hashtable) As Boolean
            Const METHOD_NAME As String = "MakeAbbrSmimePackageData"
            Dim swFile As StreamWriter = Nothing
            Dim No As Integer = 0

            Try
                Dim fileHeaderData As PackageData.FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeaderData As PackageData.DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable

                swFile = New StreamWriter(fileName, False)

                swFile.WriteLine(fileHeaderData.GetLine)
                swFile.WriteLine(dataHeaderData.GetLine)

                swFile.WriteLine(DataObjectV55.Device.Address.CAbbr.GetSmimePackageHeader)

                Dim sAbbrNo As String = "" '短縮No（文字列）
                Dim iAbbrNo As Integer = 0 'インデックス（数値）

                ' Walks the S/MIME list by index, not the address book, so records follow list
                ' order and an address listed twice is written twice.
                For i As Integer = 0 To SMimeList.Count - 1
                    ' The match on "Abbr" is exact; under Option Compare Binary, "abbr" would not
                    ' match.
                    If SMimeList.Item(i).AddressType = "Abbr" Then

                        ' A list entry whose AddressNo finds no abbreviation is skipped and takes
                        ' no number, so table keys stay consecutive.
                        Dim oAbbr As DataObjectV55.Device.Address.CAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(i).AddressNo)
                        If oAbbr IsNot Nothing Then
                            ' The certificate bytes are set as upper-case hex text on the entry
                            ' before its record is built, so the record carries the certificate.
                            ' Missing or empty bytes become an empty string.
                            oAbbr.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(i).CertData)
                            swFile.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord))

                            No += 1

                            'ソフト向け―インデックス対アドレス帳名称の対応テーブルを生成（番号で持つ）
                            htIDTable.Item(No) = oAbbr.AbbrNo

                        End If
                    End If
                Next

                swFile.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally

                If swFile IsNot Nothing Then
                    Try
                        swFile.Close()
                    Catch exEx As Exception
                    End Try
                    swFile = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Make a Progarm key S/Mime Info-file from the given collection.
        ''' </summary>
        ''' <returns>Success?</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, _
                                                  ByVal OapMinor As String, _
                                                  ByVal inProductName As String, _
                                                  ByVal fileName As String, _
                                                  ByVal SMimeList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList,
                                                  ByVal oProgramKeyCollection As DataObjectV55.Device.Address.CProgramKeyCollection, _
                                                  ByRef htIDTable As Hashtable) As Boolean
            Const METHOD_NAME As String = "MakeProgramKeySmimePackageData"
            Dim swFile As StreamWriter = Nothing
            Dim No As Integer = 0

            Try
                Dim fileHeaderData As PackageData.FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeaderData As PackageData.DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable

                swFile = New StreamWriter(fileName, False)

                swFile.WriteLine(fileHeaderData.GetLine)
                swFile.WriteLine(dataHeaderData.GetLine)

                swFile.WriteLine(DataObjectV55.Device.Address.CProgramKey.GetSmimePackageHeader)

                Dim sAbbrNo As String = "" '短縮No（文字列）
                Dim iAbbrNo As Integer = 0 'インデックス（数値）

                For i As Integer = 0 To SMimeList.Count - 1
                    ' Unlike the abbreviation S/MIME file, this address-type match ignores case:
                    ' both sides are upper-cased, so "ProgramKey" and "programkey" both select an
                    ' entry.
                    If SMimeList.Item(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then

                        ' Lookup is by key number. An entry with no matching program key is
                        ' skipped without a number, so the n-th written record maps to its KeyNo.
                        Dim oProgramKey As DataObjectV55.Device.Address.CProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList.Item(i).AddressNo)
                        If oProgramKey IsNot Nothing Then
                            ' As in the abbreviation file, the certificate goes in as two
                            ' upper-case hex digits per byte before the record is built.
                            oProgramKey.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(i).CertData)
                            swFile.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord))

                            No += 1

                            'ソフト向け―インデックス対アドレス帳名称の対応テーブルを生成（番号で持つ）
                            htIDTable.Item(No) = oProgramKey.KeyNo

                        End If
                    End If
                Next

                swFile.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally

                If swFile IsNot Nothing Then
                    Try
                        swFile.Close()
                    Catch exEx As Exception
                    End Try
                    swFile = Nothing
                End If
            End Try

        End Function

#End Region

#Region "Abbr Info"

        'To Low Coupling
        Private Shared Function normalizedForPackageData(source As String) As String
            'initialize
            Dim Res As String = source

            ' Replace is case-sensitive and acts on every occurrence anywhere in the record text.
            ' Example: "Enabled,True,Name" becomes "Enabled,true,Name"; "TRUE" is left as it is.
            Res = Res.Replace("True", "true")
            Res = Res.Replace("False", "false")

            Return Res
        End Function


        ''' <summary>
        ''' Make the Package file of Abbr collection.
        ''' </summary>
        ''' <returns>Success?</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, _
                                                  ByVal OapMinor As String, _
                                                  ByVal productName As String, _
                                                  ByVal fileName As String, _
                                                  ByVal oAbbrCollection As DataObjectV55.Device.Address.CAbbrCollection, _
                                                  ByRef htIDTable As Hashtable) As Boolean

            Const METHOD_NAME As String = "MakeAbbrPackageData"
            Dim swFile As StreamWriter = Nothing
            Dim No As Integer = 0

            Try

                Dim fileHeaderData As PackageData.FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, productName)
                Dim dataHeaderData As PackageData.DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)
                htIDTable = New Hashtable

                swFile = New StreamWriter(fileName, False)

                swFile.WriteLine(fileHeaderData.GetLine)
                swFile.WriteLine(dataHeaderData.GetLine)

                swFile.WriteLine(DataObjectV55.Device.Address.CAbbr.GetPackageHeader)

                For Each oAbbr As DataObjectV55.Device.Address.CAbbr In oAbbrCollection
                    If oAbbr.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                            oAbbr.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then

                        ' An image type of "Photo" is cleared to an empty string on the entry
                        ' before its record is built; other image types are written as they are.
                        If oAbbr.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                            oAbbr.SendConfiguration.AddressInfo.ImageType = ""
                        End If

                        swFile.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord))

                        ' Keys count written records from 1, so htIDTable maps record order to
                        ' AbbrNo. Entries with other EditFlag values take no number.
                        No += 1

                        htIDTable(No) = oAbbr.AbbrNo

                    End If
                Next
                swFile.WriteLine("@End")

                Return True


            Catch ex As Exception
                Return False

            Finally

                If swFile IsNot Nothing Then
                    Try
                        swFile.Close()
                    Catch exEx As Exception
                    End Try
                    swFile = Nothing
                End If
            End Try

        End Function

#End Region

#Region "GroupAbbr Info"

        ''' <summary>
        ''' Make the Package file of GroupAbbr collection.
        ''' </summary>
        ''' <returns>Success?</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, _
                                                  ByVal OapMinor As String, _
                                                  ByVal inProductName As String, _
                                                  ByVal fileName As String, _
                                                  ByVal oGroupAbbrCollection As DataObjectV55.Device.Address.CGroupAbbrCollection, _
                                                  ByRef htIDTable As Hashtable) As Boolean

            Const METHOD_NAME As String = "MakeGroupAbbrPackageData"
            Dim swFile As StreamWriter = Nothing
            Dim No As Integer = 0

            Try
                Dim fileHeaderData As PackageData.FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeaderData As PackageData.DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)
                htIDTable = New Hashtable

                swFile = New StreamWriter(fileName, False)

                swFile.WriteLine(fileHeaderData.GetLine)
                swFile.WriteLine(dataHeaderData.GetLine)

                swFile.WriteLine(DataObjectV55.Device.Address.CGroupAbbr.GetPackageHeader)

                For Each oGroupAbbr As DataObjectV55.Device.Address.CGroupAbbr In oGroupAbbrCollection
                    If oGroupAbbr.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                            oGroupAbbr.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then

                        ' Same selection and numbering as the abbreviation file: the n-th written
                        ' group record maps to its GroupAbbrNo.
                        swFile.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord))

                        No += 1

                        htIDTable(No) = oGroupAbbr.GroupAbbrNo

                    End If
                Next
                swFile.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally

                If swFile IsNot Nothing Then
                    Try
                        swFile.Close()
                    Catch exEx As Exception
                    End Try
                    swFile = Nothing
                End If
            End Try

        End Function

#End Region

#Region "ProgramKey Info"

        ''' <summary>
        ''' Make the Package file of Program Key collection.
        ''' </summary>
        ''' <returns>Success?</returns>
        ''' <remarks></remarks>
        Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, _
                                            ByVal OapMinor As String, _
                                            ByVal inProductName As String, _
                                            ByVal fileName As String, _
                                            ByVal oProgramKeyCollection As DataObjectV55.Device.Address.CProgramKeyCollection, _
                                            ByRef htIDTable As Hashtable) As Boolean
            Const METHOD_NAME As String = "MakeProgramPackageData"
            Dim swFile As StreamWriter = Nothing
            Dim No As Integer = 0

            Try

                Dim fileHeaderData As PackageData.FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeaderData As PackageData.DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)
                htIDTable = New Hashtable

                swFile = New StreamWriter(fileName, False)

                swFile.WriteLine(fileHeaderData.GetLine)
                swFile.WriteLine(dataHeaderData.GetLine)

                swFile.WriteLine(DataObjectV55.Device.Address.CProgramKey.GetPackageHeader)

                For Each oProgramKey As DataObjectV55.Device.Address.CProgramKey In oProgramKeyCollection
                    If oProgramKey.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                            oProgramKey.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then

                        ' SendGroup is set to "Send" on every written key before its record is
                        ' built, whatever value it held.
                        oProgramKey.SendConfiguration.SendGroup = "Send"

                        swFile.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord))

                        No += 1

                        ' Keys count written records from 1, mapping record order to KeyNo.
                        htIDTable(No) = oProgramKey.KeyNo

                    End If
                Next

                swFile.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally

                If swFile IsNot Nothing Then
                    Try
                        swFile.Close()
                    Catch exEx As Exception
                    End Try
                    swFile = Nothing
                End If
            End Try

        End Function

#End Region

#End Region

#Region "Attached Data"

        ''' <summary>
        ''' Turns each byte, in order, into two upper-case hex digits. Example: {&amp;H0A, &amp;HFF}
        ''' gives "0AFF". Nothing or an empty array gives an empty string.
        ''' </summary>
        Private Shared Function byteArrayToHexString(arr As Byte()) As String

            Dim sb As New StringBuilder
            If arr Is Nothing OrElse arr.Length = 0 Then Return ""
            Dim i As Integer

            For i = 0 To arr.Length - 1
                sb.Append(arr(i).ToString("X2"))
            Next

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Turns each pair of hex characters into one byte, the reverse of byteArrayToHexString.
        ''' Example: "0AFF" has length 4, so it gives 2 bytes, &amp;H0A and &amp;HFF. An odd length
        ''' returns Nothing, and an empty string gives an empty array. hexString must not be
        ''' Nothing, and a non-hex pair makes Byte.Parse throw.
        ''' </summary>
        Private Shared Function hexStringToByteArray(hexString As String) As Byte()

            If (hexString.Length Mod 2) <> 0 Then
                Return Nothing
            End If

            ' The length is even at this point, so dividing by 2.0 and converting gives an exact
            ' whole count.
            Dim arraySize As Integer = Convert.ToInt32(hexString.Length / 2.0)
            ' An upper bound of arraySize - 1 gives arraySize elements; for an empty string the
            ' bound is -1, which gives an empty array.
            Dim HexaDecima(arraySize - 1) As Byte
            For i = 0 To arraySize - 1
                HexaDecima(i) = CType( _
                            Byte.Parse(hexString.Substring((i * 2), 2), System.Globalization.NumberStyles.AllowHexSpecifier) _
                        , Byte)
            Next

            Return HexaDecima

        End Function

#End Region

#Region "■ read xml ■ for otherDataList"

        ''' <summary>
        ''' Parses the XML, fills a CTrackInfo from each Track element through SetTrackInfo, and
        ''' adds a copy of it to the caller's collection. Returns the number of Track elements
        ''' found, or 0.
        ''' </summary>
        Public Shared Function SetTrackList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfoCollection As DataObjectV55.Device.UserAuth.CTrackInfoCollection) As Integer

            Const METHOD_NAME As String = "SetTrackList"

            Dim oDoc As New XmlDocument
            ' LoadXml runs before the Try, so malformed XML throws to the caller instead of
            ' returning 0.
            oDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(oDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' A collection of Nothing returns 0, but only after the XML has been parsed.
            If TrackInfoCollection Is Nothing Then
                Return 0
            End If

            Dim oNodesTrack As XmlNodeList
            Dim oNodeTrack As XmlNode

            Dim trackinfo As DataObjectV55.Device.UserAuth.CTrackInfo
            Try

                ' The path "//Track" has no prefix, so it selects Track elements at any depth that
                ' are in no namespace.
                oNodesTrack = oDoc.SelectNodes("//Track")
                For Each oNodeTrack In oNodesTrack

                    ' A new CTrackInfo for each node keeps one node's values from carrying into
                    ' the next.
                    trackinfo = New DataObjectV55.Device.UserAuth.CTrackInfo

                    SetTrackInfo(oNodeTrack.OuterXml, MessageNamespace, trackinfo)
                    TrackInfoCollection.Add(trackinfo.Copy)
                Next
                ' The count is of nodes found and is returned after every node has been added.
                Return oNodesTrack.Count

            Catch ex As Exception
                ' On any exception 0 is returned, but tracks added before the failure stay in the
                ' collection.
                oNodeTrack = Nothing
                Return 0

            Finally
            End Try

        End Function

#End Region

    End Class

End Namespace
