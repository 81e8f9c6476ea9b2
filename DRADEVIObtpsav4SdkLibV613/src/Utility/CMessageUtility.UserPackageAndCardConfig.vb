' Builds the line-based package data files sent to a device, and reads device settings back out of
' XML messages. The three Make functions share one pattern: file header, data header, column
' header, one normalized record per item, then "@End". Each also refills a caller-supplied
' Hashtable that maps the 1-based record position to the item's key. The Set functions fill
' caller-owned setting objects from an XML message or from a key/value dictionary. SetConfigString
' rewrites a FeliCa configuration blob through ConvertFeliCaPrivateOldFormat before storing it as
' Base64.
Imports System
Imports System.Xml
Imports System.Collections.Generic
Imports System.Text
Imports System.IO
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.Utility.Message


Namespace Utility

    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Create User Auth PackageData (exclusive use for delete user)
        ''' </summary>
        ''' <param name="OapMajor">plugin supported C1 major version</param>
        ''' <param name="OapMinor">plugin supported C1 minor version</param>
        ''' <param name="inProductName">convert product name</param>
        ''' <param name="fileName">Package Data file name</param>
        ''' <param name="oUserInfoCollection">converted user info list</param>
        ''' <param name="htIDTable">encoding id table</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As DataObjectV613.Device.UserAuth.CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean
            ' Writes only the users flagged Deleted, and records in htIDTable which user name sits
            ' at each record position. Returns True when the whole file including "@End" was
            ' written, and False on any exception.
            Dim writer As StreamWriter = Nothing
            Dim IDCount As Integer = 0
            Dim fHead As PackageData.FileHeader
            Dim dHead As PackageData.DataHeader
            Try
                fHead = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dHead = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)
                ' The caller's table is replaced before the file is opened, so any earlier
                ' contents are lost even when the function later returns False.
                htIDTable = New Hashtable()

                ' Append is False, so an existing file at fileName is truncated and rewritten from
                ' scratch.
                writer = New StreamWriter(fileName, False)

                writer.WriteLine(fHead.GetLine)
                writer.WriteLine(dHead.GetLine)

                ' The column header must come after the two header lines and before any record
                ' line, matching the order the records are written in.
                writer.WriteLine(Device.UserAuth.CUserInfo.GetPackageHeader())

                'Pack the list of users to delete
                For Each oUserInfo As Device.UserAuth.CUserInfo In oUserInfoCollection
                    ' Users with any other edit flag are left out entirely, so the record count
                    ' can be smaller than the collection count, and an empty result still yields a
                    ' valid file with only headers and "@End".
                    If oUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        writer.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False)))
                        ' IDCount rises only for written records, so keys stay dense. For example,
                        ' if only the 2nd and 3rd of three users are Deleted, the table holds 1 to
                        ' user two and 2 to user three.
                        IDCount = IDCount + 1
                        htIDTable(IDCount) = oUserInfo.AuthUserSetting.UserName
                    End If
                Next

                ' Terminates the record section; it is written only after every record succeeded.
                writer.WriteLine("@End")

                Return True
            Catch ex As Exception
                ' Any failure, including opening the file, yields False; lines written before the
                ' failure stay in the file.
                Return False
            Finally
                ' Close is attempted on both paths, and an exception from Close is swallowed so it
                ' cannot replace the function's return value.
                If Not writer Is Nothing Then
                    Try
                        writer.Close()
                    Catch exClose As Exception
                    End Try
                    writer = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Create Delete Auth Data PackageData (exclusive use for delete user)
        ''' </summary>
        ''' <param name="OapMajor">plugin supported C1 major version</param>
        ''' <param name="OapMinor">plugin supported C1 minor version</param>
        ''' <param name="inProductName"> convert product name</param>
        ''' <param name="fileName">Package Data file name</param>
        ''' <param name="oUserInfoCollection">converted user info list</param>
        ''' <param name="htIDTable">encoding id table</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeAuthDataPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As DataObjectV613.Device.UserAuth.CUserInfoCollection, ByVal deviceAuthType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByRef htIDTable As Hashtable) As Boolean
            ' Unlike the user delete file, this one writes an auth data record for every user in
            ' the collection, with no edit flag filter, so htIDTable numbers every user in
            ' collection order.
            Dim writer As StreamWriter = Nothing
            Dim IDCount As Integer = 0
            Dim fHead As PackageData.FileHeader
            Dim dHead As PackageData.DataHeader
            Dim strType As String
            ' The record type label defaults to "CardAuth". Only the Biometric auth data type
            ' switches it to "BiometricAuth", and every other enum value keeps the card label.
            strType = "CardAuth"
            If deviceAuthType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                strType = "BiometricAuth"
            End If
            Try
                fHead = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dHead = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)
                htIDTable = New Hashtable()

                writer = New StreamWriter(fileName, False)

                writer.WriteLine(fHead.GetLine)
                writer.WriteLine(dHead.GetLine)

                writer.WriteLine(Device.UserAuth.CUserInfo.GetAuthDataPackageHeader())

                ' An empty collection produces headers followed directly by "@End", with an empty
                ' htIDTable.
                For Each oUserInfo As Device.UserAuth.CUserInfo In oUserInfoCollection
                    ' The same type label and device auth type are passed for every user, with an
                    ' empty string as the third argument.
                    writer.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(strType, deviceAuthType, "")))
                    IDCount = IDCount + 1
                    htIDTable(IDCount) = oUserInfo.AuthUserSetting.UserName
                Next

                writer.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not writer Is Nothing Then
                    Try
                        writer.Close()
                    Catch exClose As Exception
                    End Try
                    writer = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Create Userbox Package Data
        ''' </summary>
        ''' <param name="OapMajor">plugin supported C1 major version</param>
        ''' <param name="OapMinor">plugin supported C1 minor version</param>
        ''' <param name="inProductName">convert product name</param>
        ''' <param name="fileName">Package Data file name</param>
        ''' <param name="_UserBoxList">converted user box list</param>
        ''' <param name="htIDTable">encoding id table</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal _UserBoxList As DataObjectV613.Device.Box.CUserBoxList, ByRef htIDTable As Hashtable) As Boolean
            ' Same file layout as the user files, but with box records. htIDTable maps each
            ' 1-based record position to the box's BoxID rather than a user name.
            Dim writer As StreamWriter = Nothing
            Dim IDCount As Integer = 0
            Dim fHead As PackageData.FileHeader
            Dim dHead As PackageData.DataHeader
            Try
                fHead = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dHead = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserBox)
                htIDTable = New Hashtable()

                writer = New StreamWriter(fileName, False)

                writer.WriteLine(fHead.GetLine)
                writer.WriteLine(dHead.GetLine)

                writer.WriteLine(Device.Box.CBoxInfo.GetPackageHeader())

                For Each oBoxInfo As Device.Box.CBoxInfo In _UserBoxList
                    ' Every box in the list is written; there is no filter, so record n always
                    ' corresponds to the nth box enumerated.
                    writer.WriteLine(normalizedForPackageData(oBoxInfo.GetPackageDataRecord()))

                    IDCount = IDCount + 1
                    htIDTable(IDCount) = oBoxInfo.BoxID
                Next

                writer.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not writer Is Nothing Then
                    Try
                        writer.Close()
                    Catch exClose As Exception
                    End Try
                    writer = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Extracts the DevRptSetPackageDataStatus element from an XML message and deserializes it
        ''' into an object. Returns Nothing when the element is absent or deserialization throws.
        ''' </summary>
        Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CDevRptSetPackageDataStatus
            Dim ID As CDevRptSetPackageDataStatus
            Dim oNode As XmlNode
            Dim oNsm As XmlNamespaceManager

            Dim oMessageDoc As XmlDocument = New XmlDocument
            ' With no resolver, the document does not fetch external resources referenced by the
            ' XML.
            oMessageDoc.XmlResolver = Nothing
            ' Parsing happens outside the Try, so malformed XML raises to the caller instead of
            ' returning Nothing.
            oMessageDoc.LoadXml(xmlMessage)
            oNsm = New XmlNamespaceManager(oMessageDoc.NameTable)
            oNsm.AddNamespace("m", MessageNamespace)

            Try
                ' The "m" prefix binds MessageNamespace, so the element is found at any depth only
                ' when it is in that namespace.
                oNode = oMessageDoc.SelectSingleNode("//m:DevRptSetPackageDataStatus", oNsm)

                ' A missing element leaves oNode as Nothing, and reading OuterXml then throws into
                ' the Catch below, producing Nothing.
                ID = CXmlSerializeUtility.GetDeserializedObject(oNode.OuterXml, GetType(CDevRptSetPackageDataStatus), MessageNamespace)

                Return ID
            Catch exNode As Exception
                oNode = Nothing
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copies fax display and per-line signal settings from the XML into the caller's
        ''' DeviceFaxSetting, overwriting only fields whose value is present. The object and its
        ''' DisplaySetting and Line1 to Line4 members must already exist, or the assignment throws.
        ''' </summary>
        Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As DataObjectV613.Device.AdminSetting.CDeviceFaxSetting) As Boolean
            Dim oNode As XmlNode
            Dim oNsm As XmlNamespaceManager

            Dim oMessageDoc As XmlDocument = New XmlDocument
            oMessageDoc.XmlResolver = Nothing
            oMessageDoc.LoadXml(xmlMessage)
            oNsm = New XmlNamespaceManager(oMessageDoc.NameTable)
            oNsm.AddNamespace("m", MessageNamespace)

            Try
                ' The paths here use no prefix, so they match only elements in no namespace; the
                ' registered "m" prefix is not used by this function.
                oNode = oMessageDoc.SelectSingleNode("//Fax")

                ' The Fax element acts only as a presence gate; the paths below search the whole
                ' document, not just beneath it.
                If oNode Is Nothing Then
                    Return False
                End If

                ' Each field is guarded by its text() node. An absent or empty element has no text
                ' node, so the existing value in DeviceFaxSetting is kept rather than cleared.
                If Not oMessageDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") Is Nothing Then
                    DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(oMessageDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") Is Nothing Then
                    DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(oMessageDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()") Is Nothing Then
                    DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(oMessageDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//DisplaySetting/Relay/text()") Is Nothing Then
                    DeviceFaxSetting.DisplaySetting.Relay = isNullStr(oMessageDoc.SelectSingleNode("//DisplaySetting/Relay/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()") Is Nothing Then
                    DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(oMessageDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//DisplaySetting/DialIn/text()") Is Nothing Then
                    DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(oMessageDoc.SelectSingleNode("//DisplaySetting/DialIn/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()") Is Nothing Then
                    DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(oMessageDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") Is Nothing Then
                    DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(oMessageDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()"))
                End If

                If Not oMessageDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then
                    DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(oMessageDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then
                    DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(oMessageDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then
                    DeviceFaxSetting.Line3.NetworkSetting.SignalDetectionMode = isNullStr(oMessageDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then
                    DeviceFaxSetting.Line4.NetworkSetting.SignalDetectionMode = isNullStr(oMessageDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()"))
                End If

                Return True
            Catch exNode As Exception
                ' The Catch returns nothing explicitly, so a Boolean function reaching End
                ' Function yields its default value, False. Fields assigned before the exception
                ' stay changed.
                oNode = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Fills the caller's custom pattern setting from an unprefixed PatternSetting element,
        ''' updating only the fields present as text. Returns False if PatternSetting is absent or
        ''' an assignment throws. Earlier assignments are kept in either case.
        ''' </summary>
        Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCustomPatternSetting As UserAuth.CAuthCustomPatternSetting) As Boolean
            Dim oNode As XmlNode
            Dim oNsm As XmlNamespaceManager

            Dim oMessageDoc As XmlDocument = New XmlDocument
            oMessageDoc.XmlResolver = Nothing
            oMessageDoc.LoadXml(xmlMessage)
            oNsm = New XmlNamespaceManager(oMessageDoc.NameTable)
            oNsm.AddNamespace("m", MessageNamespace)

            Try
                oNode = oMessageDoc.SelectSingleNode("//PatternSetting")

                If oNode Is Nothing Then
                    Return False
                End If

                ' The Select/Copy element feeds the ForCopy property, while Select/Scan feeds
                ' Scan.
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()") Is Nothing Then
                    AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()") Is Nothing Then
                    AuthCustomPatternSetting.SelectData.Scan = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()"))
                End If
                ' Custom1 to Custom3 each carry an independent Enable and Name, so one can be
                ' updated without touching the other.
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()") Is Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Enable = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()") Is Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Name = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()") Is Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Enable = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()") Is Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Name = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()") Is Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Enable = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()") Is Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Name = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()"))
                End If

                If Not oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()") Is Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Enable = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()") Is Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Name = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()") Is Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Enable = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()") Is Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Name = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()") Is Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Enable = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()"))
                End If
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()") Is Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Name = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()"))
                End If

                ' Read last; it sits directly under PatternSetting rather than under a Copy or
                ' Scan pattern group.
                If Not oMessageDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") Is Nothing Then
                    AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(oMessageDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))
                End If
                Return True
            Catch exNode As Exception
                oNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set byte array to CardAuthAttributeSetting Class data Object
        ''' </summary>
        ''' <param name="bConfig">byte array</param>
        ''' <param name="target">target CardAuthAttributeSetting data object</param>
        Public Shared Sub SetConfigString(bConfig As Byte(), target As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)
            ' A Nothing array returns early and leaves target untouched.
            Dim param As String
            If bConfig Is Nothing Then
                Return
            End If
            ' The array is passed ByRef and may be replaced by a shorter, rewritten copy.
            ' BinarySize and the Base64 text therefore describe the converted bytes, not the bytes
            ' the caller passed in.
            ConvertFeliCaPrivateOldFormat(bConfig)
            param = Convert.ToBase64String(bConfig)
            ' Stored as a decimal string of the byte count. For example, a 300-byte result gives
            ' "300" alongside 400 Base64 characters.
            target.FelicaPrivate.BinarySize = bConfig.Length.ToString()
            target.FelicaPrivate.LoadableDriverData = param
        End Sub

        ''' <summary>
        ''' Rewrites the blob only if it contains a block whose type byte is &amp;H34. The output
        ''' keeps the header and that block alone, discarding every other block. When no &amp;H34
        ''' block is found, bConfig is left exactly as given.
        ''' </summary>
        Private Shared Sub ConvertFeliCaPrivateOldFormat(ByRef bConfig() As Byte)
            Dim writer As IO.MemoryStream
            Dim Size As Byte
            Dim foundsize As Boolean = False
            Dim blockindex As Integer
            ' Two streams advance in step: reader consumes the input, and writer receives only the
            ' parts kept. Copy helpers move bytes to both, while Skip and ReadByte consume input
            ' only.
            Dim reader As New IO.MemoryStream(bConfig)
            writer = New IO.MemoryStream()
            ' Byte 19 holds a size that counts the first section including those 19 bytes and
            ' itself. With Size 32, another 12 bytes are copied, so the first 32 bytes are carried
            ' over unchanged.
            CopyBinary(reader, writer, 19)
            Size = ReadAndWriteByte(reader, writer)
            CopyBinary(reader, writer, Size - 20)

            ' Eight further bytes are copied, then the block count byte and three more bytes. The
            ' count is copied as read, even though other blocks may be dropped.
            CopyBinary(reader, writer, 8)
            blockindex = ReadAndWriteByte(reader, writer)

            CopyBinary(reader, writer, 3)

            ' Each block starts with a type byte that is consumed but not written. Known types are
            ' skipped by fixed or computed lengths. Any other type byte consumes only itself, so
            ' the next byte is read as the next block's type.
            For i As Integer = 0 To blockindex - 1
                Dim targetSize As Byte
                Dim addFlag As Byte
                Dim targetLength As Byte
                Dim LineNumber4 As Byte
                Dim LineNumber3 As Byte
                Dim TargetNumber As Byte
                Dim lengthType As Byte
                Dim blockCount As Byte
                Dim entryCount As Byte
                Dim optionFlag As Byte
                Dim optionCount As Byte
                Dim optionEntryCount As Byte
                Dim j As Integer
                Dim k As Integer
                Dim l As Integer
                Dim m As Integer
                targetSize = ReadByte(reader)

                Select Case targetSize
                    ' The fixed skip lengths count the bytes after the type byte. For example,
                    ' these types occupy 16 bytes in total.
                    Case &H10S, &H32S, &H33S
                        SkipBinary(reader, 15)
                    Case &H11S, &H72S
                        SkipBinary(reader, 63)
                    ' One flag byte selects the remaining length: 127 bytes when the flag is 1,
                    ' otherwise 219.
                    Case &H31S
                        addFlag = ReadByte(reader)
                        If addFlag = 1 Then
                            SkipBinary(reader, 127)
                        Else
                            SkipBinary(reader, 219)
                        End If
                    ' A variable-length block that is skipped entirely. Its byte counts are read
                    ' only to know how far to move.
                    Case &H30S
                        targetLength = ReadByte(reader)
                        SkipBinary(reader, 1)
                        ' A zero structure count means the block ends right after this byte.
                        LineNumber4 = ReadByte(reader) '構造体の数
                        If LineNumber4 <> 0 Then
                            SkipBinary(reader, 2)
                            LineNumber3 = ReadByte(reader)
                            For j = 0 To LineNumber3 - 1
                                SkipBinary(reader, 1)
                                TargetNumber = ReadByte(reader)
                                If targetLength = 1 Then
                                    ' Each group spans 40 or 56 bytes per target, plus 2. For
                                    ' example, length 1 with 3 targets skips 122 bytes after the
                                    ' count byte.
                                    SkipBinary(reader, 40 * TargetNumber + 2)
                                Else
                                    SkipBinary(reader, 56 * TargetNumber + 2)
                                End If
                            Next

                            SkipBinary(reader, 1)
                        End If
                    ' The kept block. Its type byte must be written explicitly because the loop
                    ' consumed it without copying.
                    Case &H34S
                        foundsize = True
                        WriteByte(writer, targetSize)
                        lengthType = ReadAndWriteByte(reader, writer)
                        CopyBinary(reader, writer, 1)
                        blockCount = ReadAndWriteByte(reader, writer)
                        For j = 0 To blockCount - 1
                            CopyBinary(reader, writer, 2)
                            CopyBinary(reader, writer, 1)
                            entryCount = ReadAndWriteByte(reader, writer)
                            For k = 0 To entryCount - 1
                                CopyBinary(reader, writer, 40)
                                ' When lengthType is not 1, each input entry is 56 bytes and only
                                ' the first 40 survive. For example, 3 entries take 168 input
                                ' bytes and produce 120 output bytes, so the kept block ends up in
                                ' the 40-byte layout.
                                If lengthType <> 1 Then
                                    SkipBinary(reader, 16)
                                End If
                            Next
                            CopyBinary(reader, writer, 2)
                            CopyBinary(reader, writer, 1)
                            optionFlag = ReadAndWriteByte(reader, writer)
                            ' The option section exists only when its flag byte is nonzero, and
                            ' its entries are trimmed the same way as the main entries.
                            If optionFlag <> 0 Then
                                CopyBinary(reader, writer, 2)
                                optionCount = ReadAndWriteByte(reader, writer)
                                For l = 0 To optionCount - 1
                                    CopyBinary(reader, writer, 1)
                                    optionEntryCount = ReadAndWriteByte(reader, writer)
                                    For m = 0 To optionEntryCount - 1
                                        CopyBinary(reader, writer, 40)
                                        If lengthType <> 1 Then
                                            SkipBinary(reader, 16)
                                        End If
                                    Next
                                    CopyBinary(reader, writer, 2)
                                Next
                                CopyBinary(reader, writer, 1)
                            End If
                        Next
                End Select
                ' Stops at the first &H34 block; any blocks after it are neither read nor written.
                If foundsize Then
                    Exit For
                End If
            Next

            If foundsize Then
                ' The ByRef array is resized to the output length and filled from the start of
                ' writer, so the caller sees only the rewritten bytes.
                Array.Resize(bConfig, CInt(writer.Length))
                writer.Seek(0, SeekOrigin.Begin)
                writer.Read(bConfig, 0, CInt(writer.Length))
            End If

        End Sub

        Private Shared Sub CopyBinary(ByRef source As IO.MemoryStream, ByRef dest As IO.MemoryStream, ByVal len As Integer)
            ' The buffer has one slot more than len, because VB array bounds are inclusive; only
            ' len bytes are read and written.
            Dim buf(len) As Byte
            source.Read(buf, 0, len)
            dest.Write(buf, 0, len)
        End Sub
        Private Shared Sub SkipBinary(ByRef source As IO.MemoryStream, ByVal len As Integer)
            ' Seeking moves past bytes without copying them. A MemoryStream allows positions
            ' beyond its end, where later reads find no data.
            source.Seek(len, SeekOrigin.Current)
        End Sub
        Private Shared Function ReadAndWriteByte(ByRef source As IO.MemoryStream, ByRef dest As IO.MemoryStream) As Byte
            ' Stream.ReadByte returns -1 at end of stream, which the conversion to Byte rejects
            ' with an OverflowException that propagates out of SetConfigString.
            Dim data As Byte = CType(source.ReadByte(), Byte)
            dest.WriteByte(data)
            Return data
        End Function
        Private Shared Function ReadByte(ByRef source As IO.MemoryStream) As Byte
            ' Consumes one input byte without echoing it, so the caller decides whether to keep
            ' it. The same end-of-stream overflow applies here.
            Return CType(source.ReadByte(), Byte)
        End Function
        Private Shared Sub WriteByte(ByRef dest As IO.MemoryStream, ByVal data As Byte)
            dest.WriteByte(data)
        End Sub

        ''' <summary>
        ''' Set config ,element or attribute value to CardAuthAttributeSetting Class data Object
        ''' </summary>
        ''' <param name="config">config key value</param>
        ''' <param name="target">target CardAuthAttributeSetting data object</param>
        Public Overloads Shared Sub SetConfigToCardAuthAttributeSetting(config As Dictionary(Of String, String), target As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)
            '<CardAuthB:HidIClass>
            If (config.ContainsKey("IDLENGTH")) Then
                ' Copies only keys present in the dictionary; an absent key leaves the target's
                ' value as it was. Lookups use the dictionary's own comparer.
                target.HidIClass.IdLength = config("IDLENGTH")
            End If


            '<CardAuthB:Ssfc>
            If (config.ContainsKey("AREA")) Then
                target.Ssfc.AreaNo = config("AREA")
            End If
            If (config.ContainsKey("BUILDING")) Then
                target.Ssfc.BuildingrNo = config("BUILDING")
            End If
            If (config.ContainsKey("COMPANY")) Then
                target.Ssfc.CompanyCode = config("COMPANY")
            End If
            If (config.ContainsKey("FLOOR")) Then
                target.Ssfc.FloorNo = config("FLOOR")
            End If
            If (config.ContainsKey("ROOM")) Then
                target.Ssfc.RoomNo = config("ROOM")
            End If
            If (config.ContainsKey("SECURITYLEVEL")) Then
                target.Ssfc.SecurityLevel = config("SECURITYLEVEL")
            End If
            '<CardAuthB:DiscriminationCodeList>
            If (config.ContainsKey("CODE01")) Then
                ' The ten discrimination code slots are created only when the list is Nothing or
                ' empty. An existing non-empty list must already hold enough entries for the
                ' highest CODE key given, or the indexed assignment throws.
                If (target.Ssfc.DiscriminationCodeList Is Nothing) OrElse (target.Ssfc.DiscriminationCodeList.Count = 0) Then
                    If target.Ssfc.DiscriminationCodeList Is Nothing Then
                        target.Ssfc.DiscriminationCodeList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeList()
                    End If
                    ' Ten empty entries are added, one per key from CODE01 to CODE10, so indexes 0
                    ' to 9 are valid afterward.
                    For i As Integer = 0 To 9 Step 1
                        target.Ssfc.DiscriminationCodeList.Add(New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf())
                    Next
                End If
                target.Ssfc.DiscriminationCodeList(0).DiscriminationCode = config("CODE01")
                ' CODE02 to CODE10 are read only inside the CODE01 branch; without CODE01, all
                ' other code keys are ignored.
                If (config.ContainsKey("CODE02")) Then
                    target.Ssfc.DiscriminationCodeList(1).DiscriminationCode = config("CODE02")
                End If
                If (config.ContainsKey("CODE03")) Then
                    target.Ssfc.DiscriminationCodeList(2).DiscriminationCode = config("CODE03")
                End If
                If (config.ContainsKey("CODE04")) Then
                    target.Ssfc.DiscriminationCodeList(3).DiscriminationCode = config("CODE04")
                End If
                If (config.ContainsKey("CODE05")) Then
                    target.Ssfc.DiscriminationCodeList(4).DiscriminationCode = config("CODE05")
                End If
                If (config.ContainsKey("CODE06")) Then
                    target.Ssfc.DiscriminationCodeList(5).DiscriminationCode = config("CODE06")
                End If
                If (config.ContainsKey("CODE07")) Then
                    target.Ssfc.DiscriminationCodeList(6).DiscriminationCode = config("CODE07")
                End If
                If (config.ContainsKey("CODE08")) Then
                    target.Ssfc.DiscriminationCodeList(7).DiscriminationCode = config("CODE08")
                End If
                If (config.ContainsKey("CODE09")) Then
                    target.Ssfc.DiscriminationCodeList(8).DiscriminationCode = config("CODE09")
                End If
                If (config.ContainsKey("CODE10")) Then
                    target.Ssfc.DiscriminationCodeList(9).DiscriminationCode = config("CODE10")
                End If
            End If

        End Sub

    End Class
End Namespace
