' Writes line-based package data files from the device data objects and loads device XML messages
' into user and track objects. Each Make function follows one sequence: a file header line, a data
' header line and a column header line for its record type, then one normalized record per
' selected item, then an "@End" line. Each also fills htIDTable, which maps a record's 1-based
' position among the data records to that item's user name, abbreviation number or key number. The
' parsing functions deserialize Track and user XML, mark the results Modified and move function
' limit values that are not Boolean into their companion fields.
Imports System
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates


Namespace Utility

    Partial Public Class CMessageUtility


#Region " create package data for new device function "

        Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, _
                                                       ByVal OapMinor As String, _
                                                       ByVal inProductName As String, _
                                                       ByVal fileName As String, _
                                                       ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, _
                                                       ByVal deviceAuthType As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                                       ByVal deviceCardType2 As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                                       ByVal sBioType As String, _
                                                       ByRef htIDTable As Hashtable) As Boolean

            Dim fw As StreamWriter = Nothing
            ' Counts the data records written so far. Records are numbered after incrementing, so
            ' htIDTable keys start at 1, and the three header lines are never counted.
            Dim packageDataMessageCount As Integer = 0

            ' One label serves every record in the file, even a record for a user who qualified
            ' only through deviceCardType2. For example, with deviceAuthType Biometric and a card
            ' type in deviceCardType2, a card-only user is still written as "BiometricAuth".
            Dim tmpType As String = "CardAuth"
            If deviceAuthType = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                tmpType = "BiometricAuth"
            End If

            Try

                Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)
                ' A fresh table replaces whatever the caller passed in. If a header constructor
                ' throws first, the caller's original table is left unchanged.
                htIDTable = New Hashtable

                ' False for the append argument means an existing file at fileName is overwritten,
                ' not extended.
                fw = New StreamWriter(fileName, False)
                fw.WriteLine(fileHeader.GetLine)
                fw.WriteLine(dataHeader.GetLine)
                fw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader)

                For Each oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo In oUserInfoCollection
                    'ユーザ情報を出力
                    If oUserInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                       oUserInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                        ' The primary check passes sBioType, so a biometric device can require a
                        ' particular biometric kind. The fallback check below passes an empty
                        ' string instead.
                        If oUserInfo.HasAuthData(deviceAuthType, sBioType) Then
                            fw.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(tmpType)))
                            packageDataMessageCount += 1
                            ' Assigning through the indexer means a repeated key would overwrite
                            ' its value. Keys are unique here because the counter only grows.
                            htIDTable(packageDataMessageCount) = oUserInfo.AuthUserSetting.UserName
                        Else
                            ' A second type of Biometric or None gives no fallback, and Continue
                            ' For moves on to the next user without writing anything.
                            Select Case deviceCardType2
                                Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                    Continue For
                                Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                                    Continue For
                            End Select
                            ' A user who has data for neither type is skipped silently and gets no
                            ' htIDTable entry.
                            If oUserInfo.HasAuthData(deviceCardType2, "") Then
                                fw.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(tmpType)))
                                packageDataMessageCount += 1
                                htIDTable(packageDataMessageCount) = oUserInfo.AuthUserSetting.UserName
                            End If
                        End If
                    End If
                Next
                ' The terminator is written only when every record succeeded. A failure part-way
                ' leaves a file with no "@End" line, and htIDTable keeps entries for the records
                ' already written.
                fw.WriteLine("@End")
                Return True

            Catch ex As Exception
                Return False
            Finally
                ' Close runs on both the success and the failure path, so the file handle is
                ' released either way. An exception from Close is swallowed, so it cannot replace
                ' the function's return value.
                If (fw IsNot Nothing) Then
                    Try
                        fw.Close()
                    Catch ex As Exception
                    End Try
                    fw = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Writes one S/MIME record per SMimeList entry of address type "Abbr" whose number matches
        ''' an item in oAbbrCollection. EditFlag is not consulted. The certificate is written into
        ''' that abbreviation object, so the caller's collection carries the hex string after the
        ''' call.
        ''' </summary>
        Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, _
                                                        ByVal OapMinor As String, _
                                                        ByVal inProductName As String, _
                                                        ByVal fileName As String, _
                                                        ByVal SMimeList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter.CSMimeSettingList, _
                                                        ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection, _
                                                        ByRef htIDTable As Hashtable) As Boolean

            Dim fw As StreamWriter = Nothing
            Dim packageDataMessageCount As Integer = 0

            Try

                Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable

                fw = New StreamWriter(fileName, False)
                fw.WriteLine(fileHeader.GetLine)
                fw.WriteLine(dataHeader.GetLine)
                fw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr.GetSmimePackageHeader)

                Dim oAbbr As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr
                Dim tempAbbrNo As Integer
                Dim tempAddressType As String = ""

                For index As Integer = 0 To SMimeList.Count - 1
                    ' This comparison is case-sensitive: "abbr" or "ABBR" does not match. The
                    ' program key variant below compares ignoring case.
                    If SMimeList.Item(index).AddressType = "Abbr" Then
                        oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(index).AddressNo)
                        ' An entry whose AddressNo has no matching abbreviation is skipped without
                        ' a record and without an htIDTable entry.
                        If oAbbr IsNot Nothing Then
                            ' The certificate bytes become uppercase hex, so a 3-byte certificate
                            ' becomes a 6-character string inside the record.
                            oAbbr.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(index).CertData)
                            fw.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord))
                            packageDataMessageCount += 1
                            ' If SMimeList names the same AddressNo twice, the record is written
                            ' twice and gets two keys that both map to the same AbbrNo.
                            htIDTable(packageDataMessageCount) = oAbbr.AbbrNo
                        End If
                    End If
                Next

                fw.WriteLine("@End")
                Return True

            Catch ex As Exception
                Return False
            Finally
                If (fw IsNot Nothing) Then
                    Try
                        fw.Close()
                    Catch ex As Exception
                    End Try
                    fw = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Mirrors MakeAbbrSmimePackageData for program keys. It uses the same AbbrSmime data
        ''' header, the program key column header, KeyNo for htIDTable, and a case-insensitive
        ''' address type check.
        ''' </summary>
        Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, _
                                                              ByVal OapMinor As String, _
                                                              ByVal inProductName As String, _
                                                              ByVal fileName As String, _
                                                              ByVal SMimeList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter.CSMimeSettingList, _
                                                              ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection, _
                                                              ByRef htIDTable As Hashtable) As Boolean

            Dim fw As StreamWriter = Nothing
            Dim packageDataMessageCount As Integer = 0

            Try

                Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime) 'SMimeはアドレス帳を使用（ProgramKeyは未対応のため）
                htIDTable = New Hashtable

                fw = New StreamWriter(fileName, False)
                fw.WriteLine(fileHeader.GetLine)
                fw.WriteLine(dataHeader.GetLine)
                fw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey.GetSmimePackageHeader)

                Dim oProgramKey As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
                Dim tempKeyNo As Integer
                Dim tempAddressType As String = ""

                For index As Integer = 0 To SMimeList.Count - 1
                    ' Both sides are upper-cased, so "ProgramKey", "programkey" and "PROGRAMKEY"
                    ' all match. An AddressType of Nothing would throw, which ends the whole run
                    ' with False.
                    If SMimeList.Item(index).AddressType.ToUpper().Equals("PROGRAMKEY".ToUpper()) Then  'Programkey非対応の場合もあり
                        oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(index).AddressNo)
                        If oProgramKey IsNot Nothing Then
                            ' As in the abbreviation variant, the hex certificate is stored on the
                            ' caller's program key object before its record is built.
                            oProgramKey.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(index).CertData)
                            fw.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord))
                            packageDataMessageCount += 1
                            htIDTable(packageDataMessageCount) = oProgramKey.KeyNo
                        End If
                    End If
                Next

                fw.WriteLine("@End")
                Return True

            Catch ex As Exception
                Return False
            Finally
                If (fw IsNot Nothing) Then
                    Try
                        fw.Close()
                    Catch ex As Exception
                    End Try
                    fw = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Lower-cases Boolean text so that records carry "true" and "false". String.Replace is
        ''' ordinal and replaces every occurrence, so "Enabled=True,Mode=False" becomes
        ''' "Enabled=true,Mode=false". Text such as "TrueType" inside a value is lowered in the same
        ''' way.
        ''' </summary>
        Private Shared Function normalizedForPackageData(ByVal source As String) As String

            Dim rtn As String = source

            rtn = rtn.Replace("True", "true")
            rtn = rtn.Replace("False", "false")

            Return rtn

        End Function

        ''' <summary>
        ''' Writes address book records for abbreviations whose EditFlag is Appended or
        ''' NotRegistered, in collection order. Selected items are adjusted before their records are
        ''' built, and the key in htIDTable is each item's AbbrNo.
        ''' </summary>
        Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, _
                                                   ByVal OapMinor As String, _
                                                   ByVal productName As String, _
                                                   ByVal fileName As String, _
                                                   ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection, _
                                                   ByRef htIDTable As Hashtable) As Boolean

            Dim fw As StreamWriter = Nothing
            Dim packageDataMessageCount As Integer = 0

            Try

                Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, productName)
                Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)
                htIDTable = New Hashtable

                fw = New StreamWriter(fileName, False)
                fw.WriteLine(fileHeader.GetLine)
                fw.WriteLine(dataHeader.GetLine)
                fw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr.GetPackageHeader)

                For Each oAbbr As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr In oAbbrCollection
                    If oAbbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                       oAbbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then

                        ' An ImageType of "Photo" is cleared to an empty string before the record
                        ' is built. The change is made on the caller's object, so it persists
                        ' after this function returns.
                        If (oAbbr.SendConfiguration.AddressInfo.ImageType = "Photo") Then
                            oAbbr.SendConfiguration.AddressInfo.ImageType = ""
                        End If
                        fw.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord))
                        packageDataMessageCount += 1
                        htIDTable(packageDataMessageCount) = oAbbr.AbbrNo
                    End If
                Next

                fw.WriteLine("@End")
                Return True

            Catch ex As Exception
                Return False
            Finally
                If (fw IsNot Nothing) Then
                    Try
                        fw.Close()
                    Catch ex As Exception
                    End Try
                    fw = Nothing
                End If
            End Try

        End Function

        Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, _
                                                        ByVal OapMinor As String, _
                                                        ByVal inProductName As String, _
                                                        ByVal fileName As String, _
                                                        ByVal oGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection, _
                                                        ByRef htIDTable As Hashtable) As Boolean

            Dim fw As StreamWriter = Nothing
            Dim packageDataMessageCount As Integer = 0

            Try

                Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)
                htIDTable = New Hashtable

                fw = New StreamWriter(fileName, False)
                fw.WriteLine(fileHeader.GetLine)
                fw.WriteLine(dataHeader.GetLine)
                fw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr.GetPackageHeader)

                For Each oGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr In oGroupAbbrCollection

                    If oGroupAbbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                       oGroupAbbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then

                        fw.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord))
                        packageDataMessageCount += 1
                        htIDTable(packageDataMessageCount) = oGroupAbbr.GroupAbbrNo
                    End If
                Next

                fw.WriteLine("@End")
                Return True

            Catch ex As Exception
                Return False
            Finally
                If (fw IsNot Nothing) Then
                    Try
                        fw.Close()
                    Catch ex As Exception
                    End Try
                    fw = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Writes program key records for keys whose EditFlag is Appended or NotRegistered, and
        ''' maps record positions to KeyNo.
        ''' </summary>
        Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, _
                                                      ByVal OapMinor As String, _
                                                      ByVal inProductName As String, _
                                                      ByVal fileName As String, _
                                                      ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection, _
                                                      ByRef htIDTable As Hashtable) As Boolean

            Dim fw As StreamWriter = Nothing
            Dim packageDataMessageCount As Integer = 0

            Try

                Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)
                htIDTable = New Hashtable

                fw = New StreamWriter(fileName, False)
                fw.WriteLine(fileHeader.GetLine)
                fw.WriteLine(dataHeader.GetLine)
                fw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey.GetPackageHeader)

                For Each oProgramKey As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey In oProgramKeyCollection

                    If oProgramKey.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                       oProgramKey.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then

                        ' Every written key has its SendGroup forced to "Send" before its record
                        ' is built. This also changes the caller's object, while unselected keys
                        ' are left as they were.
                        oProgramKey.SendConfiguration.SendGroup = "Send"

                        fw.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord))
                        packageDataMessageCount += 1
                        htIDTable(packageDataMessageCount) = oProgramKey.KeyNo
                    End If
                Next

                fw.WriteLine("@End")
                Return True

            Catch ex As Exception
                Return False
            Finally
                If (fw IsNot Nothing) Then
                    Try
                        fw.Close()
                    Catch ex As Exception
                    End Try
                    fw = Nothing
                End If
            End Try

        End Function


        ''' <summary>
        ''' Turns bytes into two uppercase hex digits each, with no separators. For example,
        ''' {&amp;H0A, &amp;HFF} becomes "0AFF".
        ''' </summary>
        Private Shared Function byteArrayToHexString(ByVal arr() As Byte) As String

            Dim sb As New StringBuilder()

            ' Nothing and an empty array both give an empty string, so a missing certificate is
            ' written as empty rather than causing an exception.
            If arr Is Nothing OrElse arr.Length = 0 Then
                Return ""
            End If

            For index = 0 To arr.Length() - 1
                sb.Append(arr(index).ToString("X2"))
            Next

            Return sb.ToString()

        End Function

        ''' <summary>
        ''' Reverses byteArrayToHexString: "0AFF" gives cnt 2 and the bytes {10, 255}. An odd length
        ''' returns Nothing, and a character that is not a hex digit makes Byte.Parse throw a
        ''' FormatException.
        ''' </summary>
        Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()

            If (hexString.Length() Mod 2) <> 0 Then
                Return Nothing
            End If

            ' The length is even at this point, so dividing by 2 is exact. For example, 6
            ' characters give 3 bytes, and 0 characters give an empty array.
            Dim cnt As Integer = Convert.ToInt32(hexString.Length() / 2)
            Dim arr(cnt - 1) As Byte

            For index = 0 To cnt - 1
                arr(index) = Byte.Parse(hexString.Substring(index * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
            Next

            Return arr

        End Function


#End Region

#Region "Authentication Card Method"

        ''' <summary>
        ''' Parses every Track element in the message into a new CTrackInfo through SetTrackInfo and
        ''' adds a copy of it to TrackInfoCollection. Returns the number of Track nodes found, or 0
        ''' when the collection is Nothing or any track fails.
        ''' </summary>
        Public Shared Function SetTrackList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection) As Integer

            Dim doc As New XmlDocument
            ' With the resolver set to Nothing, LoadXml does not fetch external DTDs or entities.
            doc.XmlResolver = Nothing
            ' LoadXml runs before the Nothing check and outside the Try, so malformed XML throws
            ' to the caller even when the collection is Nothing.
            doc.LoadXml(xmlMessage)
            Dim nsManager As New XmlNamespaceManager(doc.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            Dim node As XmlNodeList
            Dim tarXmlNode As XmlNode
            Dim newTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo

            If TrackInfoCollection Is Nothing Then
                Return 0
            End If

            Try
                ' The unprefixed query matches only Track elements that have no namespace, at any
                ' depth. The "m" prefix registered above is not used by it.
                node = doc.SelectNodes("//Track")
                For Each trackNode As XmlNode In node
                    newTrackInfo = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo
                    SetTrackInfo(trackNode.OuterXml, MessageNamespace, newTrackInfo)
                    ' A copy is added, so later changes to newTrackInfo do not reach the
                    ' collection. Tracks added before a failure stay in the collection even though
                    ' the function then returns 0.
                    TrackInfoCollection.Add(newTrackInfo.Copy)
                Next
                Return node.Count
            Catch ex As Exception
                tarXmlNode = Nothing
                Return 0
            End Try

        End Function


        ''' <summary>
        ''' Deserializes an auth user setting from xmlMessage, stores it on UserInfo and marks
        ''' UserInfo Modified. Deserialization errors are not caught and reach the caller. UserInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function SetUserInfo(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef UserInfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo) As Boolean

            Dim ser As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting))
            Dim obj As Object
            obj = ser.Deserialize(New IO.StringReader(xmlMessage))

            If obj IsNot Nothing Then

                UserInfo.AuthUserSetting = DirectCast(obj, DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting)
                UserInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified

                ' A missing Password element leaves the property Nothing. It is replaced with an
                ' empty string so that later string use does not fail on it.
                If UserInfo.AuthUserSetting.Password Is Nothing Then
                    UserInfo.AuthUserSetting.Password = ""
                End If

                Return True

            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Deserializes one Track element into TrackInfo.TrackSetting, replacing the previous
        ''' object, and marks TrackInfo Modified. ConvertTrackFunction then makes every function
        ''' limit flag parseable as a Boolean. Exceptions reach the caller.
        ''' </summary>
        Public Shared Function SetTrackInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo) As Boolean

            TrackInfo.TrackSetting.FunctionLimit.SetDefault() ' 一旦すべてtrueでセット
            ' The XmlRootAttribute makes the serializer expect an element named "Track". This
            ' matches the OuterXml of the nodes that SetTrackList selects.
            Dim ser As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting), New XmlRootAttribute("Track"))
            Dim obj As Object
            obj = ser.Deserialize(New IO.StringReader(xmlMessage))

            If obj IsNot Nothing Then

                ' A root element other than Track throws from Deserialize and is
                ' not caught here. SetTrackList's Catch handles it for list loads.
                TrackInfo.TrackSetting = DirectCast(obj, DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting)
                TrackInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified

                With TrackInfo.TrackSetting
                    '文字列ならセットされているはず
                    ConvertTrackFunction(.FunctionLimit)
                End With
                Return True

            Else
                Return False
            End If

        End Function


        ''' <summary>
        ''' For each of the five function limits, a value that Boolean.TryParse rejects is moved
        ''' into its companion field ending in 2, and the limit itself becomes "True". For example,
        ''' EnablePrint "Limited" yields EnablePrint2 "Limited" and EnablePrint "True".
        ''' </summary>
        Private Shared Sub ConvertTrackFunction(ByRef oTarget As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CFunctionLimit)

            'boolへの変換可否
            Dim pas As Boolean = False

            With oTarget

                ' TryParse ignores case and surrounding spaces, so "false" and " TRUE " are kept
                ' as they are. Nothing or an empty string fails to parse and is handled like any
                ' other non-Boolean value.
                If Boolean.TryParse(.EnablePrint, pas) = False Then
                    'trueでセット  bool型に変換されています
                    .EnablePrint2 = .EnablePrint
                    .EnablePrint = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnablePrintSend, pas) = False Then
                    'trueでセット
                    .EnablePrintSend2 = .EnablePrintSend
                    .EnablePrintSend = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableScan, pas) = False Then
                    'trueでセット
                    .EnableScan2 = .EnableScan
                    .EnableScan = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableCopy, pas) = False Then
                    'trueでセット
                    .EnableCopy2 = .EnableCopy
                    .EnableCopy = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableFaxSend, pas) = False Then
                    'trueでセット
                    .EnableFaxSend2 = .EnableFaxSend
                    .EnableFaxSend = Boolean.TrueString
                End If

            End With

        End Sub

#End Region


        ''' <summary>
        ''' Serializes one abbreviation to XML through CXmlSerializeUtility using MessageNamespace.
        ''' Any exception is swallowed and gives an empty string, so callers must treat "" as a
        ''' failure.
        ''' </summary>
        Public Shared Function GetAbbrMessage(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr, _
                                              ByVal MessageNamespace As String) As String


            Dim serializedXml As String

            Try
                serializedXml = CXmlSerializeUtility.GetSerializedXml(target, GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr), MessageNamespace)
                Return serializedXml

            Catch ex As Exception
                Return ""
            Finally

            End Try

        End Function


    End Class
End Namespace
