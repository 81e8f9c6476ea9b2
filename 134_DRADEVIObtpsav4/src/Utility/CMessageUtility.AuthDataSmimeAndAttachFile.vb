' Fills device data objects from an XML message plus a binary file, and writes binary attachment
' files and text package files. The Set methods parse the message with XmlDocument, read a capped
' number of bytes from the named file, turn them into a string and store both on the passed
' object, swallowing any exception. The MakeAttachDataFile methods work the other way: they decode
' a hex, plain or Base64 string, or take raw bytes, then create or overwrite a file and report the
' byte count. The two package writers emit a file header, a data header, a column header, one line
' per appended or registered record and a closing "@End", while filling a table from number to
' name.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports System.Collections
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

Namespace Utility
Partial Public Class CMessageUtility


#Region "set data from CSDM message"

    ''' <summary>
    ''' Reads authentication data for one user. The XML supplies AuthNo, DeviceAuthMethod and
    ''' CardType, and the file supplies the raw bytes, whose length is fixed by the AuthDataType
    ''' already set on userInfo before the call. The bytes end up as a string in AuthData and, for
    ''' most types, in a matching type-specific field.
    ''' </summary>
    Public Shared Function SetAuthData(ByVal xmlMessage As String _
                                     , ByVal MessageNamespace As String _
                                     , ByRef fileName As String _
                                     , ByVal userInfo As CUserInfo) As Integer
        Dim lRet As Integer
        'Call back Id
        Dim IdCallBack As Integer
        Dim Fstrm As FileStream = Nothing
        Dim RW_Size As Integer
        Dim CountBuf As Byte()
        Dim DataSize As Integer

        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Try
            ' SelectSingleNode returns Nothing when the element or its text is absent, so .Value
            ' throws. The empty Catch then skips the remaining assignments, leaving those fields
            ' at their previous values while the file is still read.
            userInfo.UserAuthData.AuthNo = xmlDoc.SelectSingleNode("//AuthNo/text()").Value
            userInfo.UserAuthData.DeviceAuthMethod = xmlDoc.SelectSingleNode("//DeviceAuthMethod/text()").Value
            userInfo.UserAuthData.CardType = xmlDoc.SelectSingleNode("//CardType/text()").Value
        Catch ex As Exception

        End Try

        ' Byte count per authentication type: for example, Felica reads 1 * 8 = 8 bytes and
        ' Biometric reads 47 * 8 = 376. A type not listed leaves DataSize at 0, which gives an
        ' empty buffer and an empty converted string.
        Select Case userInfo.UserAuthData.AuthDataType
            Case CUserAuthData.AuthDataTypeEnum.Biometric
                DataSize = 47 * 8
            Case CUserAuthData.AuthDataTypeEnum.Felica
                DataSize = 1 * 8
            Case CUserAuthData.AuthDataTypeEnum.Mifare
                DataSize = 4
            Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                DataSize = 34 * 8
            Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                DataSize = 34 * 8
            Case CUserAuthData.AuthDataTypeEnum.Ssfc
                DataSize = 34 * 8
            Case CUserAuthData.AuthDataTypeEnum.LegicPid
                DataSize = 2 * 8
            Case CUserAuthData.AuthDataTypeEnum.MifarePid
                DataSize = 2 * 8
            Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
                ' This type has no fixed size, so this value is capped to the file length once the
                ' file is open.
                DataSize = Integer.MaxValue
            Case CUserAuthData.AuthDataTypeEnum.Android
                DataSize = 2 * 8
        End Select

        ' The file is opened read-only with shared read access.
        Try
            'Open file
            Fstrm = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
            If userInfo.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.ExtraCardType Then
                ' Example: a 300-byte file gives Math.Min(300, Integer.MaxValue) = 300, so the
                ' whole file is read. CInt cannot overflow because the result never exceeds
                ' Integer.MaxValue.
                DataSize = CInt(Math.Min(Fstrm.Length, DataSize))
            End If
            ' The buffer is sized to the expected length, not to what Read returns. A shorter file
            ' therefore leaves trailing zero bytes that are still converted: a 5-byte Felica file
            ' yields 8 bytes, the last 3 zero.
            ReDim CountBuf(DataSize - 1)
            RW_Size = Fstrm.Read(CountBuf, 0, DataSize)
            ' This card type is kept as text through byteArrayToString, pairing with
            ' MakeAttachDataFileExtraCardType_117, which turns text back into bytes with
            ' StringToByteArray. Every other type goes through hex.
            If "ExtraCardType_117".Equals(userInfo.UserAuthData.CardType) Then
                userInfo.UserAuthData.AuthData = byteArrayToString(CountBuf)
            Else
                userInfo.UserAuthData.AuthData = byteArrayToHexString(CountBuf)
            End If
            ' Copies the converted string into the field for its type. ExtraCardType has no case
            ' here, so only AuthData carries its data.
            Select Case userInfo.UserAuthData.AuthDataType
                Case CUserAuthData.AuthDataTypeEnum.Biometric
                    userInfo.UserAuthData.AuthDataBio = userInfo.UserAuthData.AuthData
                Case CUserAuthData.AuthDataTypeEnum.Felica
                    userInfo.UserAuthData.AuthDataFelica = userInfo.UserAuthData.AuthData
                Case CUserAuthData.AuthDataTypeEnum.Mifare
                    userInfo.UserAuthData.AuthDataMifare = userInfo.UserAuthData.AuthData
                Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    userInfo.UserAuthData.AuthDataFcfGeneric = userInfo.UserAuthData.AuthData
                Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                    userInfo.UserAuthData.AuthDataFcfCampus = userInfo.UserAuthData.AuthData
                Case CUserAuthData.AuthDataTypeEnum.Ssfc
                    userInfo.UserAuthData.AuthDataSsfc = userInfo.UserAuthData.AuthData
                Case CUserAuthData.AuthDataTypeEnum.LegicPid
                    userInfo.UserAuthData.AuthDataLegicPid = userInfo.UserAuthData.AuthData
                Case CUserAuthData.AuthDataTypeEnum.MifarePid
                    userInfo.UserAuthData.AuthDataMifarePid = userInfo.UserAuthData.AuthData
                Case CUserAuthData.AuthDataTypeEnum.Android
                    userInfo.UserAuthData.AuthDataAndroid = userInfo.UserAuthData.AuthData
            End Select
            ' Leaves the Try early; the Finally below still closes the stream.
            Exit Try

        Catch ex As Exception

        Finally
            ' Runs after success and after any swallowed exception, so the file handle is released
            ' either way. A failure while closing is ignored as well.
            If Fstrm IsNot Nothing Then
                Try
                    Fstrm.Close()
                Catch ex As Exception

                End Try
                Fstrm = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Loads a certificate file into a CAbbr's send configuration as both a hex string and raw
    ''' bytes, then copies the address type, number and kind from the XML. A missing XML element
    ''' stops the update after the certificate has already been stored.
    ''' </summary>
    Public Shared Function SetAbbrSmime(ByVal xmlMessage As String _
                                    , ByVal MessageNamespace As String _
                                    , ByRef fileName As String _
                                    , ByVal abbr As CAbbr) As Integer
        Dim lRet As Integer
        'Call back Id
        Dim IdCallBack As Integer
        Dim Fstrm As FileStream = Nothing
        Dim RW_Size As Integer
        Dim CountBuf As Byte()
        Dim DataSize As Integer

        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        ' At most 1024 * 8 = 8192 bytes are read; a longer file is cut at that point.
        DataSize = 1024 * 8

        ' The two-argument FileStream constructor below requests read and write access, so the
        ' file must be writable as well as readable.
        Try
            'Open file
            Fstrm = New FileStream(fileName, FileMode.Open)
            ' ReDim takes the upper bound, so this array holds 8193 bytes, one more than is ever
            ' read.
            ReDim CountBuf(DataSize)
            RW_Size = Fstrm.Read(CountBuf, 0, DataSize)
            ' Trims the array to the bytes actually read. A 2000-byte file gives RW_Size 2000 and
            ' indexes 0 to 1999; an empty file gives RW_Size 0 and an empty array.
            ReDim Preserve CountBuf(RW_Size - 1)
            Dim strsmime As String = byteArrayToHexString(CountBuf)
            abbr.SendConfiguration.AddressInfo.CertificationData = strsmime

            ' The same bytes are also kept in raw form, alongside the hex string stored above.
            abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = CountBuf

            ' These lookups run after the certificate is stored. If any element is missing, the
            ' exception is swallowed and the remaining address fields stay unchanged.
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
            abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

        Catch ex As Exception

        Finally
            If Fstrm IsNot Nothing Then
                Try
                    Fstrm.Close()
                Catch ex As Exception

                End Try
                Fstrm = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Overload for CProgramKey with the same steps and limits as the CAbbr version: up to 8192
    ''' certificate bytes stored as hex and as raw bytes, then three address fields from the XML.
    ''' </summary>
    Public Shared Function SetAbbrSmime(ByVal xmlMessage As String _
                                       , ByVal MessageNamespace As String _
                                       , ByRef fileName As String _
                                       , ByVal prg As CProgramKey) As Integer
        Dim lRet As Integer
        'Call back Id
        Dim IdCallBack As Integer
        Dim Fstrm As FileStream = Nothing
        Dim RW_Size As Integer
        Dim CountBuf As Byte()
        Dim DataSize As Integer

        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        DataSize = 1024 * 8

        Try
            'Open file
            Fstrm = New FileStream(fileName, FileMode.Open)
            ' The buffer has 8193 elements; only the first RW_Size bytes survive the ReDim
            ' Preserve below.
            ReDim CountBuf(DataSize)
            RW_Size = Fstrm.Read(CountBuf, 0, DataSize)
            ReDim Preserve CountBuf(RW_Size - 1)
            Dim strsmime As String = byteArrayToHexString(CountBuf)
            prg.SendConfiguration.AddressInfo.CertificationData = strsmime

            prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = CountBuf

            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
            prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

        Catch ex As Exception

        Finally
            If Fstrm IsNot Nothing Then
                Try
                    Fstrm.Close()
                Catch ex As Exception

                End Try
                Fstrm = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Loads a photo file for a CAbbr: up to 8192 bytes stored as a hex string, the byte count as a
    ''' decimal string, and the edit flag set to Modified.
    ''' </summary>
    Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String _
                                        , ByVal MessageNamespace As String _
                                        , ByRef fileName As String _
                                        , ByVal abbr As CAbbr) As Integer
        Dim lRet As Integer
        'Call back Id
        Dim IdCallBack As Integer
        Dim Fstrm As FileStream = Nothing
        Dim RW_Size As Integer
        Dim CountBuf As Byte()
        Dim DataSize As Integer

        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        DataSize = 1024 * 8

        Try
            'Open file
            Fstrm = New FileStream(fileName, FileMode.Open)
            ReDim CountBuf(DataSize)
            RW_Size = Fstrm.Read(CountBuf, 0, DataSize)
            ReDim Preserve CountBuf(RW_Size - 1)
            Dim strsmime As String = byteArrayToHexString(CountBuf)
            abbr.SendConfiguration.AddressInfo.PhotoData = strsmime

            ' This is the byte count, not the hex length: a 5000-byte photo stores "5000".
            abbr.SendConfiguration.AddressInfo.PhotoSize = RW_Size.ToString()
            ' The flag is set only after the data and size are stored; if the read throws, the
            ' flag keeps its earlier value.
            abbr.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Modified
        Catch ex As Exception

        Finally
            If Fstrm IsNot Nothing Then
                Try
                    Fstrm.Close()
                Catch ex As Exception

                End Try
                Fstrm = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Same certificate handling as the CProgramKey overload of SetAbbrSmime: up to 8192 bytes, hex
    ''' text into CertificationData, raw bytes into SmimeSetting.CertData, then address type, number
    ''' and kind from the XML.
    ''' </summary>
    Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String _
                                        , ByVal MessageNamespace As String _
                                        , ByRef fileName As String _
                                        , ByVal programKey As CProgramKey) As Integer
        Dim lRet As Integer
        'Call back Id
        Dim IdCallBack As Integer
        Dim Fstrm As FileStream = Nothing
        Dim RW_Size As Integer
        Dim CountBuf As Byte()
        Dim DataSize As Integer

        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        DataSize = 1024 * 8

        Try
            'Open file
            Fstrm = New FileStream(fileName, FileMode.Open)
            ReDim CountBuf(DataSize)
            RW_Size = Fstrm.Read(CountBuf, 0, DataSize)
            ' Trims the 8193-element buffer to the bytes read; an empty file leaves an empty
            ' array.
            ReDim Preserve CountBuf(RW_Size - 1)
            Dim strsmime As String = byteArrayToHexString(CountBuf)
            programKey.SendConfiguration.AddressInfo.CertificationData = strsmime

            programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = CountBuf

            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = xmlDoc.SelectSingleNode("//AddressType/text()").Value
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = xmlDoc.SelectSingleNode("//AddressNo/text()").Value
            programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = xmlDoc.SelectSingleNode("//AddressKind/text()").Value

        Catch ex As Exception

        Finally
            If Fstrm IsNot Nothing Then
                Try
                    Fstrm.Close()
                Catch ex As Exception

                End Try
                Fstrm = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the page-name list of a CProgramPageNameInf from the message and returns True once
    ''' each ProgramPageName entry has been added. It returns False when there is no
    ''' ProgramPageNameList element, and also when any step throws, because the Catch falls off the
    ''' end of this Boolean function.
    ''' </summary>
    Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramPageNameInf As CProgramPageNameInf) As Boolean
        Dim xmlDoc As New XmlDocument()
        Dim nodeName As XmlNode
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim oProgramPageName As CProgramPageName
        Dim NodeList As XmlNodeList
        Dim xmlDoc2 As New XmlDocument()
        Try
            '1 ProgramKeyPerPage
            ProgramPageNameInf.ProgramKeyPerPage = xmlDoc.SelectSingleNode("//ProgramKeyPerPage/text()").Value

            '4 ProgramPageNameList
            If xmlDoc.SelectSingleNode("//ProgramPageNameList") Is Nothing Then
                ' ProgramKeyPerPage has already been set by this point, so a False result can
                ' still leave that value changed.
                Return False
            End If
            Dim idx As Integer = 0
            ProgramPageNameInf.ProgramPageNameList = Nothing
            ' The old list is dropped before the entries are read, so a later exception leaves a
            ' partly filled list in place.
            ProgramPageNameInf.ProgramPageNameList = New CProgramPageNameList
            ' The search covers the whole document, so ProgramPageName elements anywhere are
            ' collected, not only those under ProgramPageNameList.
            NodeList = xmlDoc.SelectNodes("//ProgramPageName")

            For Each nodeName In NodeList
                oProgramPageName = New CProgramPageName
                oProgramPageName.SetDefault(False)
                ' Each entry is loaded into its own document so that the "//Index" and "//Name"
                ' searches below only see that entry. Run on the full document, they would return
                ' the first match in the whole message.
                xmlDoc2.LoadXml(nodeName.OuterXml)

                ' Index is required: an entry without it throws and ends the whole call with
                ' False.
                oProgramPageName.Index = xmlDoc2.SelectSingleNode("//Index/text()").Value
                ' An entry with Name text is kept as Modified. An entry without Name text,
                ' including an empty Name element, is marked Deleted with an empty name; for
                ' example, an entry holding only Index 2 gives Name "" and EditFlag Deleted.
                If xmlDoc2.SelectSingleNode("//Name/text()") IsNot Nothing Then
                    oProgramPageName.Name = xmlDoc2.SelectSingleNode("//Name/text()").Value
                    oProgramPageName.IsEntry = True
                    oProgramPageName.EditFlag = CEnumDefine.EEditFlag.Modified
                Else
                    oProgramPageName.Name = ""
                    oProgramPageName.EditFlag = CEnumDefine.EEditFlag.Deleted
                End If
                ProgramPageNameInf.ProgramPageNameList.Add(oProgramPageName)
                idx += 1
            Next
            Return True
        Catch ex As Exception

        End Try
    End Function
#End Region

    ''' <summary>
    ''' Decodes a hex string with hexStringToByteArray and writes the bytes to fileName, creating or
    ''' truncating the file. outDataSize is set before the file is opened, so it can hold the byte
    ''' count even when the result is False.
    ''' </summary>
    Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean
        Dim Fstrm As FileStream = Nothing
        Try
            Dim sendData As Byte() = CMessageUtility.hexStringToByteArray(strAttachData)
            outDataSize = sendData.Length
            Fstrm = New FileStream(fileName, FileMode.Create)
            Fstrm.Write(sendData, 0, sendData.Length)
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Fstrm IsNot Nothing Then
                Try
                    Fstrm.Close()
                Catch ex As Exception

                End Try
                Fstrm = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Counterpart for card type ExtraCardType_117: the text is turned into bytes with
    ''' StringToByteArray instead of being hex-decoded, pairing with the byteArrayToString branch in
    ''' SetAuthData.
    ''' </summary>
    Public Shared Function MakeAttachDataFileExtraCardType_117(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean
        Dim Fstrm As FileStream = Nothing
        Try
            Dim sendData As Byte() = CMessageUtility.StringToByteArray(strAttachData)
            outDataSize = sendData.Length
            Fstrm = New FileStream(fileName, FileMode.Create)
            Fstrm.Write(sendData, 0, sendData.Length)
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Fstrm IsNot Nothing Then
                Try
                    Fstrm.Close()
                Catch ex As Exception
                End Try
                Fstrm = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Writes the given bytes unchanged. A Nothing array throws on .Length and returns False before
    ''' any file is created.
    ''' </summary>
    Public Shared Function MakeAttachDataFile(ByVal fileName As String, ByVal byteAttachData As Byte(), ByRef outDataSize As Integer) As Boolean
        Dim Fstrm As FileStream = Nothing
        Try
            outDataSize = byteAttachData.Length
            Fstrm = New FileStream(fileName, FileMode.Create)
            Fstrm.Write(byteAttachData, 0, byteAttachData.Length)

            Return True
        Catch ex As Exception
            Return False
        Finally
            If Fstrm IsNot Nothing Then
                Try
                    Fstrm.Close()
                Catch ex As Exception

                End Try
                Fstrm = Nothing
            End If
        End Try
    End Function

    Public Shared Function MakeAttachDataFile_IconData(ByVal fileName As String, ByVal strAttachData As String, ByRef outDataSize As Integer) As Boolean
        Dim Fstrm As FileStream = Nothing
        ' Base64 decoding happens before the Try, so a malformed string raises FormatException to
        ' the caller instead of returning False.
        Dim buffer As Byte() = New IO.MemoryStream(Convert.FromBase64String(strAttachData)).ToArray
        Try
            outDataSize = buffer.Length
            Fstrm = New FileStream(fileName, FileMode.Create)
            Fstrm.Write(buffer, 0, buffer.Length)
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Fstrm IsNot Nothing Then
                Try
                    Fstrm.Close()
                Catch ex As Exception

                End Try
                Fstrm = Nothing
            End If
        End Try
    End Function
    Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oTrackInfoCollection As CTrackInfoCollection, ByRef htIDTable As Hashtable) As Boolean

        Dim sw As StreamWriter = Nothing
        Dim oFileHeader As PackageData.FileHeader
        Dim oDataHeader As PackageData.DataHeader
        Dim intIDCount As Integer = 0

        Try
            oFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            oDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)
            ' ID / Name
            htIDTable = New Hashtable
            ' write package data file
            sw = New StreamWriter(fileName, False)

            ' write header data
            sw.WriteLine(oFileHeader.GetLine())
            sw.WriteLine(oDataHeader.GetLine())

            ' write track data
            sw.WriteLine(CTrackInfo.GetPackageHeader())

            For Each oTrackInfo As CTrackInfo In oTrackInfoCollection
                ' GetPackageDataRecord receives True for appended tracks and False for registered
                ' ones. Tracks with any other flag write nothing and take no number.
                If oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    sw.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord(True)))
                    intIDCount += 1
                    ' Example: Registered A, Deleted B and Appended C write A then C, and give the
                    ' table {1: A, 2: C}.
                    htIDTable.Item(intIDCount) = oTrackInfo.TrackSetting.TrackName
                ElseIf oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                    sw.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord(False)))
                    intIDCount += 1
                    htIDTable.Item(intIDCount) = oTrackInfo.TrackSetting.TrackName
                Else
                    'skip
                End If
            Next

            ' Closing marker. A failure before this line returns False and leaves a partly written
            ' file, since StreamWriter(fileName, False) has already overwritten the old content.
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
    ''' Make package data for user
    ''' </summary>
    Public Shared Function MakeUserPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean

        ' Numbers each user before writing. Registered users keep their parsed AuthNo; appended
        ' users keep theirs if it is free, or otherwise take the lowest free number from 1 to
        ' 1000. htIDTable ends up mapping these numbers to user names.
        Dim sw As StreamWriter = Nothing
        Dim oFileHeader As PackageData.FileHeader
        Dim oDataHeader As PackageData.DataHeader
        Dim intIDCount As Integer = 0
        Dim tempUserName As String
        Dim tempKeyNumber As Integer

        Try
            oFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            oDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)
            ' ID / Name
            htIDTable = New Hashtable
            ' write package data file
            sw = New StreamWriter(fileName, False)

            ' write header data
            sw.WriteLine(oFileHeader.GetLine())
            sw.WriteLine(oDataHeader.GetLine())

            ' write user data
            sw.WriteLine(CUserInfo.GetPackageHeader(False))

            ' The first pass only reserves numbers: each registered user whose AuthNo parses as an
            ' integer claims it. Nothing is written yet, so appended users in the second pass see
            ' every registered number, wherever it sits in the collection.
            For Each oUserInfo As CUserInfo In oUserInfoCollection
                If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                    ' A failed TryParse sets intIDCount to 0 and the user is not entered, so a
                    ' registered user with a non-numeric AuthNo reserves nothing.
                    If Integer.TryParse(oUserInfo.AuthUserSetting.AuthNo, intIDCount) = True Then
                        htIDTable.Item(intIDCount) = oUserInfo.AuthUserSetting.UserName
                    End If
                End If
            Next

            ' The second pass writes records in collection order, with registered and appended
            ' users mixed, after the header lines.
            For Each oUserInfo As CUserInfo In oUserInfoCollection
                If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' TryParse overwrites this value, with 0 on failure. An AuthNo that is
                    ' non-numeric, zero or negative is written with True and takes the lowest free
                    ' number: with 1 and 3 reserved, an appended user with AuthNo "" gets 2.
                    tempKeyNumber = -1
                    ' add record only (dont't over write key number)
                    If Integer.TryParse(oUserInfo.AuthUserSetting.AuthNo, tempKeyNumber) = False OrElse tempKeyNumber < 1 Then
                        sw.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(True, False)))
                        intIDCount = 1
                        ' If every number from 1 to 1000 is taken, the loop ends with intIDCount =
                        ' 1001, and that key is what the assignment after the branches uses.
                        Do While intIDCount <= 1000
                            If Not htIDTable.ContainsKey(intIDCount) Then
                                htIDTable.Item(intIDCount) = oUserInfo.AuthUserSetting.UserName
                                Exit Do
                            End If
                            intIDCount += 1
                        Loop

                    Else
                        ' existing key number
                        If htIDTable.ContainsKey(tempKeyNumber) Then
                            ' The requested number is already taken: with 1, 2 and 3 reserved,
                            ' AuthNo 3 gets the lowest free number, 4. The record is written, with
                            ' True, only when such a number is found within 1 to 1000.
                            intIDCount = 1
                            Do While intIDCount <= 1000
                                If Not htIDTable.ContainsKey(intIDCount) Then
                                    sw.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(True, False)))
                                    Exit Do
                                End If
                                intIDCount += 1
                            Loop
                        Else
                            ' The requested number is free, so the record is written with False
                            ' and the user keeps it: AuthNo 7 with 7 unused reserves 7.
                            sw.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False, False)))
                            intIDCount = tempKeyNumber
                        End If
                    End If
                    ' Reserves the chosen number, so later appended users in this loop skip it.
                    htIDTable.Item(intIDCount) = oUserInfo.AuthUserSetting.UserName
                ElseIf oUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then
                    ' Registered users are written with False; their numbers were already reserved
                    ' in the first pass.
                    sw.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False, False)))
                Else
                    'skip
                End If

            Next

            ' Ends the package. Any exception before this line returns False and leaves the file
            ' partly written.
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

End Class
End Namespace
