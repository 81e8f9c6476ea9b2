' Moves address-book and user-authentication data between device data objects and files. The Set
' methods read a certificate or photo file of at most 8192 bytes, plus values from an XML message,
' into an abbreviation or program-key object. SetProgramPageNameInf rebuilds a page-name list from
' XML. The Make methods write either raw attachment bytes or a line-based package file. Each
' package writer emits a file header line, a data-type header line, a column header line, one
' normalized record per selected item, then "@End", and fills a ByRef Hashtable keyed by a number
' per written item. Exceptions inside the Try blocks are swallowed, so callers see failure only as
' a False result or as fields left unchanged.
Option Strict On
Imports System.Xml
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Puts a certificate file into abbr's send configuration, both as hex text and as raw
        ''' bytes, along with the address type, number and kind read from xmlMessage. There is no
        ''' Return statement, so the Int32 result is 0 whenever the method returns. Success can only
        ''' be judged from abbr's fields. fileName is ByRef but is never reassigned.
        ''' </summary>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As DataObjectV422.Device.Address.CAbbr) As Int32
            Dim dataList As Byte()
            Dim dataLength As Integer
            Dim oDoc As New XmlDocument
            Dim fs As FileStream = Nothing
            ' 1024 * 8 = 8192, the most bytes taken from the file.
            dataLength = 1024 * 8
            ' LoadXml runs outside any Try, so a malformed or Nothing message throws to the caller
            ' before the file is touched.
            oDoc.LoadXml(xmlMessage)
            Dim xmlsMng As New XmlNamespaceManager(oDoc.NameTable)
            xmlsMng.AddNamespace("m", MessageNamespace)
            Dim count As Int32
            Dim buffPath As String
            Try
            Catch ex As Exception

            End Try
            Try
                ' FileMode.Open throws when the file is absent; the Catch below swallows that, and
                ' abbr is left unchanged.
                fs = New FileStream(fileName, FileMode.Open)
                ' 宣言のみでインスタンス化されていなかった
                ReDim dataList(dataLength)
                ' ReDim dataList(dataLength) gives indices 0 to 8192, one slot more than Read may
                ' fill. Only this single Read is made, so anything past what it returns is not
                ' loaded.
                count = fs.Read(dataList, 0, dataLength)
                ' Trims the buffer to exactly the bytes read; for example, a 1500-byte file gives
                ' count 1500 and indices 0 to 1499.
                ReDim Preserve dataList(0 To count - 1)
                buffPath = CMessageUtility.byteArrayToHexString(dataList)
                ' CertificationData receives the hex text and CertData the raw bytes, so both
                ' carry the same certificate.
                abbr.SendConfiguration.AddressInfo.CertificationData = buffPath
                abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = dataList
                ' The "//" query takes the first AddressType text anywhere in the message. If it
                ' is missing, .Value on Nothing throws, and the Catch leaves CertificationData and
                ' CertData already set while the remaining fields stay as they were.
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = oDoc.SelectSingleNode("//AddressType/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = oDoc.SelectSingleNode("//AddressNo/text()").Value
                abbr.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = oDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception
            Finally
                ' Runs on every path; an error from Close is ignored, so it cannot replace the
                ' outcome of the Try.
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the CAbbr overload, applied to a program key's send configuration; the
        ''' result is likewise 0 whenever it returns.
        ''' </summary>
        Public Shared Function SetAbbrSmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal prg As DataObjectV422.Device.Address.CProgramKey) As Int32
            Dim dataList As Byte()
            Dim dataLength As Integer
            Dim oDoc As New XmlDocument
            Dim fs As FileStream = Nothing
            dataLength = 1024 * 8
            oDoc.LoadXml(xmlMessage)
            Dim xmlsMng As New XmlNamespaceManager(oDoc.NameTable)
            xmlsMng.AddNamespace("m", MessageNamespace)
            Dim count As Int32
            Dim buffPath As String
            Try
            Catch ex As Exception

            End Try
            Try
                ' A missing file is caught below and prg stays unchanged.
                fs = New FileStream(fileName, FileMode.Open)
                ' 宣言のみでインスタンス化されていなかった
                ReDim dataList(dataLength)
                count = fs.Read(dataList, 0, dataLength)
                ' Trims to count bytes, with count at most 8192.
                ReDim Preserve dataList(0 To count - 1)
                buffPath = CMessageUtility.byteArrayToHexString(dataList)
                prg.SendConfiguration.AddressInfo.CertificationData = buffPath
                prg.SendConfiguration.AddressInfo.SmimeSetting.CertData = dataList
                ' Each of these three lookups throws on a missing element, leaving the certificate
                ' fields set and later fields untouched.
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressType = oDoc.SelectSingleNode("//AddressType/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = oDoc.SelectSingleNode("//AddressNo/text()").Value
                prg.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = oDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception
            Finally
                ' Closes the stream on every path and ignores any error from Close.
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function
        ''' <summary>
        ''' Loads a photo file into abbr as hex text, records its byte count, and marks the photo as
        ''' modified. The message is parsed but no values are read from it, though a malformed
        ''' message still throws before the file is opened. The result is 0 whenever the method
        ''' returns.
        ''' </summary>
        Public Shared Function SetAbbrPhoto(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal abbr As DataObjectV422.Device.Address.CAbbr) As Int32
            Dim dataList As Byte()
            Dim dataLength As Integer
            Dim oDoc As New XmlDocument
            Dim fs As FileStream = Nothing
            dataLength = 1024 * 8
            oDoc.LoadXml(xmlMessage)
            Dim xmlsMng As New XmlNamespaceManager(oDoc.NameTable)
            xmlsMng.AddNamespace("m", MessageNamespace)
            Dim count As Int32
            Dim buffPath As String
            Try
                ' A missing file is caught silently, so PhotoData, PhotoSize and PhotoEditFlag all
                ' stay unchanged.
                fs = New FileStream(fileName, FileMode.Open)
                ' 宣言のみでインスタンス化されていなかった
                ReDim dataList(dataLength)
                count = fs.Read(dataList, 0, dataLength)
                ReDim Preserve dataList(0 To count - 1)
                buffPath = CMessageUtility.byteArrayToHexString(dataList)
                abbr.SendConfiguration.AddressInfo.PhotoData = buffPath
                ' PhotoSize is the decimal byte count. For example, a 5000-byte file gives "5000",
                ' while a larger file gives no more than "8192".
                abbr.SendConfiguration.AddressInfo.PhotoSize = count.ToString
                ' The flag is set last, so it changes only when the read and hex conversion
                ' succeeded.
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = Device.Common.CEnumDefine.EEditFlag.Modified

            Catch ex As Exception
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Does the same work as the CProgramKey overload of SetAbbrSmime on programKey. It returns
        ''' 0 whenever it returns, and swallows any error from the file or the XML lookups.
        ''' </summary>
        Public Shared Function SetProgramKeySmime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByVal programKey As DataObjectV422.Device.Address.CProgramKey) As Int32
            Dim dataList As Byte()
            Dim dataLength As Integer
            Dim oDoc As New XmlDocument
            Dim fs As FileStream = Nothing
            dataLength = 1024 * 8
            oDoc.LoadXml(xmlMessage)
            Dim xmlsMng As New XmlNamespaceManager(oDoc.NameTable)
            xmlsMng.AddNamespace("m", MessageNamespace)
            Dim count As Int32
            Dim buffPath As String
            Try
            Catch ex As Exception

            End Try
            Try
                fs = New FileStream(fileName, FileMode.Open)
                ' 宣言のみでインスタンス化されていなかった
                ReDim dataList(dataLength)
                ' Reads at most 8192 bytes in one call.
                count = fs.Read(dataList, 0, dataLength)
                ReDim Preserve dataList(0 To count - 1)
                buffPath = CMessageUtility.byteArrayToHexString(dataList)
                programKey.SendConfiguration.AddressInfo.CertificationData = buffPath
                programKey.SendConfiguration.AddressInfo.SmimeSetting.CertData = dataList
                ' A missing AddressType, AddressNo or AddressKind element throws here, and the
                ' Catch keeps the certificate fields already written.
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressType = oDoc.SelectSingleNode("//AddressType/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = oDoc.SelectSingleNode("//AddressNo/text()").Value
                programKey.SendConfiguration.AddressInfo.SmimeSetting.AddressKind = oDoc.SelectSingleNode("//AddressKind/text()").Value

            Catch ex As Exception
            Finally
                ' Closes the stream whatever happened above.
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try

        End Function




        ''' <summary>
        ''' Reads ProgramKeyPerPage and every ProgramPageName of ProgramPageNameList in xmlMessage into ProgramPageNameInf.
        ''' A ProgramPageName without Name is marked as deleted.
        ''' </summary>
        Public Shared Function SetProgramPageNameInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramPageNameInf As DataObjectV422.Device.Address.Parameter.CProgramPageNameInf) As Boolean
            Dim xmlDoc As New XmlDocument
            ' Parsing happens outside the Try, so a malformed message throws to the caller.
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim ppnDoc As New XmlDocument
            Dim ProgramPageNameValue As String = ""
            Dim ProgramPageNamenode As XmlNode
            Try
                ' ProgramKeyPerPage is assigned first. If it is absent, the Catch ends the method
                ' with the Boolean default, False, and nothing else changes.
                ProgramPageNameInf.ProgramKeyPerPage = xmlDoc.SelectSingleNode("//ProgramKeyPerPage/text()").Value

                ProgramPageNamenode = xmlDoc.SelectSingleNode("//ProgramPageNameList")
                ' Returning False here still leaves ProgramKeyPerPage updated.
                If ProgramPageNamenode Is Nothing Then
                    Return False
                End If
                Dim i As Int32 = 0

                ProgramPageNameInf.ProgramPageNameList = Nothing
                ' Replaces the whole list, so entries from any earlier call are dropped. A failure
                ' after this point leaves a partly filled list.
                ProgramPageNameInf.ProgramPageNameList = New Device.Address.Parameter.CProgramPageNameList
                ' The "//" query matches ProgramPageName elements anywhere in the document, not
                ' only inside the list node found above.
                Dim ppnList As XmlNodeList = xmlDoc.SelectNodes("//ProgramPageName")
                Dim ppn As DataObjectV422.Device.Address.Parameter.CProgramPageName
                For Each xn As XmlNode In ppnList
                    ppn = New DataObjectV422.Device.Address.Parameter.CProgramPageName
                    ppn.SetDefault(False)
                    ' Each entry is reloaded into its own document because "//" is absolute from
                    ' the root. Querying through xn would still search the whole message.
                    ppnDoc.LoadXml(xn.OuterXml)
                    ' An entry without Index throws and ends the method with False.
                    ppn.Index = ppnDoc.SelectSingleNode("//Index/text()").Value
                    ' An empty element such as <Name/> has no text node, so it counts as no name
                    ' and the entry is marked Deleted.
                    If ppnDoc.SelectSingleNode("//Name/text()") IsNot Nothing Then
                        ppn.Name = ppnDoc.SelectSingleNode("//Name/text()").Value
                        ppn.IsEntry = True
                        ppn.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Else
                        ppn.Name = ""
                        ' IsEntry keeps whatever SetDefault(False) assigned.
                        ppn.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    End If
                    ProgramPageNameInf.ProgramPageNameList.Add(ppn)
                    i += 1
                Next
                Return True
            Catch ex As Exception
                ' This path has no Return, so the function yields False.
                ProgramPageNamenode = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Decodes a hex string and writes the bytes to fileName. Returns True only after the whole
        ''' write completes.
        ''' </summary>
        Public Shared Function MakeAttachDataFile( _
        ByVal fileName As String _
        , ByVal strAttachData As String _
        , ByRef outDataSize As Integer _
        ) As Boolean

            Dim attachData() As Byte
            Dim fs As FileStream = Nothing
            Try
                ' If hexStringToByteArray throws, False is returned, outDataSize is untouched and
                ' no file is created.
                attachData = hexStringToByteArray(strAttachData)
                ' Set before the file is opened, so outDataSize can hold the length even when the
                ' method returns False.
                outDataSize = attachData.Length
                ' FileMode.Create truncates an existing file of that name.
                fs = New FileStream(fileName, FileMode.Create)
                fs.Write(attachData, 0, attachData.Length)
                Return True

            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Writes the given bytes to fileName unchanged. A Nothing array throws on Length, which
        ''' returns False with no file created and outDataSize untouched.
        ''' </summary>
        Public Shared Function MakeAttachDataFile( _
        ByVal fileName As String _
        , ByVal byteAttachData() As Byte _
        , ByRef outDataSize As Integer _
        ) As Boolean
            Dim fs As FileStream = Nothing
            Try
                outDataSize = byteAttachData.Length
                ' Overwrites any existing file.
                fs = New FileStream(fileName, FileMode.Create)
                fs.Write(byteAttachData, 0, byteAttachData.Length)
                Return True

            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function


        ''' <summary>
        ''' Writes a Track package file. Only Appended tracks (record built with True) and
        ''' Registered tracks (built with False) get a row. htIDTable maps each row's 1-based
        ''' position to its TrackName. For example, with Registered A, Modified B and Appended C,
        ''' the rows are A then C, and the table becomes {1: A, 2: C}.
        ''' </summary>
        Public Shared Function MakeTrackPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oTrackInfoCollection As DataObjectV422.Device.UserAuth.CTrackInfoCollection,
        ByRef htIDTable As System.Collections.Hashtable) As Boolean
            Dim itemCount As Integer = 0
            Dim fileHeader As PackageData.FileHeader
            Dim dataHeader As PackageData.DataHeader
            Dim fs As StreamWriter = Nothing
            Dim record As String
            Try
                fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)
                ' The new table is assigned before the file is opened, so the caller's table is
                ' replaced even when the method returns False.
                htIDTable = New System.Collections.Hashtable
                ' Append = False, so an existing file is overwritten.
                fs = New StreamWriter(fileName, False)
                fs.WriteLine(fileHeader.GetLine())
                fs.WriteLine(dataHeader.GetLine())
                fs.WriteLine(CTrackInfo.GetPackageHeader())
                For Each ti As CTrackInfo In oTrackInfoCollection
                    If ti.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                        record = ti.GetPackageDataRecord(True)
                        ' 値の正規化
                        record = normalizedForPackageData(record)
                        fs.WriteLine(record)
                        itemCount += 1
                        ' The key counts written rows, not positions in the collection.
                        htIDTable(itemCount) = ti.TrackSetting.TrackName
                    ElseIf ti.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                        record = ti.GetPackageDataRecord(False)
                        ' 値の正規化
                        record = normalizedForPackageData(record)
                        fs.WriteLine(record)
                        itemCount += 1
                        htIDTable(itemCount) = ti.TrackSetting.TrackName
                    End If
                Next
                ' "@End" is reached only when every record was written. After an exception, the
                ' partial file remains without it.
                fs.WriteLine("@End")
                Return True

            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' Writes a UserAuth package and assigns authentication numbers for Appended users. The
        ''' first pass records numbers already held by Registered users. The second pass writes rows
        ''' in collection order and gives each Appended user a free number. Example: Registered
        ''' users hold 1 and 3. Appended X without a number gets 2. Appended Y asking for "3" finds
        ''' it taken and gets 4. Appended Z asking for "7" keeps 7.
        ''' </summary>
        Public Shared Function MakeUserPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As DataObjectV422.Device.UserAuth.CUserInfoCollection,
        ByRef htIDTable As System.Collections.Hashtable) As Boolean
            Dim itemCount As Integer = 0
            Dim fileHeader As PackageData.FileHeader
            Dim dataHeader As PackageData.DataHeader
            Dim fs As StreamWriter = Nothing
            Dim record As String
            Try
                fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)
                htIDTable = New System.Collections.Hashtable
                fs = New StreamWriter(fileName, False)

                fs.WriteLine(fileHeader.GetLine())
                fs.WriteLine(dataHeader.GetLine())
                fs.WriteLine(CUserInfo.GetPackageHeader())
                For Each ui As CUserInfo In oUserInfoCollection
                    If ui.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                        ' Unparsable numbers are skipped; TryParse then leaves itemCount at 0,
                        ' which nothing reads afterwards.
                        If Integer.TryParse(ui.AuthUserSetting.AuthNo, itemCount) Then
                            htIDTable(itemCount) = ui.AuthUserSetting.UserName
                        End If
                    End If
                Next
                ' Registered rows are written in this pass, so they interleave with Appended rows
                ' in collection order.
                For Each ui As CUserInfo In oUserInfoCollection
                    If ui.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                        Dim newauthno As Integer = -1
                        ' 値の正規化
                        If Not Integer.TryParse(ui.AuthUserSetting.AuthNo, newauthno) OrElse newauthno < 1 Then
                            ' 認証番号が未指定
                            record = normalizedForPackageData(ui.GetPackageDataRecord(True))
                            fs.WriteLine(record)
                            ' Searches upward from 1 for the lowest free number, up to 1000. The
                            ' record, built with True, is already written before the search.
                            itemCount = 1
                            Do
                                If Not htIDTable.ContainsKey(itemCount) Then
                                    htIDTable(itemCount) = ui.AuthUserSetting.UserName
                                    Exit Do
                                End If
                                itemCount += 1
                            Loop While itemCount <= 1000
                        ElseIf htIDTable.ContainsKey(newauthno) Then
                            ' The requested number is taken, so the lowest free number from 1 to
                            ' 1000 is used instead. The row is written only when such a number is
                            ' found.
                            itemCount = 1
                            Do
                                ' 空きを割り当て
                                If Not htIDTable.ContainsKey(itemCount) Then
                                    record = normalizedForPackageData(ui.GetPackageDataRecord(True))
                                    fs.WriteLine(record)
                                    Exit Do
                                End If
                                itemCount += 1
                            Loop While itemCount <= 1000
                        Else
                            ' A free requested number is kept as is, and the record is built with
                            ' False.
                            record = normalizedForPackageData(ui.GetPackageDataRecord(False))
                            fs.WriteLine(record)
                            itemCount = newauthno
                        End If
                        ' Runs for every Appended user. If all of 1 to 1000 were taken, the loops
                        ' above finish with itemCount at 1001, and that key is stored.
                        htIDTable(itemCount) = ui.AuthUserSetting.UserName
                    ElseIf ui.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                        ' 値の正規化
                        record = normalizedForPackageData(ui.GetPackageDataRecord(False))
                        fs.WriteLine(record)
                    End If
                Next
                fs.WriteLine("@End")
                Return True

            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' Writes an AuthData package for Appended and Registered users. A user who has data for
        ''' deviceAuthType with sBioType gets a row. Otherwise the user gets a row only if
        ''' deviceCardType2 is neither Felica nor None and the user has data for it. Each user gives
        ''' at most one row, and htIDTable maps row position to UserName.
        ''' </summary>
        Public Shared Function MakeAuthDataPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As DataObjectV422.Device.UserAuth.CUserInfoCollection,
        ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal deviceCardType2 As CAuthDeviceSetting.AuthDataTypeEnum, ByVal sBioType As String, ByRef htIDTable As System.Collections.Hashtable) As Boolean
            Dim itemCount As Integer = 0
            Dim fileHeader As PackageData.FileHeader
            Dim dataHeader As PackageData.DataHeader
            Dim fs As StreamWriter = Nothing
            Dim record As String
            Try
                fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)
                htIDTable = New System.Collections.Hashtable
                fs = New StreamWriter(fileName, False)
                fs.WriteLine(fileHeader.GetLine)
                fs.WriteLine(dataHeader.GetLine)
                fs.WriteLine(CUserInfo.GetAuthDataPackageHeader())
                For Each ui As CUserInfo In oUserInfoCollection
                    If ui.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse ui.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                        ' The primary check uses the device authentication type together with the
                        ' biometric type.
                        If ui.HasAuthData(deviceAuthType, sBioType) Then
                            record = ui.GetAuthDataPackageDataRecord
                            record = normalizedForPackageData(record)
                            fs.WriteLine(record)
                            itemCount += 1
                            htIDTable(itemCount) = ui.AuthUserSetting.UserName

                        Else
                            ' Felica or None as the second card type means no fallback check, so
                            ' the user is skipped.
                            Select Case deviceCardType2
                                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica, CAuthDeviceSetting.AuthDataTypeEnum.None
                                    Continue For
                            End Select
                            ' The fallback check passes an empty biometric type.
                            If ui.HasAuthData(deviceCardType2, "") Then
                                record = ui.GetAuthDataPackageDataRecord
                                record = normalizedForPackageData(record)
                                fs.WriteLine(record)
                                itemCount += 1
                                ' Shares the same running counter as primary matches, so keys stay
                                ' consecutive.
                                htIDTable(itemCount) = ui.AuthUserSetting.UserName

                            End If

                        End If
                    End If
                Next
                ' Marks the end of the data; it is absent if an exception cut the loop short.
                fs.WriteLine("@End")
                Return True

            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Writes an AbbrSmime package with one row per S/MIME setting that refers to an existing
        ''' abbreviation. htIDTable maps row position to AbbrNo. The abbreviation objects in
        ''' oAbbrCollection are changed in place.
        ''' </summary>
        Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As DataObjectV422.Device.Address.Parameter.CSMimeSettingList, ByVal oAbbrCollection As DataObjectV422.Device.Address.CAbbrCollection,
        ByRef htIDTable As System.Collections.Hashtable) As Boolean
            Dim itemCount As Integer = 0
            Dim fileHeader As PackageData.FileHeader
            Dim dataHeader As PackageData.DataHeader
            Dim fs As StreamWriter = Nothing
            Dim record As String
            Try
                fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New System.Collections.Hashtable
                fs = New StreamWriter(fileName, False)

                fs.WriteLine(fileHeader.GetLine)
                fs.WriteLine(dataHeader.GetLine)
                fs.WriteLine(DataObjectV422.Device.Address.CAbbr.GetSmimePackageHeader())
                Dim writeStr As String = ""
                Dim itemCnt As Int32 = 0
                Dim obj As DataObjectV422.Device.Address.CAbbr
                For i As Int32 = 0 To SMimeList.Count - 1
                    ' Only entries whose AddressType equals "Abbr" are used; all others are
                    ' skipped.
                    If SMimeList.Item(i).AddressType = "Abbr" Then
                        obj = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(i).AddressNo)
                        ' An AddressNo with no matching abbreviation is skipped without using up a
                        ' row number.
                        If obj IsNot Nothing Then
                            ' Overwrites the collection item's CertificationData with the list's
                            ' certificate, and the change persists after the call returns.
                            obj.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(i).CertData)
                            record = obj.GetSmimePackageDataRecord
                            ' 値の正規化
                            record = normalizedForPackageData(record)
                            fs.WriteLine(record)
                            itemCount += 1
                            ' Stores the abbreviation number, not the setting's position in
                            ' SMimeList.
                            htIDTable(itemCount) = obj.AbbrNo
                        End If
                    End If
                Next
                ' Written only after every selected setting has been processed.
                fs.WriteLine("@End")
                Return True

            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

    End Class
End Namespace
