' Writes collections of address-book, program-key and user-authentication objects to text package
' files, and turns XML messages back into user and track objects. Each Make...PackageData method
' follows the same path: it builds the file and data headers, overwrites the target file, writes
' three header lines, writes one normalized record per chosen item, then writes an "@End" line. As
' each record is written, a running 1-based counter becomes the key in the caller's Hashtable for
' that item's name or number, so record N of the file maps back to its source item. The hex helper
' turns certificate bytes into text for the S/MIME records. SetTrackList hands each Track node to
' SetTrackInfo, which cleans up function limits through ConvertTrackFunction.
Imports System
Imports System.Text
Imports System.IO
Imports Serialize = DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility

Namespace Utility
    Partial Public Class CMessageUtility
        Public Overloads Shared Function MakeAuthDataPackageData( _
        ByVal OapMajor As String, _
        ByVal OapMinor As String, _
        ByVal inProductName As String, _
        ByVal fileName As String, ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, _
        deviceAuthType As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, deviceCardType2 As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, sBioType As String, _
        ByRef htIDTable As Hashtable _
        ) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim fHeader As PackageData.FileHeader
            Dim dHeader As PackageData.DataHeader
            Dim iID As Integer = 0
            ' The record type label follows deviceAuthType: Biometric gives "BiometricAuth", and
            ' every other value keeps "CardAuth".
            Dim sDataType As String = "CardAuth"
            If deviceAuthType = DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                sDataType = "BiometricAuth"
            End If

            Try
                fHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)
                ' The table is replaced before the file is opened, so even a failed call leaves
                ' the caller with a new table holding only the records written before the failure.
                htIDTable = New Hashtable

                ' Passing False overwrites any existing file instead of appending to it.
                sw = New StreamWriter(fileName, False)
                Dim oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo
                sw.WriteLine(fHeader.GetLine)
                sw.WriteLine(dHeader.GetLine)
                ' This is the column header line, and every record written below must follow the
                ' same column layout.
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader(False))

                For Each oUserInfo In oUserInfoCollection
                    ' Items with any other EditFlag, such as Registered, write nothing and take no
                    ' ID.
                    If oUserInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                       oUserInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        'マスタレコードに登録されている場合には以下の処理を実行。
                        If (oUserInfo.HasAuthData(deviceAuthType, sBioType)) Then
                            ' HasAuthData picks the path: when the user holds data for the primary
                            ' type and sBioType, only this record is written for that user.
                            sw.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(sDataType, deviceAuthType, sBioType, False)))
                            iID += 1
                            htIDTable(iID) = oUserInfo.AuthUserSetting.UserName
                        Else
                            ' On the fallback path, a user lacking primary data gets a record only
                            ' when deviceCardType2 is neither Biometric nor None; those two values
                            ' skip the user entirely.
                            Select Case deviceCardType2
                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                    Continue For
                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                                    Continue For
                            End Select

                            If (oUserInfo.HasAuthData(deviceCardType2, "")) Then
                                ' The fallback record is always labelled "CardAuth" with an empty
                                ' biometric type, whatever sDataType holds, so each user
                                ' contributes at most one record.
                                sw.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord("CardAuth", deviceCardType2, "", False)))
                                iID += 1
                                htIDTable(iID) = oUserInfo.AuthUserSetting.UserName
                            End If
                        End If
                    End If
                Next
                ' The terminating line follows every record, so a file that lacks it was cut short
                ' by an exception.
                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally
                ' Finally runs even after Return True, so the buffered writer is flushed and
                ' closed before the caller sees the result. An error raised by Close is discarded
                ' and does not change the return value.
                If Not (sw Is Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If

            End Try
        End Function

        ''' <summary>
        ''' Writes one S/MIME record for each SMimeList entry whose AddressType equals "Abbr"
        ''' (case-sensitive) and whose AddressNo matches an entry in oAbbrCollection; entries
        ''' without a match are skipped. No EditFlag filter applies here. The list order sets the
        ''' record order, so an address number listed twice yields two records.
        ''' </summary>
        Public Overloads Shared Function MakeAbbrSmimePackageData( _
        ByVal OapMajor As String, _
        ByVal OapMinor As String, _
        ByVal inProductName As String, _
        ByVal fileName As String, _
        ByVal SMimeList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CSMimeSettingList, _
        ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, _
        ByRef htIDTable As Hashtable _
        ) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim fHeader As PackageData.FileHeader
            Dim dHeader As PackageData.DataHeader
            Dim iID As Integer = 0

            Dim oAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr

            Try
                fHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable

                sw = New StreamWriter(fileName, False)

                sw.WriteLine(fHeader.GetLine)
                sw.WriteLine(dHeader.GetLine)
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr.GetSmimePackageHeader(False))

                Dim i As Integer
                For i = 0 To SMimeList.Count - 1
                    If SMimeList(i).AddressType = "Abbr" Then
                        oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)
                        If Not oAbbr Is Nothing Then
                            ' The certificate is stored on the caller's CAbbr object before the
                            ' record is built, so the hex text goes into this record and also
                            ' stays on that object after the call. For example, bytes {&H0A, &HFF}
                            ' become "0AFF".
                            oAbbr.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
                            sw.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord(False)))
                            iID += 1
                            ' Keys run 1, 2, 3... over written records only, so skipped list
                            ' entries leave no gaps in the numbering.
                            htIDTable(iID) = oAbbr.AbbrNo
                        End If
                    End If
                Next

                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally
                If Not (sw Is Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If

            End Try
        End Function

        ''' <summary>
        ''' Follows the same flow as MakeAbbrSmimePackageData, but compares AddressType to
        ''' "PROGRAMKEY" without regard to case, so "ProgramKey" and "programkey" both match.
        ''' Entries are looked up by key number.
        ''' </summary>
        Public Overloads Shared Function MakeProgramKeySmimePackageData( _
        ByVal OapMajor As String, _
        ByVal OapMinor As String, _
        ByVal inProductName As String, _
        ByVal fileName As String, _
        ByVal SMimeList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CSMimeSettingList, _
        ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection, _
        ByRef htIDTable As Hashtable _
        ) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim fHeader As PackageData.FileHeader
            Dim dHeader As PackageData.DataHeader
            Dim iID As Integer = 0

            Dim oProgramKey As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey

            Try
                fHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable

                sw = New StreamWriter(fileName, False)

                sw.WriteLine(fHeader.GetLine)
                sw.WriteLine(dHeader.GetLine)
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey.GetSmimePackageHeader(False))

                Dim i As Integer
                For i = 0 To SMimeList.Count - 1
                    If SMimeList(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                        oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)
                        If Not oProgramKey Is Nothing Then
                            ' As in the Abbr variant, the hex certificate text is written onto the
                            ' caller's object and remains there after the call.
                            oProgramKey.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
                            sw.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord(False)))
                            iID += 1
                            htIDTable(iID) = oProgramKey.KeyNo
                        End If
                    End If
                Next

                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally
                If Not (sw Is Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If

            End Try
        End Function

        ''' <summary>
        ''' Lowercases the .NET Boolean spellings for the package format. The replacement runs over
        ''' the whole record text, not just boolean columns, so a field value that contains "True"
        ''' or "False" changes too; for example, "TrueType" becomes "trueType".
        ''' </summary>
        Private Shared Function normalizedForPackageData(source As String) As String
            Return source.Replace("True", "true").Replace("False", "false")
        End Function

        ''' <summary>
        ''' Writes one record per address whose EditFlag is Appended or Modified, in collection
        ''' order, and maps each 1-based record number to its AbbrNo.
        ''' </summary>
        Public Shared Function MakeAbbrPackageData( _
        ByVal OapMajor As String, _
        ByVal OapMinor As String, _
        ByVal productName As String, _
        ByVal fileName As String, _
        ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, _
        ByRef htIDTable As Hashtable _
        ) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim fHeader As PackageData.FileHeader
            Dim dHeader As PackageData.DataHeader
            Dim iID As Integer = 0

            Try
                fHeader = New PackageData.FileHeader(OapMajor, OapMinor, productName)
                dHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)
                htIDTable = New Hashtable

                sw = New StreamWriter(fileName, False)
                Dim oAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
                sw.WriteLine(fHeader.GetLine)
                sw.WriteLine(dHeader.GetLine)
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr.GetPackageHeader(False))
                'イメージタイプ「photo」は出力しない
                For Each oAbbr In oAbbrCollection
                    If oAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                       oAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' The comparison is case-sensitive, so only the exact value "Photo" is
                        ' cleared. The cleared value stays on the caller's object after the call.
                        If oAbbr.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                            oAbbr.SendConfiguration.AddressInfo.ImageType = ""
                        End If
                        sw.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord(False)))
                        iID += 1
                        htIDTable(iID) = oAbbr.AbbrNo
                    End If
                Next
                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally
                If Not (sw Is Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If

            End Try
        End Function

        ''' <summary>
        ''' Writes the group addresses flagged Appended or Modified and maps each 1-based record
        ''' number to GroupAbbrNo; nothing on the group objects is altered.
        ''' </summary>
        Public Shared Function MakeGroupAbbrPackageData( _
        ByVal OapMajor As String, _
        ByVal OapMinor As String, _
        ByVal inProductName As String, _
        ByVal fileName As String, _
        ByVal oGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbrCollection, _
        ByRef htIDTable As Hashtable _
        ) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim fHeader As PackageData.FileHeader
            Dim dHeader As PackageData.DataHeader
            Dim iID As Integer = 0

            Try
                fHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)
                htIDTable = New Hashtable

                sw = New StreamWriter(fileName, False)
                Dim oGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr
                sw.WriteLine(fHeader.GetLine)
                sw.WriteLine(dHeader.GetLine)
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr.GetPackageHeader(False))

                For Each oGroupAbbr In oGroupAbbrCollection
                    If oGroupAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                       oGroupAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified Then

                        sw.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord(False)))
                        iID += 1
                        htIDTable(iID) = oGroupAbbr.GroupAbbrNo
                    End If
                Next
                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally
                If Not (sw Is Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If

            End Try
        End Function

        ''' <summary>
        ''' Writes the program keys flagged Appended or Modified and maps each 1-based record number
        ''' to KeyNo.
        ''' </summary>
        Public Shared Function MakeProgramPackageData( _
        ByVal OapMajor As String, _
        ByVal OapMinor As String, _
        ByVal inProductName As String, _
        ByVal fileName As String, _
        ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection, _
        ByRef htIDTable As Hashtable _
        ) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim fHeader As PackageData.FileHeader
            Dim dHeader As PackageData.DataHeader
            Dim iID As Integer = 0

            Try
                fHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)
                htIDTable = New Hashtable

                sw = New StreamWriter(fileName, False)
                Dim oProgramKey As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey
                sw.WriteLine(fHeader.GetLine)
                sw.WriteLine(dHeader.GetLine)
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey.GetPackageHeader(False))

                For Each oProgramKey In oProgramKeyCollection
                    If oProgramKey.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                       oProgramKey.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' SendGroup is set to "Send" on every written key before its record is
                        ' built, and the caller's object keeps that value afterwards.
                        oProgramKey.SendConfiguration.SendGroup = "Send"

                        sw.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord(False)))
                        iID += 1
                        htIDTable(iID) = oProgramKey.KeyNo

                    End If
                Next
                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally
                If Not (sw Is Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If

            End Try
        End Function

        ''' <summary>
        ''' Renders each byte as two uppercase hex digits, so {&amp;H0A, &amp;HFF} gives "0AFF".
        ''' Nothing or an empty array gives "".
        ''' </summary>
        Private Shared Function byteArrayToHexString(ByVal arr() As Byte) As String

            Dim s As New StringBuilder

            If arr Is Nothing OrElse arr.Length = 0 Then

                Return ""

            Else

                For i As Integer = 0 To arr.Length - 1
                    s.Append(arr(i).ToString("X2"))
                Next

                Return s.ToString

            End If

        End Function

        ''' <summary>
        ''' Maps each byte to the Char with the same code, so {&amp;H41, &amp;H42} gives "AB", and
        ''' bytes above &amp;H7F give characters in the Latin-1 range. Nothing or an empty array
        ''' gives "".
        ''' </summary>
        Private Shared Function byteArrayToString(ByVal arr() As Byte) As String

            Dim s As New StringBuilder

            If arr Is Nothing OrElse arr.Length = 0 Then

                Return ""

            Else

                For i As Integer = 0 To arr.Length - 1
                    s.Append(Convert.ToChar(arr(i)))
                Next

                Return s.ToString

            End If

        End Function

        ''' <summary>
        ''' Reverses byteArrayToHexString, so "0AFF" gives {&amp;H0A, &amp;HFF}. An odd length
        ''' returns Nothing and an empty string gives an empty array. A non-hex pair makes
        ''' Byte.Parse throw FormatException, and Nothing as input throws on .Length.
        ''' </summary>
        Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()

            If hexString.Length Mod 2 <> 0 Then
                Return Nothing
            End If

            ' The length is always even at this point, so the division is exact: "0AFF" has length
            ' 4, which gives 2 bytes.
            Dim len As Integer = Convert.ToInt32(hexString.Length / 2)

            Dim arr(len - 1) As Byte

            For i As Integer = 0 To len - 1
                arr(i) = Byte.Parse(hexString.Substring(i * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
            Next

            Return arr

        End Function

        ''' <summary>
        ''' Trims the text and encodes it as ASCII, so " AB " gives {&amp;H41, &amp;H42}. Characters
        ''' outside ASCII become "?" (&amp;H3F) through the encoder's default replacement.
        ''' </summary>
        Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()
            smplString = smplString.Trim()
            Dim byteArray(Convert.ToInt32((smplString.Length)) - 1) As Byte
            Return System.Text.Encoding.ASCII.GetBytes(smplString)
        End Function

        ''' <summary>
        ''' Adds a copy of each parsed Track element to TrackInfoCollection and returns the number
        ''' of Track nodes found. It returns 0 when the collection is Nothing or any exception
        ''' occurs, but copies added before an exception stay in the collection.
        ''' </summary>
        Public Shared Function SetTrackList(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String, _
                                         ByRef TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection) As Integer

            Dim xml As Xml.XmlDocument = New Xml.XmlDocument
            ' With no resolver set, LoadXml does not fetch external DTDs or entities that the
            ' message refers to.
            xml.XmlResolver = Nothing
            ' LoadXml sits outside the Try, so malformed XML raises an XmlException to the caller
            ' instead of returning 0.
            xml.LoadXml(xmlMessage)

            Dim nsmgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nl As System.Xml.XmlNodeList
            Dim n As System.Xml.XmlNode

            Dim trk As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo

            If (TrackInfoCollection Is Nothing) Then
                Return 0
            End If

            Try
                ' An unprefixed XPath name matches only Track elements that are in no namespace,
                ' at any depth.
                nl = xml.SelectNodes("//Track")
                For Each n In nl
                    trk = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo
                    ' SetTrackInfo throws if a node cannot be deserialized, and the Catch below
                    ' turns that into a return of 0.
                    SetTrackInfo(n.OuterXml, MessageNamespace, trk)
                    ' A copy is added, so the collection holds an object separate from trk.
                    TrackInfoCollection.Add(trk.Copy)
                Next
                Return nl.Count

            Catch ex As Exception
                Return 0

            End Try

        End Function

        ''' <summary>
        ''' Deserializes a CAuthUserSetting from the message into UserInfo, which must not be
        ''' Nothing. Deserialization errors propagate to the caller.
        ''' </summary>
        Public Shared Function SetUserInfo(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String, _
                                         ByRef UserInfo As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo) As Boolean

            Dim s As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting))
            Dim obj As Object = s.Deserialize(New IO.StringReader(xmlMessage))
            If Not obj Is Nothing Then
                UserInfo.AuthUserSetting = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting)
                ' Marking the user Registered means the package writers above, which take only
                ' Appended or Modified items, skip this user until its flag changes.
                UserInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                If Not UserInfo.AuthUserSetting.UserName Is Nothing Then
                    UserInfo.AuthUserSetting.UserName.Trim.Equals("")
                End If

                ' A missing Password element leaves Nothing after deserialization; setting it to
                ' "" means the field is never Nothing once this call returns True.
                If UserInfo.AuthUserSetting.Password Is Nothing Then
                    UserInfo.AuthUserSetting.Password = ""
                End If
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Replaces TrackInfo.TrackSetting with the deserialized CTrackSetting, marks it Registered
        ''' and normalizes its function limits. Errors in the XML propagate as exceptions.
        ''' </summary>
        Public Shared Function SetTrackInfo(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String, _
                                         ByRef TrackInfo As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo) As Boolean

            ' Defaults are applied to the setting that TrackInfo holds now. They remain only if
            ' deserialization yields Nothing, because a non-Nothing result replaces the whole
            ' TrackSetting.
            TrackInfo.TrackSetting.FunctionLimit.SetDefault()

            Dim s As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting))
            Dim obj As Object = s.Deserialize(New IO.StringReader(xmlMessage))
            If Not obj Is Nothing Then
                TrackInfo.TrackSetting = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting)
                TrackInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                With TrackInfo.TrackSetting
                    ConvertTrackFunction(.FunctionLimit)
                End With
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' For each of the five Enable fields, a value that Boolean.TryParse rejects is moved to
        ''' the matching ...2 field, and the Enable field becomes "True". "True" or "false" in any
        ''' letter case is left untouched. For example, EnablePrint "X" ends as EnablePrint "True"
        ''' with EnablePrint2 "X".
        ''' </summary>
        Private Shared Sub ConvertTrackFunction(ByRef oTarget As DataObjectV71.Device.UserAuth.Parameter.CFunctionLimit)
            Dim bValue As Boolean = False
            With oTarget
                If Not Boolean.TryParse(.EnablePrint, bValue) Then
                    .EnablePrint2 = .EnablePrint
                    .EnablePrint = Boolean.TrueString
                End If
                If Not Boolean.TryParse(.EnablePrintSend, bValue) Then
                    .EnablePrintSend2 = .EnablePrintSend
                    .EnablePrintSend = Boolean.TrueString
                End If
                If Not Boolean.TryParse(.EnableScan, bValue) Then
                    .EnableScan2 = .EnableScan
                    .EnableScan = Boolean.TrueString
                End If
                If Not Boolean.TryParse(.EnableCopy, bValue) Then
                    .EnableCopy2 = .EnableCopy
                    .EnableCopy = Boolean.TrueString
                End If
                If Not Boolean.TryParse(.EnableFaxSend, bValue) Then
                    .EnableFaxSend2 = .EnableFaxSend
                    .EnableFaxSend = Boolean.TrueString
                End If
            End With
        End Sub

        ''' <summary>
        ''' Serializes the address to XML in the given namespace through CXmlSerializeUtility; any
        ''' exception yields "" instead of propagating.
        ''' </summary>
        Public Shared Function GetAbbrMessage(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr, _
                                         ByVal MessageNamespace As String) As String

            Try
                Return Serialize.GetSerializedXml(target, GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr), MessageNamespace)
            Catch ex As Exception
                Return ""
            End Try

        End Function

    End Class

End Namespace
