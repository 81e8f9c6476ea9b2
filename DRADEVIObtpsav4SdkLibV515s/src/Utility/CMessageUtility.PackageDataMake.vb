' Writes package data text files for tracks, users, authentication data, abbreviations, group
' abbreviations, program keys and S/MIME certificates, and reads track lists from XML. Every
' writer follows one layout: a file header line, a data header line, a column header from the
' record class, one normalized record line per chosen item, then "@End". Each writer replaces the
' ByRef htIDTable with a new table that maps a running number to the name or number of each
' written item. Each writer also overwrites fileName, returns False on any exception and closes
' its writer in Finally. normalizedForPackageData lowercases boolean words in every record, and
' byteArrayToHexString turns S/MIME certificate bytes into text before they are written.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon
Imports System.Text
Imports System.Drawing
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter
Imports System.IO
Imports System.Xml

Namespace Utility
    Partial Public Class CMessageUtility

#Region "パッケージデータ作成"
        ''' <summary>
        ''' Only tracks flagged Appended or Registered are written; any other flag is skipped and
        ''' takes no number. Keys in htIDTable are 1, 2, 3 in write order, so the tracks [Registered
        ''' A, Deleted B, Appended C] give the table {1: A, 2: C}.
        ''' </summary>
        Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, ByVal OapMinor As String, _
                                                    ByVal inProductName As String, ByVal fileName As String, _
                                                    ByVal oTrackInfoCollection As CTrackInfoCollection, ByRef htIDTable As Hashtable) As Boolean
            ' Declared outside Try so that Finally can close a writer that was opened before a
            ' failure.
            Dim swStreamWriter As IO.StreamWriter = Nothing
            Dim iId As Integer = 0
            Try
                Dim newFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim newDataHeader As New DataHeader(DataTypeEnum.Track)

                ' A new table replaces whatever the caller passed, so after a False result the
                ' caller holds only the entries added before the failure.
                htIDTable = New Hashtable

                ' False as the append argument truncates an existing file, so each call writes a
                ' whole file from the start.
                swStreamWriter = New IO.StreamWriter(fileName, False)
                swStreamWriter.WriteLine(newFileHeader.GetLine)
                swStreamWriter.WriteLine(newDataHeader.GetLine)
                ' The column header line must follow the two header lines and come before any
                ' record line.
                swStreamWriter.WriteLine(CTrackInfo.GetPackageHeader)
                For Each oTrackInfo As CTrackInfo In oTrackInfoCollection
                    If oTrackInfo.EditFlag = EEditFlag.Appended Then
                        ' Appended tracks pass True to GetPackageDataRecord and Registered tracks
                        ' pass False; both kinds take the next running number.
                        swStreamWriter.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord(True)))
                        iId = iId + 1
                        htIDTable(iId) = oTrackInfo.TrackSetting.TrackName
                    ElseIf oTrackInfo.EditFlag = EEditFlag.Registered Then
                        swStreamWriter.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord(False)))
                        iId = iId + 1
                        htIDTable(iId) = oTrackInfo.TrackSetting.TrackName
                    End If
                Next
                ' The terminator is reached only when every record was written, so a file that
                ' lacks it was cut short by an exception.
                swStreamWriter.WriteLine("@End")
                Return True
            Catch ex As Exception
                ' Any exception, including failure to open the file or a record getter throwing,
                ' ends here, and the partial file stays on disk.
                Return False
            Finally
                If swStreamWriter IsNot Nothing Then
                    Try
                        ' Close errors are swallowed so that they cannot replace the True or False
                        ' result already chosen.
                        swStreamWriter.Close()
                    Catch ex As Exception
                    End Try
                    swStreamWriter = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Users are numbered by their AuthNo instead of by write order. Registered users with a
        ''' numeric AuthNo reserve their numbers first. Each Appended user then keeps its own AuthNo
        ''' when that is a free positive number, or takes the lowest free number from 1 upward.
        ''' </summary>
        Public Shared Function MakeUserPackageData(ByVal OapMajor As String, ByVal OapMinor As String, _
                                                     ByVal inProductName As String, ByVal fileName As String, _
                                                     ByVal oUserInfoCollection As CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean
            Dim swStreamWriter As IO.StreamWriter = Nothing
            Dim iId As Integer = 0
            Try
                '[^v40]認証情報 編集同期対応
                Dim newFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim newDataHeader As New DataHeader(DataTypeEnum.UserAuth)

                htIDTable = New Hashtable

                swStreamWriter = New IO.StreamWriter(fileName, False)
                swStreamWriter.WriteLine(newFileHeader.GetLine)
                swStreamWriter.WriteLine(newDataHeader.GetLine)
                swStreamWriter.WriteLine(CUserInfo.GetPackageHeader)

                For Each oUserInfo As CUserInfo In oUserInfoCollection
                    ' This first pass only fills the table and writes nothing. TryParse stores the
                    ' parsed value in iId, which becomes the key. A Registered user with a
                    ' non-numeric AuthNo never enters the table.
                    If oUserInfo.EditFlag = EEditFlag.Registered AndAlso Integer.TryParse(oUserInfo.AuthUserSetting.AuthNo, iId) Then
                        htIDTable(iId) = oUserInfo.AuthUserSetting.UserName
                    End If
                Next

                ' The second pass writes records in collection order, so Registered and Appended
                ' lines interleave as they appear in the collection.
                For Each oUserInfo As CUserInfo In oUserInfoCollection
                    If oUserInfo.EditFlag = EEditFlag.Appended Then
                        Dim iTempId As Integer = -1
                        ' For a missing, non-numeric, zero or negative AuthNo, the record is
                        ' written with True and a free number is then searched for.
                        If Not Integer.TryParse(oUserInfo.AuthUserSetting.AuthNo, iTempId) OrElse iTempId < 1 Then
                            swStreamWriter.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(True)))
                            iId = 1
                            ' Trace: with 1 and 2 reserved, the loop tests 1 and 2 and then stores
                            ' the user under 3. The search stops once iId passes 1000.
                            Do
                                If Not htIDTable.ContainsKey(iId) Then
                                    htIDTable(iId) = oUserInfo.AuthUserSetting.UserName
                                    Exit Do
                                Else
                                    iId = iId + 1
                                    If iId > 1000 Then
                                        Exit Do
                                    End If
                                End If
                            Loop
                        Else
                            ' The requested number already belongs to another user, so the record
                            ' is written with True only after a free number has been found.
                            If htIDTable.ContainsKey(iTempId) Then
                                iId = 1
                                Do
                                    If Not htIDTable.ContainsKey(iId) Then
                                        swStreamWriter.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(True)))
                                        Exit Do
                                    Else
                                        iId = iId + 1
                                        If iId > 1000 Then
                                            ' With no free number up to 1000, Continue For skips
                                            ' this user: no line is written and no table entry is
                                            ' made.
                                            Continue For
                                        End If
                                    End If
                                Loop
                            Else
                                ' The requested number is free, so the record is written with
                                ' False and the user keeps iTempId. For example, AuthNo "7" with 7
                                ' unused stores the user under 7.
                                swStreamWriter.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False)))
                                iId = iTempId
                            End If
                        End If
                        ' This runs after each branch above that chose a number, so iId must
                        ' already hold the number chosen by the branch that ran.
                        htIDTable(iId) = oUserInfo.AuthUserSetting.UserName
                    ElseIf oUserInfo.EditFlag = EEditFlag.Registered Then
                        ' Registered users were numbered in the first pass, so only their line is
                        ' written here.
                        swStreamWriter.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False)))
                    End If
                Next

                swStreamWriter.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStreamWriter IsNot Nothing Then
                    Try
                        swStreamWriter.Close()
                    Catch ex As Exception
                    End Try
                    swStreamWriter = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Writes an authentication data record for each Appended or Registered user that holds
        ''' data of the device's primary type or, failing that, of the second type. Written users
        ''' are numbered 1, 2, 3 in write order.
        ''' </summary>
        Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, ByVal OapMinor As String, _
                                                     ByVal inProductName As String, ByVal fileName As String, _
                                                     ByVal oUserInfoCollection As CUserInfoCollection, _
                                                     ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal deviceCardType2 As CAuthDeviceSetting.AuthDataTypeEnum, _
                                                     ByVal sBioType As String, _
                                                     ByRef htIDTable As Hashtable) As Boolean
            Dim swStreamWriter As IO.StreamWriter = Nothing
            Dim iId As Integer = 0
            ' This is the record label passed to every record: "BiometricAuth" when the primary
            ' type is Biometric, otherwise "CardAuth". The second type never changes it.
            Dim sDataType As String = "CardAuth"
            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                sDataType = "BiometricAuth"
            End If
            Try
                Dim newFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim newDataHeader As New DataHeader(DataTypeEnum.AuthData)

                htIDTable = New Hashtable

                swStreamWriter = New IO.StreamWriter(fileName, False)
                swStreamWriter.WriteLine(newFileHeader.GetLine)
                swStreamWriter.WriteLine(newDataHeader.GetLine)
                swStreamWriter.WriteLine(CUserInfo.GetAuthDataPackageHeader)
                For Each oUserInfo As CUserInfo In oUserInfoCollection
                    If oUserInfo.EditFlag = EEditFlag.Appended OrElse oUserInfo.EditFlag = EEditFlag.Registered Then
                        ' sBioType is passed only with the primary type; the second type is
                        ' checked with an empty string.
                        If oUserInfo.HasAuthData(deviceAuthType, sBioType) Then
                            swStreamWriter.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(sDataType)))
                            iId = iId + 1
                            htIDTable(iId) = oUserInfo.AuthUserSetting.UserName
                        ElseIf deviceCardType2 = CAuthDeviceSetting.AuthDataTypeEnum.Biometric OrElse deviceCardType2 = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                            Continue For
                        ElseIf oUserInfo.HasAuthData(deviceCardType2, "") Then
                            swStreamWriter.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(sDataType)))
                            iId = iId + 1
                            htIDTable(iId) = oUserInfo.AuthUserSetting.UserName
                        End If
                    End If
                Next
                swStreamWriter.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStreamWriter IsNot Nothing Then
                    Try
                        swStreamWriter.Close()
                    Catch ex As Exception
                    End Try
                    swStreamWriter = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Walks SMimeList by index and writes one S/MIME record for each entry whose AddressType
        ''' is exactly "Abbr" and whose AddressNo matches an abbreviation. Entries of other types,
        ''' or with no match, are skipped without a number. Table values are AbbrNo.
        ''' </summary>
        Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                                     ByVal SMimeList As CSMimeSettingList, _
                                                     ByVal oAbbrCollection As CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
            Dim swStreamWriter As IO.StreamWriter = Nothing
            Dim iId As Integer = 0
            Try
                Dim newFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim newDataHeader As New DataHeader(DataTypeEnum.AbbrSmime)

                htIDTable = New Hashtable

                swStreamWriter = New IO.StreamWriter(fileName, False)
                swStreamWriter.WriteLine(newFileHeader.GetLine)
                swStreamWriter.WriteLine(newDataHeader.GetLine)
                swStreamWriter.WriteLine(CAbbr.GetSmimePackageHeader)
                Dim oAbbr As CAbbr = Nothing
                Dim lastAddressNo As String = ""
                Dim lastAddressNoIndexOf As Integer = 0
                Dim iSeq As Integer
                For iSeq = 0 To SMimeList.Count - 1
                    ' This comparison is case-sensitive, unlike the one in the program key
                    ' variant.
                    If SMimeList.Item(iSeq).AddressType = "Abbr" Then
                        oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(iSeq).AddressNo)
                        If oAbbr IsNot Nothing Then
                            ' The certificate hex is set on the abbreviation object held in the
                            ' caller's collection, so the change outlives this call. Nothing or
                            ' empty CertData becomes an empty string.
                            oAbbr.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(iSeq).CertData)
                            swStreamWriter.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord))
                            iId = iId + 1
                            htIDTable(iId) = oAbbr.AbbrNo
                        End If
                    End If
                Next
                swStreamWriter.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStreamWriter IsNot Nothing Then
                    Try
                        swStreamWriter.Close()
                    Catch ex As Exception
                    End Try
                    swStreamWriter = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Uses the same flow as MakeAbbrSmimePackageData but for program keys, which are matched
        ''' by KeyNo. Its data header is also typed AbbrSmime.
        ''' </summary>
        Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                                     ByVal SMimeList As CSMimeSettingList, _
                                                       ByVal oProgramKeyCollection As CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
            Dim swStreamWriter As IO.StreamWriter = Nothing
            Dim iId As Integer = 0
            Try
                Dim newFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim newDataHeader As New DataHeader(DataTypeEnum.AbbrSmime)

                htIDTable = New Hashtable

                swStreamWriter = New IO.StreamWriter(fileName, False)
                swStreamWriter.WriteLine(newFileHeader.GetLine)
                swStreamWriter.WriteLine(newDataHeader.GetLine)
                swStreamWriter.WriteLine(CProgramKey.GetSmimePackageHeader)
                Dim oProgramKey As CProgramKey = Nothing

                Dim lastAddressNo As String = ""
                Dim lastAddressNoIndexOf As Integer = 0
                Dim iSeq As Integer
                For iSeq = 0 To SMimeList.Count - 1
                    ' Both sides are upper-cased, so "ProgramKey", "programkey" and "PROGRAMKEY"
                    ' all match.
                    If SMimeList.Item(iSeq).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                        oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList.Item(iSeq).AddressNo)
                        If oProgramKey IsNot Nothing Then
                            ' As with abbreviations, the hex certificate is stored on the
                            ' collection's own object before its record is built.
                            oProgramKey.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(iSeq).CertData)
                            swStreamWriter.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord))
                            iId = iId + 1
                            htIDTable(iId) = oProgramKey.KeyNo
                        End If
                    End If
                Next
                swStreamWriter.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStreamWriter IsNot Nothing Then
                    Try
                        swStreamWriter.Close()
                    Catch ex As Exception
                    End Try
                    swStreamWriter = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Replacement is case-sensitive and covers the whole record line. "True" becomes "true"
        ''' and "False" becomes "false" wherever they occur, while "TRUE" is left as it is.
        ''' </summary>
        Private Shared Function normalizedForPackageData(ByVal source As String) As String
            Dim result As String = source
            result = result.Replace("True", "true")
            result = result.Replace("False", "false")
            Return result
        End Function
        '2013/12 future #4479
        Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
            ' MakeAbbrPackageData writes every Appended or Registered abbreviation in collection
            ' order and maps 1, 2, 3 to AbbrNo.
            Dim swStreamWriter As IO.StreamWriter = Nothing
            Dim iId As Integer = 0
            Try
                Dim newFileHeader As New FileHeader(OapMajor, OapMinor, productName)
                Dim newDataHeader As New DataHeader(DataTypeEnum.Abbr)

                'オブジェクト作成
                htIDTable = New Hashtable

                swStreamWriter = New IO.StreamWriter(fileName, False)

                swStreamWriter.WriteLine(newFileHeader.GetLine)
                swStreamWriter.WriteLine(newDataHeader.GetLine)
                swStreamWriter.WriteLine(CAbbr.GetPackageHeader)
                For Each oAbbr As CAbbr In oAbbrCollection
                    If oAbbr.EditFlag = EEditFlag.Appended OrElse oAbbr.EditFlag = EEditFlag.Registered Then
                        ' An ImageType of "Photo" is blanked on the caller's object before the
                        ' record is built, so the collection keeps the empty value after the call.
                        ' Other image types pass through unchanged.
                        If oAbbr.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                            oAbbr.SendConfiguration.AddressInfo.ImageType = ""
                        End If
                        swStreamWriter.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord))
                        iId = iId + 1
                        htIDTable(iId) = oAbbr.AbbrNo
                    End If
                Next
                swStreamWriter.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStreamWriter IsNot Nothing Then
                    Try
                        swStreamWriter.Close()
                    Catch ex As Exception
                    End Try
                    swStreamWriter = Nothing
                End If
            End Try

        End Function
        '2013/12 future #4479
        Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
            ' MakeGroupAbbrPackageData keeps Appended and Registered group abbreviations and maps
            ' 1, 2, 3 to GroupAbbrNo in write order.
            Dim swStreamWriter As IO.StreamWriter = Nothing
            Dim iId As Integer = 0
            Try
                Dim newFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim newDataHeader As New DataHeader(DataTypeEnum.GroupAbbr)

                'オブジェクト作成
                htIDTable = New Hashtable

                swStreamWriter = New IO.StreamWriter(fileName, False)

                swStreamWriter.WriteLine(newFileHeader.GetLine)
                swStreamWriter.WriteLine(newDataHeader.GetLine)
                swStreamWriter.WriteLine(CGroupAbbr.GetPackageHeader)
                For Each oGroupAbbr As CGroupAbbr In oGroupAbbrCollection
                    If oGroupAbbr.EditFlag = EEditFlag.Appended OrElse oGroupAbbr.EditFlag = EEditFlag.Registered Then
                        swStreamWriter.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord))
                        iId = iId + 1
                        htIDTable(iId) = oGroupAbbr.GroupAbbrNo
                    End If
                Next
                swStreamWriter.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStreamWriter IsNot Nothing Then
                    Try
                        swStreamWriter.Close()
                    Catch ex As Exception
                    End Try
                    swStreamWriter = Nothing
                End If
            End Try

        End Function
        '2013/12 future #4479
        Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
            ' MakeProgramPackageData keeps Appended and Registered program keys and maps 1, 2, 3
            ' to KeyNo in write order.
            Dim swStreamWriter As IO.StreamWriter = Nothing
            Dim iId As Integer = 0
            Try
                Dim newFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim newDataHeader As New DataHeader(DataTypeEnum.ProgramKey)

                'オブジェクト作成
                htIDTable = New Hashtable

                swStreamWriter = New IO.StreamWriter(fileName, False)

                swStreamWriter.WriteLine(newFileHeader.GetLine)
                swStreamWriter.WriteLine(newDataHeader.GetLine)
                swStreamWriter.WriteLine(CProgramKey.GetPackageHeader)
                For Each oProgramKey As CProgramKey In oProgramKeyCollection
                    If oProgramKey.EditFlag = EEditFlag.Appended OrElse oProgramKey.EditFlag = EEditFlag.Registered Then
                        ' Every written key gets SendGroup "Send" on the caller's object before
                        ' its record is built; skipped keys keep their old value.
                        oProgramKey.SendConfiguration.SendGroup = "Send"
                        swStreamWriter.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord))
                        iId = iId + 1
                        htIDTable(iId) = oProgramKey.KeyNo
                    End If
                Next
                swStreamWriter.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If swStreamWriter IsNot Nothing Then
                    Try
                        swStreamWriter.Close()
                    Catch ex As Exception
                    End Try
                    swStreamWriter = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Produces two uppercase hex digits per byte, so {10, 255} gives "0AFF". Nothing and empty
        ''' arrays both give "".
        ''' </summary>
        Private Shared Function byteArrayToHexString(ByVal arr As Byte()) As String

            Dim hexStr As New StringBuilder()

            If arr Is Nothing OrElse arr.Length = 0 Then
                Return ""
            End If

            For i As Integer = 0 To arr.Length - 1
                hexStr.Append(arr(i).ToString("X2"))
            Next

            Return hexStr.ToString()

        End Function

        ''' <summary>
        ''' Reverses byteArrayToHexString by turning each two characters into one byte. For example,
        ''' "0aFF" gives {10, 255}, because hex parsing accepts either case. An odd length returns
        ''' Nothing.
        ''' </summary>
        Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()

            Dim c As Integer
            Dim bytes() As Byte


            If hexString.Length Mod 2 <> 0 Then
                Return Nothing
            End If

            ' The length is even at this point, so the division is exact; for example, 6
            ' characters give 3 bytes.
            c = Convert.ToInt32(hexString.Length / 2)

            ReDim bytes(c - 1)
            For i As Integer = 0 To c - 1
                bytes(i) = Byte.Parse(hexString.Substring(i * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
            Next

            Return bytes
        End Function
#End Region

        ''' <summary>
        ''' Parses every Track element and appends a copy of each to the caller's collection, then
        ''' returns how many Track elements were found.
        ''' </summary>
        Public Shared Function SetTrackList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfoCollection As CTrackInfoCollection) As Integer
            Dim oXmlDoc As New XmlDocument
            ' LoadXml runs before Try, so malformed XML throws to the caller instead of returning
            ' 0.
            oXmlDoc.LoadXml(xmlMessage)

            Dim nsMgr As New XmlNamespaceManager(oXmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            ' A Nothing collection returns 0 only after the document has loaded, so XML errors
            ' still surface first.
            If TrackInfoCollection Is Nothing Then
                Return 0
            End If

            Dim xnl As XmlNodeList
            Dim xn As XmlNode

            Dim oTrackInfo As CTrackInfo

            Try
                ' The path has no prefix, so it matches only Track elements in no namespace; nsMgr
                ' is not used by this query.
                xnl = oXmlDoc.SelectNodes("//Track")
                Dim parsedTracks As New System.Collections.Generic.List(Of CTrackInfo)

                For Each xn In xnl

                    oTrackInfo = New CTrackInfo

                    ' Each node is passed on as its own OuterXml string, together with the same
                    ' namespace.
                    SetTrackInfo(xn.OuterXml, MessageNamespace, oTrackInfo)

                    parsedTracks.Add(oTrackInfo.Copy)
                Next
                For Each oParsed As CTrackInfo In parsedTracks
                    TrackInfoCollection.Add(oParsed)
                Next
                ' On a parsing exception this returns 0 and no track is added to the
                ' collection.
                Return xnl.Count
            Catch ex As Exception
                xn = Nothing
                Return 0
            End Try
        End Function
    End Class
End Namespace
