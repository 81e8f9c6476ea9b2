' Writes package-data text files for users, authentication data, S/MIME certificates, single
' addresses, group addresses and program keys, and converts track, user and address objects to and
' from XML messages. Each Make…PackageData method writes five kinds of line in order: a file
' header, a data header, the record type's column header, one normalized record per item whose
' EditFlag is Appended or Registered, and a closing "@End". Each returns True on success and False
' on any exception, and its Finally closes the writer. normalizedForPackageData lowercases
' True/False inside every record line. SetTrackList parses a message and passes each Track element
' to SetTrackInfo, which deserializes it with XmlSerializer; SetUserInfo does the same for a user,
' and GetAbbrMessage serializes an address.
Imports System
Imports System.Text
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization


#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Billing
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Temporary
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Billing
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Temporary
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
#End If
Namespace Utility
    Partial Public Class CMessageUtility

        Public Shared Function MakeUserPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As CUserInfoCollection) As Boolean
            Dim writer As StreamWriter = Nothing

            Try
                Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim oDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)

                writer = New StreamWriter(fileName, False)
                writer.WriteLine(oFileHeader.GetLine())
                writer.WriteLine(oDataHeader.GetLine())

                writer.WriteLine(CUserInfo.GetPackageHeader())

                ' Users with any other EditFlag are left out. An empty collection still produces a
                ' file that holds the three header lines and "@End".
                For Each oUserInfo As CUserInfo In oUserInfoCollection
                    If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended _
                           OrElse oUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        '読み込まれたか追加されたユーザが対象
                        writer.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord()))
                    End If
                Next

                ' "@End" closes the record section and is written after the loop even when no
                ' record qualified.
                writer.WriteLine("@End")
                writer.Flush()

                Return True
            Catch ex As Exception
                ' Exceptions from opening the file, building a header, a record getter or
                ' normalization all end here. The Finally below still closes the writer.
                Return False
            Finally
                ' Buffered lines are flushed before True is returned. Errors from Close are
                ' swallowed, so the True already returned still stands.
                If (writer IsNot Nothing) Then
                    Try
                        writer.Close()
                    Catch ex As Exception
                    End Try
                    writer = Nothing
                End If
            End Try
        End Function


        ''' <summary>
        ''' Uses the same layout as MakeUserPackageData with the AuthData data header and the
        ''' auth-data column header. A user is written only when it is Appended or Registered and
        ''' HasAuthData reports data for deviceAuthType. There is no explicit Flush, so the buffered
        ''' lines reach the file when Close runs in the Finally.
        ''' </summary>
        Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As CUserInfoCollection, ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
            Dim writer As StreamWriter = Nothing

            Try
                Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim oDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)

                writer = New StreamWriter(fileName, False)
                writer.WriteLine(oFileHeader.GetLine())
                writer.WriteLine(oDataHeader.GetLine())

                writer.WriteLine(CUserInfo.GetAuthDataPackageHeader())

                For Each oUserInfo As CUserInfo In oUserInfoCollection
                    If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended _
                           OrElse oUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        '読み込まれたか追加されたユーザが対象
                        If (oUserInfo.HasAuthData(deviceAuthType)) Then
                            writer.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord()))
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
                    End Try
                    writer = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Writes the S/MIME package for addresses. An entry is written only if it is Appended or
        ''' Registered and its send configuration holds certificate data.
        ''' </summary>
        Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oAbbrCollection As CAbbrCollection) As Boolean
            Dim writer As StreamWriter = Nothing

            Try
                Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim oDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

                writer = New StreamWriter(fileName, False)
                writer.WriteLine(oFileHeader.GetLine())
                writer.WriteLine(oDataHeader.GetLine())

                writer.WriteLine(CAbbr.GetSmimePackageHeader())

                Dim certificationData As String
                For Each oAbbr As CAbbr In oAbbrCollection
                    If oAbbr.EditFlag = CEnumDefine.EEditFlag.Appended _
                      OrElse oAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        '読み込まれたか追加されたユーザが対象
                        certificationData = oAbbr.SendConfiguration.AddressInfo.CertificationData
                        ' A Nothing or zero-length CertificationData skips the entry. The chain
                        ' SendConfiguration.AddressInfo is read without checks, so a Nothing link
                        ' raises an exception and the method returns False.
                        If Not certificationData Is Nothing AndAlso certificationData.Length > 0 Then
                            writer.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord()))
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
                    End Try
                    writer = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Program-key counterpart of MakeAbbrSmimePackageData, with the same filtering by edit
        ''' flag and certificate data. Its data header is built with DataTypeEnum.AbbrSmime, and its
        ''' column header comes from CProgramKey.
        ''' </summary>
        Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As CProgramKeyCollection) As Boolean
            Dim writer As StreamWriter = Nothing

            Try
                Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim oDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

                writer = New StreamWriter(fileName, False)
                writer.WriteLine(oFileHeader.GetLine())
                writer.WriteLine(oDataHeader.GetLine())

                writer.WriteLine(CProgramKey.GetSmimePackageHeader())

                Dim certificationData As String
                For Each oProgramKey As CProgramKey In oProgramKeyCollection
                    If oProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended _
                      OrElse oProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        '読み込まれたか追加されたユーザが対象
                        certificationData = oProgramKey.SendConfiguration.AddressInfo.CertificationData
                        If Not certificationData Is Nothing AndAlso certificationData.Length > 0 Then
                            writer.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord()))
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
                    End Try
                    writer = Nothing
                End If
            End Try
        End Function


        ''' <summary>
        ''' Replaces "True" with "true" and "False" with "false" anywhere in a record line, so
        ''' "A,True,False" becomes "A,true,false". Replace is case-sensitive and matches substrings:
        ''' "TRUE" is left unchanged, while a field containing "TrueType" becomes "trueType". A
        ''' Nothing source throws, and the calling Make method turns that into False.
        ''' </summary>
        Private Shared Function normalizedForPackageData(ByVal source As String) As String

            Dim normalized As String = source

            normalized = normalized.Replace("True", "true")
            normalized = normalized.Replace("False", "false")

            Return normalized
        End Function


        ''' <summary>
        ''' Writes single-address records from CAbbr under the Abbr data header. The layout and the
        ''' edit-flag filter match the other Make methods.
        ''' </summary>
        Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As CAbbrCollection) As Boolean
            Dim writer As StreamWriter = Nothing

            Try
                Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, productName)
                Dim oDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)

                writer = New StreamWriter(fileName, False)
                writer.WriteLine(oFileHeader.GetLine())
                writer.WriteLine(oDataHeader.GetLine())

                writer.WriteLine(CAbbr.GetPackageHeader())

                For Each abbr As CAbbr In oAbbrCollection
                    If abbr.EditFlag = CEnumDefine.EEditFlag.Appended _
                       OrElse abbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        '読み込まれたか追加された宛先(単宛先)が対象

                        writer.WriteLine(normalizedForPackageData(abbr.GetPackageDataRecord()))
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
                    End Try
                    writer = Nothing
                End If
            End Try
        End Function


        ''' <summary>
        ''' Group-address version: records come from CGroupAbbr and the data header type is
        ''' GroupAbbr.
        ''' </summary>
        Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As CGroupAbbrCollection) As Boolean
            Dim writer As StreamWriter = Nothing

            Try
                Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim oDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)

                writer = New StreamWriter(fileName, False)
                writer.WriteLine(oFileHeader.GetLine())
                writer.WriteLine(oDataHeader.GetLine())

                writer.WriteLine(CGroupAbbr.GetPackageHeader())

                For Each oGroupAbbr As CGroupAbbr In oGroupAbbrCollection
                    If oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Appended _
                       OrElse oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        '読み込まれたか追加された宛先(グループ)が対象

                        writer.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord()))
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
                    End Try
                    writer = Nothing
                End If
            End Try
        End Function


        ''' <summary>
        ''' Program-key version with the ProgramKey data header. Unlike
        ''' MakeProgramKeySmimePackageData, it writes every Appended or Registered key without
        ''' checking certificate data.
        ''' </summary>
        Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As CProgramKeyCollection) As Boolean
            Dim writer As StreamWriter = Nothing

            Try
                Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim oDataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)

                writer = New StreamWriter(fileName, False)
                writer.WriteLine(oFileHeader.GetLine())
                writer.WriteLine(oDataHeader.GetLine())

                writer.WriteLine(CProgramKey.GetPackageHeader())

                For Each oProgramKey As CProgramKey In oProgramKeyCollection
                    If oProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended _
                      OrElse oProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered Then
                        '読み込まれたか追加された宛先(プログラム)が対象
                        writer.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord()))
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
                    End Try
                    writer = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Encodes each byte as two uppercase hex digits, so {10, 255} gives "0AFF". Nothing or an
        ''' empty array gives an empty result.
        ''' </summary>
        Private Shared Function byteArrayToHexString(ByVal arr() As Byte) As String
            Dim buildstring As New System.Text.StringBuilder
            If arr Is Nothing OrElse arr.Length = 0 Then Return ""
            For i As Integer = 0 To arr.Length - 1
                buildstring.Append(arr(i).ToString("X2"))
            Next
            Return buildstring.ToString()
        End Function
        ''' <summary>
        ''' Decodes pairs of hex digits into bytes, the inverse of byteArrayToHexString. "0AFF" has
        ''' length 4, so it yields two bytes, &amp;H0A and &amp;HFF. An odd length returns Nothing,
        ''' and an empty string gives a zero-length array. A non-hex pair makes Byte.Parse throw,
        ''' and nothing here catches it. Digits in either case are accepted.
        ''' </summary>
        Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            If (hexString.Length Mod 2 <> 0) Then
                Return Nothing
            End If
            ' The length is known to be even here, so dividing by 2 is exact and converting to
            ' Integer loses nothing.
            Dim arraysize As Integer = Convert.ToInt32(hexString.Length / 2)
            Dim bytes(arraysize - 1) As Byte

            For i As Integer = 0 To arraysize - 1
                bytes(i) = Byte.Parse(hexString.Substring(i * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
            Next
            Return bytes
        End Function

        ''' <summary>
        ''' Parses the message, deserializes each Track element through SetTrackInfo, and appends
        ''' the result to TrackInfoCollection. It returns the number of Track nodes found. It
        ''' returns 0 when the collection is Nothing or a Track fails, and in the failing case the
        ''' tracks added before that one stay in the collection. Malformed XML throws from LoadXml
        ''' to the caller, because parsing happens before the Try.
        ''' </summary>
        Public Shared Function SetTrackList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfoCollection As CTrackInfoCollection) As Integer

            Dim doc As New XmlDocument
            ' With no resolver, LoadXml does not fetch external DTDs or entities.
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)    'XMLのデフォルトネームスペースは、"m"という名称でコード内参照可能とする

            If TrackInfoCollection Is Nothing Then
                Return 0
            End If
            Dim member As XmlNode
            Try
                Dim TrackList As XmlNodeList
                ' The path has no prefix, so it matches Track elements that are in no namespace,
                ' at any depth. The "m" prefix registered above plays no part in this query.
                TrackList = doc.SelectNodes("//Track")
                Dim TrackInfo As CTrackInfo
                For Each member In TrackList
                    TrackInfo = New CTrackInfo
                    Utility.CMessageUtility.SetTrackInfo(member.OuterXml, MessageNamespace, TrackInfo)
                    TrackInfoCollection.Add(TrackInfo.Copy)
                Next
                Return TrackList.Count
            Catch ex As Exception
                member = Nothing
                Return 0
            End Try
        End Function


        ''' <summary>
        ''' Deserializes a CAuthUserSetting from the whole message, stores it on UserInfo, and marks
        ''' the user Registered, which is a state the Make methods accept. UserInfo must already
        ''' exist. XmlSerializer errors, such as a root element that does not match, propagate to
        ''' the caller.
        ''' </summary>
        Public Shared Function SetUserInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfo As CUserInfo) As Boolean
            Dim oXmlSerializer As New Serialization.XmlSerializer(GetType(CAuthUserSetting))
            Dim oObject As Object

            oObject = oXmlSerializer.Deserialize(New System.IO.StringReader(xmlMessage))
            If Not oObject Is Nothing Then
                UserInfo.AuthUserSetting = DirectCast(oObject, CAuthUserSetting)
                UserInfo.EditFlag = CEnumDefine.EEditFlag.Registered
                If Not UserInfo.AuthUserSetting.UserName Is Nothing AndAlso UserInfo.AuthUserSetting.UserName.Trim.Equals("") Then
                    '何もしない
                End If
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Same pattern for one track: the XML must deserialize as CTrackSetting, and on success
        ''' the track is marked Registered. SetTrackList calls this once per Track element and
        ''' relies on an exception from here to end its loop.
        ''' </summary>
        Public Shared Function SetTrackInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfo As CTrackInfo) As Boolean
            Dim oXmlSerializer As New Serialization.XmlSerializer(GetType(CTrackSetting))
            Dim oObject As Object

            oObject = oXmlSerializer.Deserialize(New System.IO.StringReader(xmlMessage))
            If Not oObject Is Nothing Then
                TrackInfo.TrackSetting = DirectCast(oObject, CTrackSetting)
                TrackInfo.EditFlag = CEnumDefine.EEditFlag.Registered
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Serializes the address through CXmlSerializeUtility, passing MessageNamespace. Any
        ''' exception is caught and an empty string is returned in its place.
        ''' </summary>
        Public Shared Function GetAbbrMessage(ByVal target As CAbbr, ByVal MessageNamespace As String) As String
            Dim xmlString As String

            Try
                xmlString = CXmlSerializeUtility.GetSerializedXml(target, GetType(CAbbr), MessageNamespace)

                Return xmlString
            Catch ex As Exception
                Return ""
            Finally
            End Try
        End Function


    End Class
End Namespace
