' Writes package files that list users, authentication data or boxes, and parses device XML
' replies into status, fax and panel-pattern setting objects. It also applies card reader
' configuration to a card authentication setting and builds an Android panel network XML fragment.
' The three Make methods share one layout: a file header, a data header, a column header line, one
' record per item and a closing "@End" line. While writing, they fill a table that maps each
' record's 1-based position to the user name or box ID it came from. The XML readers load the
' message into an XmlDocument and copy only the values they find, so the caller's objects keep
' their earlier values for anything missing. SetConfigString passes the FeliCa configuration bytes
' through ConvertFeliCaPrivateOldFormat, which rebuilds the buffer with the stream helpers when it
' meets a type-52 card entry, and then stores the result as Base64 with its byte count.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Writes a UserAuth package listing only users whose EditFlag is Deleted, returning True
        ''' once all lines are written and False if any step throws. htIDTable is replaced by a new
        ''' table keyed by record number. For example, with three users of which the second and
        ''' third are deleted, the file gets two records and the table maps 1 and 2 to those two
        ''' user names.
        ''' </summary>
        Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, _
                                        ByVal inProductName As String, _
                                        ByVal fileName As String, _
                                        ByVal oUserInfoCollection As CUserInfoCollection, _
                                        ByRef htIDTable As Hashtable) As Boolean

            Dim fw As StreamWriter = Nothing
            Dim fileHeader As PackageData.FileHeader
            Dim dataHeader As PackageData.DataHeader
            Dim lineCount As Integer = 0

            Try

                fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)
                ' The table is created before the file is opened, so after a failure the caller
                ' still gets a table, holding entries for the records written up to that point.
                htIDTable = New Hashtable()

                ' Passing False for append overwrites any existing file at fileName rather than
                ' adding to it.
                fw = New StreamWriter(fileName, False)
                fw.WriteLine(fileHeader.GetLine())
                fw.WriteLine(dataHeader.GetLine())
                ' The column header line is written once before any record, and its columns come
                ' from CUserInfo, the same class that formats each record below.
                fw.WriteLine(CUserInfo.GetPackageHeader(False))
                For Each _UserInfo As CUserInfo In oUserInfoCollection
                    If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        fw.WriteLine(normalizedForPackageData(_UserInfo.GetPackageDataRecord(False, False)))
                        ' lineCount counts records only, not the three header lines, so the first
                        ' record written gets key 1.
                        lineCount += 1
                        htIDTable(lineCount) = _UserInfo.AuthUserSetting.UserName
                    End If
                Next
                ' The closing "@End" line is written only when every record was written without an
                ' exception.
                fw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False
            Finally
                ' The writer is closed in Finally on both the success and failure paths, and
                ' errors from Close are swallowed so they cannot replace the return value already
                ' chosen.
                If fw IsNot Nothing Then
                    Try
                        fw.Close()
                    Catch ex As Exception
                    End Try
                    fw = Nothing
                End If
            End Try
        End Function


        ''' <summary>
        ''' Writes an AuthData package with one record for every user in the collection, with no
        ''' filter on EditFlag. It fills htIDTable the same way as the user package, mapping record
        ''' numbers from 1 to user names.
        ''' </summary>
        Public Shared Function MakeAuthDataPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, _
                                        ByVal inProductName As String, _
                                        ByVal fileName As String, _
                                        ByVal oUserInfoCollection As CUserInfoCollection, _
                                        ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, _
                                        ByVal bioType As String, _
                                        ByRef htIDTable As Hashtable) As Boolean

            Dim fw As StreamWriter = Nothing
            Dim fileHeader As PackageData.FileHeader
            Dim dataHeader As PackageData.DataHeader
            Dim lineCount As Integer = 0
            ' The label defaults to "CardAuth" and becomes "BiometricAuth" only for the BIOMETRIC
            ' device type, so every other enum value keeps the card label.
            Dim authDataType As String = "CardAuth"
            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC Then
                authDataType = "BiometricAuth"
            End If

            Try

                fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' The AuthData data type in this header is what sets this file apart from the
                ' UserAuth package, which is built from the same file header.
                dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)
                htIDTable = New Hashtable()

                fw = New StreamWriter(fileName, False)
                fw.WriteLine(fileHeader.GetLine())
                fw.WriteLine(dataHeader.GetLine())
                fw.WriteLine(CUserInfo.GetAuthDataPackageHeader(False))
                For Each _UserInfo As CUserInfo In oUserInfoCollection
                    ' Each record receives the same label, device auth type and bioType, so all
                    ' users in one file share those three values.
                    fw.WriteLine(normalizedForPackageData(_UserInfo.GetAuthDataPackageDataRecord(authDataType, deviceAuthType, bioType, False)))
                    lineCount += 1
                    htIDTable(lineCount) = _UserInfo.AuthUserSetting.UserName
                Next
                fw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False
            Finally
                If fw IsNot Nothing Then
                    Try
                        fw.Close()
                    Catch ex As Exception
                    End Try
                    fw = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' Writes a UserBox package with one record per box in the list. Here htIDTable maps record
        ''' numbers to BoxID rather than user names, so a reader of the table must know which
        ''' package produced it.
        ''' </summary>
        Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, ByVal OapMinor As String, _
                                    ByVal inProductName As String, _
                                    ByVal fileName As String, _
                                    ByVal _UserBoxList As CUserBoxList, _
                                    ByRef htIDTable As Hashtable) As Boolean

            Dim fw As StreamWriter = Nothing
            Dim fileHeader As PackageData.FileHeader
            Dim dataHeader As PackageData.DataHeader
            Dim lineCount As Integer = 0

            Try

                fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserBox)
                htIDTable = New Hashtable()

                fw = New StreamWriter(fileName, False)
                fw.WriteLine(fileHeader.GetLine())
                fw.WriteLine(dataHeader.GetLine())
                fw.WriteLine(CBoxInfo.GetPackageHeader())
                For Each _BoxInfo As CBoxInfo In _UserBoxList
                    fw.WriteLine(normalizedForPackageData(_BoxInfo.GetPackageDataRecord()))
                    lineCount += 1
                    htIDTable(lineCount) = _BoxInfo.BoxID
                Next
                fw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False
            Finally
                If fw IsNot Nothing Then
                    Try
                        fw.Close()
                    Catch ex As Exception
                    End Try
                    fw = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Returns the deserialized DevRptSetPackageDataStatus element, or Nothing when that
        ''' element is missing or cannot be deserialized.
        ''' </summary>
        Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CDevRptSetPackageDataStatus
            Dim m_config As CDevRptSetPackageDataStatus
            Dim m_xmlDoc As New XmlDocument()
            ' LoadXml sits outside the Try, so malformed XML raises an XmlException to the caller
            ' instead of producing Nothing.
            m_xmlDoc.LoadXml(xmlMessage)

            Dim nsMana As New XmlNamespaceManager(m_xmlDoc.NameTable)
            ' The "m" prefix binds the element name in the query below to MessageNamespace.
            ' Without it, an element in that namespace would not match the prefixed path.
            nsMana.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                ' "//" finds the first matching element anywhere in the document. If none exists,
                ' node is Nothing and reading OuterXml below throws, which the Catch turns into a
                ' Nothing result.
                node = m_xmlDoc.SelectSingleNode("//m:DevRptSetPackageDataStatus", nsMana)

                ' Only that element's own markup is deserialized, under the same namespace, so
                ' content outside it plays no part in the result.
                m_config = CType(CXmlSerializeUtility.GetDeserializedObject(node.OuterXml, GetType(CDevRptSetPackageDataStatus), MessageNamespace), CDevRptSetPackageDataStatus)
            Catch ex As Exception
                m_config = Nothing
            End Try

            Return m_config
        End Function

        ''' <summary>
        ''' Copies fax settings from the XML message into DeviceFaxSetting in place, and returns
        ''' False when the message has no Fax element.
        ''' </summary>
        Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As CDeviceFaxSetting) As Boolean

            Dim m_xmlDoc As New XmlDocument()
            m_xmlDoc.LoadXml(xmlMessage)

            Dim nsMana As New XmlNamespaceManager(m_xmlDoc.NameTable)
            nsMana.AddNamespace("m", MessageNamespace)

            Try
                ' These paths carry no prefix, so under XPath 1.0 rules they match only elements
                ' in no namespace. A message whose elements sit in a default namespace therefore
                ' finds no Fax and returns False.
                If m_xmlDoc.SelectSingleNode("//Fax") Is Nothing Then
                    Return False
                End If

                ' Each value is read through its text() node, so an absent or empty element yields
                ' Nothing and leaves the current value untouched; a message carrying only
                ' RejectCalls changes that field alone. Each "//" path matches the first such
                ' element anywhere in the document, not only inside Fax.
                If m_xmlDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(m_xmlDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(m_xmlDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(m_xmlDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//DisplaySetting/Relay/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.Relay = isNullStr(m_xmlDoc.SelectSingleNode("//DisplaySetting/Relay/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(m_xmlDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//DisplaySetting/DialIn/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(m_xmlDoc.SelectSingleNode("//DisplaySetting/DialIn/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(m_xmlDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(m_xmlDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()"))
                End If
                ' The four lines are read the same way, one path per line object. Each Line object
                ' must already exist on DeviceFaxSetting, or the assignment throws and control
                ' leaves the Try.
                If m_xmlDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(m_xmlDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(m_xmlDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line3.NetworkSetting.SignalDetectionMode = isNullStr(m_xmlDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line4.NetworkSetting.SignalDetectionMode = isNullStr(m_xmlDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()"))
                End If

                ' This is reached only when every lookup succeeds. If an assignment throws, the
                ' empty Catch lets the function end without a Return, which in Visual Basic yields
                ' the default False, and fields set before the failure keep their new values.
                Return True
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' Copies the copy and scan custom pattern choices from the XML message into
        ''' AuthCustomPatternSetting in place. Returns False when there is no PatternSetting element
        ''' or when an assignment throws.
        ''' </summary>
        Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCustomPatternSetting As CAuthCustomPatternSetting) As Boolean

            Dim m_xmlDoc As New XmlDocument()
            m_xmlDoc.LoadXml(xmlMessage)

            Dim nsMana As New XmlNamespaceManager(m_xmlDoc.NameTable)
            nsMana.AddNamespace("m", MessageNamespace)

            Try
                If m_xmlDoc.SelectSingleNode("//PatternSetting") Is Nothing Then
                    Return False
                End If

                ' The fax reader's rules apply here too: only text-bearing elements overwrite, and
                ' unprefixed paths match only elements in no namespace. The Copy element is stored
                ' in SelectData.ForCopy, while Scan maps to a field of the same name.
                If m_xmlDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.SelectData.Scan = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()"))
                End If

                ' Each of the three custom slots has its Enable and Name read separately, so a
                ' message can rename a slot without touching its enable flag.
                If m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Enable = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Name = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Enable = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Name = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Enable = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Name = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()"))
                End If

                If m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Enable = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Name = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Enable = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Name = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Enable = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()"))
                End If
                If m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Name = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()"))
                End If

                If m_xmlDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(m_xmlDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))
                End If

                Return True
            Catch ex As Exception
                ' Assignments made before the exception are not rolled back, so a False result can
                ' still leave the target partly updated.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sets the FeliCa private configuration of the card authentication setting.
        ''' </summary>
        ''' <param name="bConfig">configuration binary</param>
        ''' <param name="target">card authentication setting</param>
        ''' <remarks></remarks>
        Public Shared Sub SetConfigString(ByVal bConfig As Byte(), ByVal target As CCardAuthAttributeSetting)
            ' A Nothing config leaves both target fields as they were.
            If bConfig IsNot Nothing Then
                ' The conversion may swap in a rebuilt, shorter array. Because it takes bConfig
                ' ByRef, this local variable sees the new array, so the length and Base64 text
                ' below describe the converted bytes, not the caller's original array.
                ConvertFeliCaPrivateOldFormat(bConfig)
                Dim ConfigString As String = Convert.ToBase64String(bConfig)

                ' BinarySize is the byte count as a decimal string; for example, a 30-byte config
                ' gives "30" and a 40-character Base64 string.
                target.FelicaPrivate.BinarySize = bConfig.Length.ToString()
                target.FelicaPrivate.LoadableDriverData = ConfigString
            End If
        End Sub


        ''' <summary>
        ''' Walks the FeliCa config layout and, on finding a type-52 card entry, replaces bConfig
        ''' with a rebuilt copy; if no such entry appears, bConfig is left untouched. The source and
        ''' destination advance together only while bytes are copied, and skips move the source
        ''' alone.
        ''' </summary>
        Private Shared Sub ConvertFeliCaPrivateOldFormat(ByRef bConfig As Byte())
            Dim _bOldFormat As Boolean = False
            Dim _Source As New MemoryStream(bConfig)
            Dim _Dest As New MemoryStream
            ' The first 19 bytes go through unchanged, and the 20th byte, at offset 19, sets where
            ' the next fixed block starts.
            CopyBinary(_Source, _Dest, 19)
            Dim __byte20 As Byte = ReadAndWriteByte(_Source, _Dest)
            ' __byte20 - 20 further bytes come before the 8-byte block. With __byte20 = 20 nothing
            ' is copied here, and the entry count lands at offset 28, the 29th byte.
            CopyBinary(_Source, _Dest, __byte20 - 20)
            CopyBinary(_Source, _Dest, 8)
            ' __byte29 is the number of card entries to walk, and three more fixed bytes precede
            ' the first entry.
            Dim __byte29 As Byte = ReadAndWriteByte(_Source, _Dest)
            CopyBinary(_Source, _Dest, 3)

            ' Each entry starts with a type byte, and the Select only moves the source past
            ' entries that are not type 52, writing nothing for them. A type byte not listed skips
            ' nothing, so the next byte is then read as the following entry's type.
            For i As Integer = 0 To __byte29 - 1
                Dim _CardInfo As Byte = ReadByte(_Source)
                Select Case _CardInfo
                    ' Types 16, 50 and 51 are fixed at 16 bytes including the type byte, and types
                    ' 17 and 114 at 64 bytes.
                    Case 16, 50, 51
                        SkipBinary(_Source, 15)
                    Case 17, 114
                        SkipBinary(_Source, 63)
                    Case 49
                        ' Type 49 has a variant byte: 1 means 127 further bytes, and any other
                        ' value means 219.
                        If ReadByte(_Source) = 1 Then
                            SkipBinary(_Source, 127)
                        Else
                            SkipBinary(_Source, 219)
                        End If
                    ' Type 48 is variable in size: after a mode byte and one more byte, a nonzero
                    ' flag byte brings two bytes, a group count and then the groups.
                    Case 48
                        ' SSFC
                        Dim _SSFCMode As Byte = ReadByte(_Source)
                        SkipBinary(_Source, 1)
                        ' With a zero flag the entry ends here, three bytes after its type byte.
                        If ReadByte(_Source) <> 0 Then
                            SkipBinary(_Source, 2)
                            For j As Integer = 0 To ReadByte(_Source) - 1
                                SkipBinary(_Source, 1)
                                Dim _byte7 As Byte = ReadByte(_Source)
                                If _SSFCMode = 1 Then
                                    ' Each group holds one byte, a record count n, then n records
                                    ' and two trailing bytes, with records of 40 bytes in mode 1
                                    ' and 56 otherwise. So n = 2 skips 82 bytes in mode 1 and 114
                                    ' in any other mode.
                                    SkipBinary(_Source, 40 * _byte7 + 2)
                                Else
                                    SkipBinary(_Source, 56 * _byte7 + 2)
                                End If
                            Next
                            SkipBinary(_Source, 1)
                        End If
                    ' Type 52 is the only entry copied to the destination. Its type byte is
                    ' written by hand because ReadByte consumed it without writing. Its layout
                    ' mirrors type 48, and when its mode byte is not 1, the 16 bytes after each
                    ' 40-byte record are dropped, turning 56-byte records into 40-byte ones.
                    Case 52
                        ' SSFC OUT
                        _bOldFormat = True
                        WriteByte(_Dest, _CardInfo)
                        Dim _SSFCOutMode As Byte = ReadAndWriteByte(_Source, _Dest)
                        CopyBinary(_Source, _Dest, 1)
                        ' Counts are read and written in one step, so the destination keeps the
                        ' same counts and only the record bodies shrink.
                        For j As Integer = 0 To ReadAndWriteByte(_Source, _Dest) - 1 '[byte40]
                            CopyBinary(_Source, _Dest, 2)
                            CopyBinary(_Source, _Dest, 1)
                            For k As Integer = 0 To ReadAndWriteByte(_Source, _Dest) - 1  '[byte43]
                                ' With a mode of 2 and a record count of 3, the source spends 3 ×
                                ' 56 = 168 bytes on these records and the destination receives 3 ×
                                ' 40 = 120.
                                CopyBinary(_Source, _Dest, 40)
                                If _SSFCOutMode <> 1 Then SkipBinary(_Source, 16)
                            Next
                            CopyBinary(_Source, _Dest, 2)
                            CopyBinary(_Source, _Dest, 1)
                            ' A nonzero flag brings a nested set of groups that follows the same
                            ' 40-byte record rule. With a zero flag, this group ends right after
                            ' its flag byte.
                            If ReadAndWriteByte(_Source, _Dest) <> 0 Then
                                CopyBinary(_Source, _Dest, 2)
                                For k As Integer = 0 To ReadAndWriteByte(_Source, _Dest) - 1 '[byte51]
                                    CopyBinary(_Source, _Dest, 1)
                                    For l As Integer = 0 To ReadAndWriteByte(_Source, _Dest) - 1 '[byte53]
                                        CopyBinary(_Source, _Dest, 40)
                                        If _SSFCOutMode <> 1 Then SkipBinary(_Source, 16)
                                    Next
                                    CopyBinary(_Source, _Dest, 2)
                                Next
                                CopyBinary(_Source, _Dest, 1)
                            End If
                        Next
                End Select
                ' The loop stops right after the type-52 entry, so any entries after it are
                ' neither read nor copied.
                If _bOldFormat = True Then
                    Exit For
                End If
            Next
            ' Only this path changes bConfig: the array is resized to the destination's length and
            ' refilled from its start. The result holds the copied header followed by the type-52
            ' entry alone, because earlier entries were skipped without being written.
            If _bOldFormat = True Then
                ReDim Preserve bConfig(CInt(_Dest.Length) - 1)
                _Dest.Seek(0, SeekOrigin.Begin)
                _Dest.Read(bConfig, 0, CInt(_Dest.Length))
            End If
        End Sub

        ''' <summary>
        ''' Moves len bytes from the source's current position to the destination. _buf is declared
        ''' with upper bound len, giving len + 1 elements, of which only the first len are used.
        ''' </summary>
        Private Shared Sub CopyBinary(ByRef source As MemoryStream, ByRef dest As MemoryStream, ByVal len As Integer)
            Dim _buf(len) As Byte
            source.Read(_buf, 0, len)
            dest.Write(_buf, 0, len)
        End Sub
        ''' <summary>
        ''' Seeking from the current position advances the source without writing, which is how
        ''' entries are left out of the rebuilt buffer.
        ''' </summary>
        Private Shared Sub SkipBinary(ByRef source As MemoryStream, ByVal len As Integer)
            source.Seek(len, SeekOrigin.Current)
        End Sub
        ''' <summary>
        ''' MemoryStream.ReadByte returns -1 at the end of the stream, and converting -1 to Byte
        ''' throws OverflowException under default integer checks. So a config shorter than its
        ''' layout claims raises out of the conversion instead of ending quietly; ReadByte below
        ''' behaves the same way.
        ''' </summary>
        Private Shared Function ReadAndWriteByte(ByRef source As MemoryStream, ByRef dest As MemoryStream) As Byte
            Dim __byteX As Byte = CType(source.ReadByte, Byte)
            dest.WriteByte(__byteX)
            Return __byteX
        End Function
        Private Shared Function ReadByte(ByRef source As MemoryStream) As Byte
            Dim __byteX As Byte = CType(source.ReadByte, Byte)
            Return __byteX
        End Function
        Private Shared Sub WriteByte(ByRef dest As MemoryStream, ByVal data As Byte)
            dest.WriteByte(data)
        End Sub

        ''' <summary>
        ''' Applies the card authentication settings from the device config.
        ''' </summary>
        ''' <param name="config">from Device</param>
        ''' <param name="target">current setting</param>
        ''' <remarks>setting for every other device: Settings of CardAuth from Device config.</remarks>
        Public Shared Sub SetConfigToCardAuthAttributeSetting(ByVal config As Dictionary(Of String, String), ByVal target As CCardAuthAttributeSetting)
            ' Each key that is present overwrites one target field with its string as given, and
            ' absent keys leave their fields unchanged. IDLENGTH goes to the HID iClass setting
            ' and the other keys to the SSFC setting.
            If config.ContainsKey("IDLENGTH") Then
                target.HidIClass.IdLength = config("IDLENGTH")
            End If
            If config.ContainsKey("AREA") Then
                target.Ssfc.AreaNo = config("AREA")
            End If
            If config.ContainsKey("BUILDING") Then
                target.Ssfc.BuildingrNo = config("BUILDING")
            End If
            If config.ContainsKey("COMPANY") Then
                target.Ssfc.CompanyCode = config("COMPANY")
            End If
            If config.ContainsKey("FLOOR") Then
                target.Ssfc.FloorNo = config("FLOOR")
            End If
            If config.ContainsKey("ROOM") Then
                target.Ssfc.RoomNo = config("ROOM")
            End If
            If config.ContainsKey("SECURITYLEVEL") Then
                target.Ssfc.SecurityLevel = config("SECURITYLEVEL")
            End If
            ' CODE01 gates all ten codes: without it, CODE02 to CODE10 are ignored even when
            ' present.
            If config.ContainsKey("CODE01") Then
                ' A missing or empty list gets ten blank entries so that indexes 0 to 9 exist,
                ' while a list that already has entries is used as it is.
                If target.Ssfc.DiscriminationCodeList Is Nothing OrElse target.Ssfc.DiscriminationCodeList.Count = 0 Then
                    If target.Ssfc.DiscriminationCodeList Is Nothing Then
                        target.Ssfc.DiscriminationCodeList = New CDiscriminationCodeList
                    End If
                    For i As Integer = 0 To 9
                        target.Ssfc.DiscriminationCodeList.Add(New CDiscriminationCodeinf)
                    Next
                End If
                ' CODEnn goes to index nn - 1. For example, with only CODE01 and CODE03 present
                ' and an empty list, ten entries are created and only indexes 0 and 2 receive
                ' codes.
                target.Ssfc.DiscriminationCodeList(0).DiscriminationCode = config("CODE01")
                If config.ContainsKey("CODE02") Then
                    target.Ssfc.DiscriminationCodeList(1).DiscriminationCode = config("CODE02")
                End If
                If config.ContainsKey("CODE03") Then
                    target.Ssfc.DiscriminationCodeList(2).DiscriminationCode = config("CODE03")
                End If
                If config.ContainsKey("CODE04") Then
                    target.Ssfc.DiscriminationCodeList(3).DiscriminationCode = config("CODE04")
                End If
                If config.ContainsKey("CODE05") Then
                    target.Ssfc.DiscriminationCodeList(4).DiscriminationCode = config("CODE05")
                End If
                If config.ContainsKey("CODE06") Then
                    target.Ssfc.DiscriminationCodeList(5).DiscriminationCode = config("CODE06")
                End If
                If config.ContainsKey("CODE07") Then
                    target.Ssfc.DiscriminationCodeList(6).DiscriminationCode = config("CODE07")
                End If
                If config.ContainsKey("CODE08") Then
                    target.Ssfc.DiscriminationCodeList(7).DiscriminationCode = config("CODE08")
                End If
                If config.ContainsKey("CODE09") Then
                    target.Ssfc.DiscriminationCodeList(8).DiscriminationCode = config("CODE09")
                End If
                If config.ContainsKey("CODE10") Then
                    target.Ssfc.DiscriminationCodeList(9).DiscriminationCode = config("CODE10")
                End If
            End If
        End Sub

        ''' <summary>
        ''' Builds a Network XML fragment string holding the Pswc enable flag and the Android panel
        ''' settings, with the elements in a fixed order.
        ''' </summary>
        Public Shared Function GetPermanentSettingAndroidPanelMessage(ByVal AndroidPanel As CAndroidPanel, ByVal PswcEnable As String, ByVal MessageNamespace As String) As String
            Dim m_stringBuilder As New StringBuilder
            m_stringBuilder.Append("<Network>")
            ' PswcEnable is inserted without passing through ToSafeHtml, unlike the panel values
            ' below, so it must already be valid element text.
            m_stringBuilder.Append(String.Format("<Pswc><Enable>{0}</Enable></Pswc>", PswcEnable))
            m_stringBuilder.Append("<AndroidPanel>")
            m_stringBuilder.Append(String.Format("<DisplayMethod>{0}</DisplayMethod>", ToSafeHtml(AndroidPanel.DisplayMethod)))
            m_stringBuilder.Append(String.Format("<ConnectionTimeout>{0}</ConnectionTimeout>", ToSafeHtml(AndroidPanel.ConnectionTimeout)))
            m_stringBuilder.Append(String.Format("<AllowConnection>{0}</AllowConnection>", ToSafeHtml(AndroidPanel.AllowConnection)))
            m_stringBuilder.Append(String.Format("<ContinuedOperationCheckDisplay>{0}</ContinuedOperationCheckDisplay>", ToSafeHtml(AndroidPanel.ContinuedOperationCheckDisplay)))
            m_stringBuilder.Append(String.Format("<RemoteKeyboard>{0}</RemoteKeyboard>", ToSafeHtml(AndroidPanel.RemoteKeyboard)))
            m_stringBuilder.Append(String.Format("<ConnectConfirmationScreen>{0}</ConnectConfirmationScreen>", ToSafeHtml(AndroidPanel.ConnectConfirmationScreen)))
            m_stringBuilder.Append(String.Format("<AddressBookCollaboration>{0}</AddressBookCollaboration>", ToSafeHtml(AndroidPanel.AddressBookCollaboration)))
            m_stringBuilder.Append(String.Format("<ScanToAndroid>{0}</ScanToAndroid>", ToSafeHtml(AndroidPanel.ScanToAndroid)))
            m_stringBuilder.Append(String.Format("<PreferredBootMode>{0}</PreferredBootMode>", ToSafeHtml(AndroidPanel.PreferredBootMode)))

            ' KeyboardLink and AddressLink carry the same three child element names, and only the
            ' enclosing element tells them apart. Both sub-objects must be non-null, or the
            ' property access throws.
            m_stringBuilder.Append("<KeyboardLink>")
            m_stringBuilder.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.KeyboardLink.Connectionlimit)))
            m_stringBuilder.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.KeyboardLink.Nfc)))
            m_stringBuilder.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.KeyboardLink.BluetoothLe)))
            m_stringBuilder.Append("</KeyboardLink>")

            m_stringBuilder.Append("<AddressLink>")
            m_stringBuilder.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.AddressLink.Connectionlimit)))
            m_stringBuilder.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.AddressLink.Nfc)))
            m_stringBuilder.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.AddressLink.BluetoothLe)))
            m_stringBuilder.Append("</AddressLink>")

            m_stringBuilder.Append("</AndroidPanel>")
            m_stringBuilder.Append("</Network>")

            Return m_stringBuilder.ToString()

        End Function

    End Class
End Namespace
