' Builds package-data text files from address-book entries and user authentication data, and
' parses device XML back into user and track objects. Each Make method writes the same sequence: a
' file header line, a data-type header line, a column header, one record per selected item, then
' "@End". Each record passes through normalizedForPackageData, and htIDTable maps the 1-based
' record number to the item's key so callers can relate file rows back to items. On the parsing
' side, SetTrackList splits a message into Track nodes and hands each one to SetTrackInfo, which
' deserializes it and then runs ConvertTrackFunction on its function limits.
Imports System.Xml
Imports System.Text
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent

Namespace Utility
Partial Public Class CMessageUtility

    Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, _
                                                   ByVal OapMinor As String, _
                                                   ByVal inProductName As String, _
                                                   ByVal fileName As String, _
                                                   ByVal oUserInfoCollection As DataObjectV54.Device.UserAuth.CUserInfoCollection, _
                                                   ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, _
                                                   ByVal deviceCardType2 As CAuthDeviceSetting.AuthDataTypeEnum, _
                                                   ByVal sBioType As String, _
                                                   ByRef htIDTable As System.Collections.Hashtable) As Boolean

        ' Declared outside the Try so the Finally block can close it whether or not writing
        ' succeeded.
        Dim writer As IO.StreamWriter = Nothing
        ' Record counter and hashtable key; it is incremented before the key is stored, so the
        ' first record written gets key 1.
        Dim cnt As Integer = 0

        ' The column is chosen once for the whole file, so a user written through the
        ' deviceCardType2 fallback still gets "BiometricAuth" when the primary type is Biometric.
        Dim column As String = "CardAuth"

        If deviceAuthType = DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            column = "BiometricAuth"
        End If

        Try
            Dim OapFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
            Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.AuthData)

            ' Replaced only after both header objects are built, so if either constructor throws,
            ' the caller's table keeps its previous contents.
            htIDTable = New Hashtable
            ' False makes the writer overwrite an existing file rather than append to it.
            writer = New IO.StreamWriter(fileName, False)

            writer.WriteLine(OapFileHeader.GetLine)
            writer.WriteLine(DataHeader.GetLine)
            writer.WriteLine(DataObjectV54.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader)

            ' The collection's enumeration order fixes the record numbers stored in htIDTable.
            For Each UserInfo As CUserInfo In oUserInfoCollection
                If UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                        UserInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                    If UserInfo.HasAuthData(deviceAuthType, sBioType) = True Then
                        writer.WriteLine(normalizedForPackageData(UserInfo.GetAuthDataPackageDataRecord(column)))

                        cnt += 1

                        ' Each cnt is new, so this always adds an entry; the value is the user
                        ' name that identifies this row.
                        htIDTable.Item(cnt) = UserInfo.AuthUserSetting.UserName
                    Else
                        ' A Biometric or None second type gives no fallback, so the user is
                        ' skipped without a record or a counter step.
                        Select Case deviceCardType2
                            Case DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric,
                                DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                                Continue For
                        End Select

                        ' The fallback check passes an empty bio type, so only deviceCardType2
                        ' decides it.
                        If UserInfo.HasAuthData(deviceCardType2, "") = True Then
                            writer.WriteLine(normalizedForPackageData(UserInfo.GetAuthDataPackageDataRecord(column)))

                            cnt += 1

                            htIDTable.Item(cnt) = UserInfo.AuthUserSetting.UserName
                        End If

                    End If

                End If
            Next

            ' Written even when no user qualified, giving a file of three header lines followed by
            ' "@End".
            writer.WriteLine("@End")

            ' The Finally block still runs after this; any exception thrown by Close there is
            ' swallowed, so the result stays True.
            Return True
        Catch ex As Exception
            ' On failure the file may already hold some records, and htIDTable keeps the entries
            ' added before the exception.
            Return False
        Finally
            If writer IsNot Nothing Then
                Try
                    ' Closing flushes buffered lines to disk; it is wrapped so that a close error
                    ' cannot replace the function's return value.
                    writer.Close()
                Catch ex As Exception

                End Try
                writer = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' For each SMimeList entry whose AddressType is "Abbr", this finds the abbreviation by
    ''' AddressNo and stores the entry's certificate as hex on that object. It then writes the
    ''' object's S/MIME record. There is no EditFlag filter, and the certificate assignment changes
    ''' the caller's CAbbr objects.
    ''' </summary>
    Public Shared Function MakeAbbrSmimePackageData( _
                               ByVal OapMajor As String, _
                               ByVal OapMinor As String, _
                               ByVal inProductName As String, _
                               ByVal fileName As String, _
                               ByVal SMimeList As DataObjectV54.Device.Address.Parameter.CSMimeSettingList, _
                               ByVal oAbbrCollection As DataObjectV54.Device.Address.CAbbrCollection, _
                               ByRef htIDTable As System.Collections.Hashtable) As Boolean

        Dim writer As IO.StreamWriter = Nothing
        Dim cnt As Integer = 0

        Try
            Dim OapFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
            Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable
            writer = New IO.StreamWriter(fileName, False)

            writer.WriteLine(OapFileHeader.GetLine)
            writer.WriteLine(DataHeader.GetLine)
            writer.WriteLine(DataObjectV54.Device.Address.CAbbr.GetSmimePackageHeader)

            Dim oCurAbbr As DataObjectV54.Device.Address.CAbbr
            Dim curSearch As String = ""
            Dim startPos As Integer = 0

            For AbbrIndex As Integer = 0 To SMimeList.Count - 1
                ' An exact, case-sensitive match: "abbr" or "ABBR" entries are not written.
                If (SMimeList(AbbrIndex).AddressType = "Abbr") Then
                    oCurAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(AbbrIndex).AddressNo)

                    ' Entries whose number has no abbreviation are skipped without a counter step,
                    ' so record numbers stay contiguous.
                    If oCurAbbr IsNot Nothing Then
                        ' For example, CertData {&H0A, &HFF} is stored as "0AFF"; Nothing or an
                        ' empty array is stored as "".
                        oCurAbbr.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(AbbrIndex).CertData)
                        writer.WriteLine(normalizedForPackageData(oCurAbbr.GetSmimePackageDataRecord()))
                        cnt += 1

                        ' Maps the record number to AbbrNo.
                        htIDTable.Item(cnt) = oCurAbbr.AbbrNo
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
    ''' Follows the same flow as MakeAbbrSmimePackageData for program keys, looked up with
    ''' ItemByKeyNo. The data header carries DataTypeEnum.AbbrSmime, the same tag the abbreviation
    ''' variant writes.
    ''' </summary>
    Public Shared Function MakeProgramKeySmimePackageData( _
                               ByVal OapMajor As String, _
                               ByVal OapMinor As String, _
                               ByVal inProductName As String, _
                               ByVal fileName As String, _
                               ByVal SMimeList As DataObjectV54.Device.Address.Parameter.CSMimeSettingList, _
                               ByVal oProgramKeyCollection As DataObjectV54.Device.Address.CProgramKeyCollection, _
                               ByRef htIDTable As System.Collections.Hashtable) As Boolean

        Dim writer As IO.StreamWriter = Nothing
        Dim cnt As Integer = 0

        Try
            Dim OapFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
            Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable
            writer = New IO.StreamWriter(fileName, False)

            writer.WriteLine(OapFileHeader.GetLine)
            writer.WriteLine(DataHeader.GetLine)
            writer.WriteLine(DataObjectV54.Device.Address.CProgramKey.GetSmimePackageHeader)

            Dim oCurProgramKey As DataObjectV54.Device.Address.CProgramKey
            Dim curSearch As String = ""
            Dim startPos As Integer = 0

            For AbbrIndex As Integer = 0 To SMimeList.Count - 1
                ' Both sides are upper-cased, so "ProgramKey", "programkey" and "PROGRAMKEY" all
                ' match, unlike the exact match in the abbreviation variant. A Nothing AddressType
                ' throws and the function returns False.
                If (SMimeList(AbbrIndex).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper)) Then
                    oCurProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(AbbrIndex).AddressNo)

                    If oCurProgramKey IsNot Nothing Then
                        oCurProgramKey.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(AbbrIndex).CertData)
                        writer.WriteLine(normalizedForPackageData(oCurProgramKey.GetSmimePackageDataRecord()))
                        cnt += 1

                        ' Maps the record number to KeyNo.
                        htIDTable.Item(cnt) = oCurProgramKey.KeyNo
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
    ''' Replaces every case-sensitive occurrence, including inside text values: a record containing
    ''' "IsTrue,False" becomes "Istrue,false". Lower-case and mixed forms such as "TRUE" are left
    ''' unchanged.
    ''' </summary>
    Private Shared Function normalizedForPackageData(ByVal source As String) As String
        Dim ret As String = source
        ret = ret.Replace("True", "true")
        ret = ret.Replace("False", "false")

        Return ret
    End Function

    ''' <summary>
    ''' Writes every abbreviation whose EditFlag is Appended or Registered, and keys each record
    ''' number to AbbrNo.
    ''' </summary>
    Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, _
                                               ByVal OapMinor As String, _
                                               ByVal productName As String, _
                                               ByVal fileName As String, _
                                               ByVal oAbbrCollection As DataObjectV54.Device.Address.CAbbrCollection, _
                                               ByRef htIDTable As System.Collections.Hashtable) As Boolean

        Dim cnt As Integer = 0
        Dim writer As IO.StreamWriter = Nothing

        Try
            Dim OapFileHeader As New FileHeader(OapMajor, OapMinor, productName)
            Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.Abbr)

            htIDTable = New Hashtable
            writer = New IO.StreamWriter(fileName, False)

            writer.WriteLine(OapFileHeader.GetLine)
            writer.WriteLine(DataHeader.GetLine)
            writer.WriteLine(DataObjectV54.Device.Address.CAbbr.GetPackageHeader)

            For Each oAbbr As CAbbr In oAbbrCollection
                If oAbbr.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                        oAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
                    ' An ImageType of "Photo" is cleared before the record is built. The change is
                    ' made on the caller's object and remains after the call.
                    If oAbbr.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                        oAbbr.SendConfiguration.AddressInfo.ImageType = ""
                    End If
                    ' GetPackageDataRecord is read after the ImageType change, so the record
                    ' already shows the cleared value.
                    writer.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord))

                    cnt += 1

                    htIDTable.Item(cnt) = oAbbr.AbbrNo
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
    ''' Writes every group abbreviation whose EditFlag is Appended or Registered, keying each record
    ''' number to GroupAbbrNo; the flow and error handling match MakeAbbrPackageData.
    ''' </summary>
    Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, _
                                                    ByVal OapMinor As String, _
                                                    ByVal inProductName As String, _
                                                    ByVal fileName As String, _
                                                    ByVal oGroupAbbrCollection As DataObjectV54.Device.Address.CGroupAbbrCollection, _
                                                    ByRef htIDTable As System.Collections.Hashtable) As Boolean

        Dim writer As IO.StreamWriter = Nothing
        Dim cnt As Integer = 0

        Try
            Dim OapFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
            Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.GroupAbbr)

            htIDTable = New Hashtable
            writer = New IO.StreamWriter(fileName, False)

            writer.WriteLine(OapFileHeader.GetLine)
            writer.WriteLine(DataHeader.GetLine)
            writer.WriteLine(DataObjectV54.Device.Address.CGroupAbbr.GetPackageHeader)

            For Each oGroupAbbr As CGroupAbbr In oGroupAbbrCollection
                If oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                        oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
                    writer.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord))
                    cnt += 1

                    htIDTable.Item(cnt) = oGroupAbbr.GroupAbbrNo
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
    ''' Writes every program key whose EditFlag is Appended or Registered, keying each record number
    ''' to KeyNo.
    ''' </summary>
    Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, _
                                                  ByVal OapMinor As String, _
                                                  ByVal inProductName As String, _
                                                  ByVal fileName As String, _
                                                  ByVal oProgramKeyCollection As DataObjectV54.Device.Address.CProgramKeyCollection, _
                                                  ByRef htIDTable As System.Collections.Hashtable) As Boolean

        Dim writer As IO.StreamWriter = Nothing
        Dim cnt As Integer = 0

        Try
            Dim OapFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
            Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.ProgramKey)

            htIDTable = New Hashtable
            writer = New IO.StreamWriter(fileName, False)

            writer.WriteLine(OapFileHeader.GetLine)
            writer.WriteLine(DataHeader.GetLine)
            writer.WriteLine(DataObjectV54.Device.Address.CProgramKey.GetPackageHeader)

            For Each oProgramKey As CProgramKey In oProgramKeyCollection
                If oProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                        oProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered Then
                    ' SendGroup is forced to "Send" before the record is built; the caller's
                    ' program key keeps this value afterwards.
                    oProgramKey.SendConfiguration.SendGroup = "Send"

                    writer.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord))

                    cnt += 1

                    htIDTable.Item(cnt) = oProgramKey.KeyNo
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
    ''' Produces two upper-case hex digits per byte in array order, so {1, 171} gives "01AB".
    ''' Nothing or an empty array gives "".
    ''' </summary>
    Private Shared Function byteArrayToHexString(ByVal arr As Byte()) As String
        Dim buf As New StringBuilder

        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If

        For i As Integer = 0 To arr.Length - 1
            buf.Append(arr(i).ToString("X2"))
        Next

        Return buf.ToString
    End Function

    ''' <summary>
    ''' Reverses byteArrayToHexString: "01AB" gives {1, 171}, and lower-case digits are accepted
    ''' too. An odd length returns Nothing, a non-hex pair makes Byte.Parse throw, and a Nothing
    ''' argument throws before any check.
    ''' </summary>
    Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
        If hexString.Length Mod 2 <> 0 Then
            Return Nothing
        End If

        ' VB "/" divides as Double; the length is already known to be even, so the conversion is
        ' exact.
        Dim resultCount As Integer = Convert.ToInt32(hexString.Length / 2)
        ' VB array bounds are upper indices, so an empty string gives resultCount 0 and an empty
        ' array.
        Dim uRet(resultCount - 1) As Byte

        ' Pair i covers characters 2i and 2i+1 of the string.
        For i As Integer = 0 To resultCount - 1
            uRet(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Next

        Return uRet
    End Function

    ''' <summary>
    ''' Appends one CTrackInfo copy per Track element to TrackInfoCollection and returns the number
    ''' of Track nodes found. It returns 0 when the collection is Nothing or an exception occurs,
    ''' but entries added before that exception stay in the collection.
    ''' </summary>
    Public Shared Function SetTrackList( _
                                    ByVal xmlMessage As String, _
                                    ByVal MessageNamespace As String, _
                                    ByRef TrackInfoCollection As DataObjectV54.Device.UserAuth.CTrackInfoCollection) As Integer

        Dim xmlDoc As New XmlDocument()
        ' Called before the Try, so malformed XML throws to the caller instead of returning 0.
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)

        nsmgr.AddNamespace("m", MessageNamespace)

        ' Checked only after the XML has been parsed, so bad XML still throws even when there is
        ' no collection to fill.
        If TrackInfoCollection Is Nothing Then
            Return 0
        End If

        Dim node As XmlNode
        Dim singleNode As XmlNode

        Try
            ' An unprefixed XPath step matches only Track elements that are in no namespace, at
            ' any depth.
            Dim nodeList As XmlNodeList = xmlDoc.SelectNodes("//Track")

            Dim oTrackInfo As DataObjectV54.Device.UserAuth.CTrackInfo

            For Each singleNode In nodeList
                oTrackInfo = New DataObjectV54.Device.UserAuth.CTrackInfo()
                ' Only the node's own OuterXml is passed, so each Track is deserialized as a
                ' standalone document.
                SetTrackInfo(singleNode.OuterXml, MessageNamespace, oTrackInfo)
                ' A copy is added, so later changes to oTrackInfo do not reach the collection.
                TrackInfoCollection.Add(oTrackInfo.Copy())
            Next

            ' This counts every node found, including any for which SetTrackInfo returned False.
            Return nodeList.Count

        Catch exp As Exception
            node = Nothing
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Deserializes the whole message as a CAuthUserSetting and installs it on UserInfo.
    ''' Deserialization is outside any Try, so invalid XML or an unexpected root element throws to
    ''' the caller.
    ''' </summary>
    Public Shared Function SetUserInfo( _
                                    ByVal xmlMessage As String, _
                                    ByVal MessageNamespace As String, _
                                    ByRef UserInfo As CUserInfo) As Boolean

        Dim result As Object

        Dim s As New XmlSerializer(GetType(CAuthUserSetting))
        result = s.Deserialize(New StringReader(xmlMessage))

        If result IsNot Nothing Then
            UserInfo.AuthUserSetting = CType(result, CAuthUserSetting)
            ' Registered is one of the two flags the Make methods accept, so this user becomes
            ' eligible for MakeAuthDataPackageData.
            UserInfo.EditFlag = CEnumDefine.EEditFlag.Registered
            If UserInfo.AuthUserSetting.UserName IsNot Nothing Then
                UserInfo.AuthUserSetting.UserName.Trim.Equals("")
            End If
            ' Guarantees a non-Nothing Password for later record building.
            If UserInfo.AuthUserSetting.Password Is Nothing Then
                UserInfo.AuthUserSetting.Password = ""
            End If
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Deserializes one Track document into TrackInfo.TrackSetting, marks it Registered, then
    ''' normalizes its function limits. TrackInfo, TrackSetting and FunctionLimit must already
    ''' exist, because SetDefault is called on them before deserialization.
    ''' </summary>
    Public Shared Function SetTrackInfo( _
                                    ByVal xmlMessage As String, _
                                    ByVal MessageNamespace As String, _
                                    ByRef TrackInfo As DataObjectV54.Device.UserAuth.CTrackInfo) As Boolean

        Dim result As Object

        With TrackInfo.TrackSetting
            .FunctionLimit.SetDefault()
        End With

        Dim s As New XmlSerializer(GetType(CTrackSetting))
        result = s.Deserialize(New StringReader(xmlMessage))

        If result IsNot Nothing Then
            ' The deserialized object replaces TrackSetting as a whole rather than merging into
            ' it.
            TrackInfo.TrackSetting = CType(result, CTrackSetting)
            TrackInfo.EditFlag = CEnumDefine.EEditFlag.Registered

            With TrackInfo.TrackSetting
                ' Runs on the newly deserialized FunctionLimit so any non-boolean values are moved
                ' aside.
                ConvertTrackFunction(.FunctionLimit)
            End With

            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' For each of the five Enable fields, a value that does not parse as a Boolean is moved to the
    ''' matching "2" field, and the field itself becomes "True". For example, EnablePrint "Mono"
    ''' yields EnablePrint2 "Mono" and EnablePrint "True". A Nothing value also fails the parse, so
    ''' its "2" field becomes Nothing. Values that do parse leave the "2" fields untouched.
    ''' </summary>
    Private Shared Sub ConvertTrackFunction(ByRef oTarget As CFunctionLimit)

        Dim tmpBool As Boolean = False

        With oTarget
            ' Only whether the parse succeeds matters; tmpBool is never read.
            If Boolean.TryParse(.EnablePrint, tmpBool) = False Then
                .EnablePrint2 = .EnablePrint
                .EnablePrint = Boolean.TrueString
            End If

            If Boolean.TryParse(.EnablePrintSend, tmpBool) = False Then
                .EnablePrintSend2 = .EnablePrintSend
                .EnablePrintSend = Boolean.TrueString
            End If

            If Boolean.TryParse(.EnableScan, tmpBool) = False Then
                .EnableScan2 = .EnableScan
                .EnableScan = Boolean.TrueString
            End If

            If Boolean.TryParse(.EnableCopy, tmpBool) = False Then
                .EnableCopy2 = .EnableCopy
                .EnableCopy = Boolean.TrueString
            End If

            If Boolean.TryParse(.EnableFaxSend, tmpBool) = False Then
                .EnableFaxSend2 = .EnableFaxSend
                .EnableFaxSend = Boolean.TrueString
            End If
        End With
    End Sub

    ''' <summary>
    ''' Serializes one abbreviation as XML in MessageNamespace through CXmlSerializeUtility; any
    ''' exception during serialization returns "".
    ''' </summary>
    Public Shared Function GetAbbrMessage(ByVal target As DataObjectV54.Device.Address.CAbbr, _
                                        ByVal MessageNamespace As String) As String
        Try
            Dim serializeXml As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV54.Device.Address.CAbbr), MessageNamespace)
            Return serializeXml
        Catch ex As Exception
            Return ""
        Finally

        End Try

    End Function

End Class
End Namespace
