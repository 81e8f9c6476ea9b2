' Serializes address-book data into two output forms for a device. The Make*PackageData functions
' write a text package file: a file header, a data header, a column header, one line per
' qualifying record and an "@End" line. They also fill a table mapping each written line's 1-based
' position to its record number. The Set* functions deserialize incoming XML into CUserInfo and
' CTrackInfo objects. GetAbbrMessage, GetAbbrMessageForMaintenanceAppend and GetGroupAbbrMessage
' build XML message text from a single abbreviated or group entry, and return an empty string on
' failure.
Option Strict On
Option Explicit On


Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter

Namespace Utility

    Partial Public Class CMessageUtility
        Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, _
                                                       ByVal inProductName As String, ByVal fileName As String, _
                                                       ByVal SMimeList As CSMimeSettingList, _
                                                       ByVal oProgramKeyCollection As CProgramKeyCollection, _
                                                       ByRef htIDTable As Hashtable) As Boolean

            Dim swWriter As System.IO.StreamWriter = Nothing

            '処理の開始
            Dim CountOfRecord As Integer = 0
            Try

                Dim FileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim DataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

                ' The caller's table is replaced on every call, so entries from an earlier package
                ' never carry over into this one.
                htIDTable = New Hashtable()

                ' The False argument makes the writer overwrite any existing file, not append to
                ' it. The default StreamWriter encoding is UTF-8.
                swWriter = New System.IO.StreamWriter(fileName, False)

                ' The line order is fixed: file header, data header, column header, records,
                ' "@End". All four package writers keep this order.
                swWriter.WriteLine(FileHeader.GetLine())
                swWriter.WriteLine(DataHeader.GetLine())

                swWriter.WriteLine(CProgramKey.GetSmimePackageHeader)

                Dim pkey As CProgramKey
                Dim myprevName As String = ""
                Dim myprevLength As Integer = 0
                For index As Integer = 0 To SMimeList.Count - 1
                    ' Both sides are upper-cased, so "ProgramKey", "programkey" and "PROGRAMKEY"
                    ' all match.
                    If SMimeList(index).AddressType.ToUpper().Equals("PROGRAMKEY".ToUpper()) Then
                        ' An S/MIME entry whose AddressNo has no matching key is skipped without
                        ' writing a line or advancing the counter.
                        pkey = oProgramKeyCollection.ItemByKeyNo(SMimeList(index).AddressNo)
                        If pkey IsNot Nothing Then
                            ' This must run before GetSmimePackageDataRecord, so the record
                            ' carries the certificate as uppercase hex text. An empty or Nothing
                            ' certificate gives "".
                            pkey.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(index).CertData)
                            swWriter.WriteLine(normalizedForPackageData(pkey.GetSmimePackageDataRecord))
                            CountOfRecord += 1
                            ' The counter only advances for lines actually written. If the first
                            ' two matches have KeyNo 5 and 9, the table becomes {1→5, 2→9},
                            ' matching the record lines in file order.
                            htIDTable(CountOfRecord) = pkey.KeyNo
                        End If
                    End If
                Next

                ' The terminator is written only when the loop completes, so a file left by a
                ' failed run has no "@End".
                swWriter.WriteLine("@End")

                Return True

            Catch ex As Exception

                ' The table is not cleared on failure, so it may still hold entries for the lines
                ' written before the exception.
                Return False

            Finally

                If swWriter IsNot Nothing Then
                    ' Close also flushes the buffered lines. Any error it raises is swallowed, so
                    ' an exception from the Finally block cannot replace the True/False result.
                    Try : swWriter.Close() : Catch ex As Exception : End Try
                    swWriter = Nothing
                End If

            End Try

        End Function
        ''' <summary>
        ''' The replacement is ordinal and case-sensitive and covers the whole record line. A field
        ''' serialized as True becomes true, and the substring also changes wherever it appears
        ''' inside other text in the line.
        ''' </summary>
        Private Shared Function normalizedForPackageData(source As String) As String
            Dim ret As String = source
            ret = ret.Replace("True", "true")
            ret = ret.Replace("False", "false")
            Return ret
        End Function

        ''' <summary>
        ''' Writes the abbreviated-address package. It includes only items whose EditFlag is
        ''' Modified or Registered and records each line's AbbrNo in htIDTable. It returns False if
        ''' anything throws, and writing stops at that point.
        ''' </summary>
        Public Shared Function MakeAbbrPackageData( _
            ByVal OapMajor As String, _
           ByVal OapMinor As String, _
           ByVal productName As String, _
           ByVal fileName As String, _
           ByVal oAbbrCollection As CAbbrCollection, _
           ByRef htIDTable As Hashtable) As Boolean

            Dim swWriter As System.IO.StreamWriter = Nothing

            '処理の開始
            Dim countOfRecord As Integer = 0
            Try
                Dim FileHeader As New PackageData.FileHeader(OapMajor, OapMinor, productName)
                Dim DataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)

                htIDTable = New Hashtable()

                swWriter = New System.IO.StreamWriter(fileName, False)

                swWriter.WriteLine(FileHeader.GetLine())
                swWriter.WriteLine(DataHeader.GetLine())

                swWriter.WriteLine(CAbbr.GetPackageHeader)

                For Each Abbr As CAbbr In oAbbrCollection
                    If Abbr.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified OrElse _
                        Abbr.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered Then

                        '--- Photo の場合は切り捨てて Picture とする
                        If Abbr.SendConfiguration.AddressInfo.ImageType = "Photo" Then
                            ' The ImageType is changed on the collection item before its record is
                            ' built, so the record never carries "Photo". The item keeps the blank
                            ' value after this call returns.
                            Abbr.SendConfiguration.AddressInfo.ImageType = ""
                        End If

                        ' Every written line passes through normalizedForPackageData, so boolean
                        ' text is lower-cased in all four package types.
                        swWriter.WriteLine(normalizedForPackageData(Abbr.GetPackageDataRecord()))

                        countOfRecord += 1
                        ' As in the S/MIME writer, the key is the 1-based position of the written
                        ' line. Here the value is the item's AbbrNo.
                        htIDTable(countOfRecord) = Abbr.AbbrNo
                    End If
                Next

                ' フッダー
                swWriter.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally
                If swWriter IsNot Nothing Then
                    Try : swWriter.Close() : Catch ex As Exception : End Try
                    swWriter = Nothing
                End If

            End Try

        End Function

        ''' <summary>
        ''' Writes the group-address package with the same layout and Modified/Registered filter as
        ''' MakeAbbrPackageData. Items are written unchanged, and htIDTable maps each line's
        ''' position to its GroupAbbrNo.
        ''' </summary>
        Public Shared Function MakeGroupAbbrPackageData( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal oGroupAbbrCollection As CGroupAbbrCollection, _
            ByRef htIDTable As Hashtable) As Boolean

            Dim swWriter As System.IO.StreamWriter = Nothing

            Dim countOfRecord As Integer = 0
            Try

                Dim FileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim DataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)

                htIDTable = New Hashtable()

                swWriter = New System.IO.StreamWriter(fileName, False)

                swWriter.WriteLine(FileHeader.GetLine())
                swWriter.WriteLine(DataHeader.GetLine())

                swWriter.WriteLine(CGroupAbbr.GetPackageHeader)

                For Each groupAbbr As CGroupAbbr In oGroupAbbrCollection
                    ' Items with any other EditFlag are left out of both the file and htIDTable.
                    If groupAbbr.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified OrElse _
                        groupAbbr.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered Then

                        swWriter.WriteLine(normalizedForPackageData(groupAbbr.GetPackageDataRecord()))

                        countOfRecord += 1
                        htIDTable(countOfRecord) = groupAbbr.GroupAbbrNo
                    End If
                Next

                ' フッダー
                swWriter.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally
                If swWriter IsNot Nothing Then
                    Try : swWriter.Close() : Catch ex As Exception : End Try
                    swWriter = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Writes the program-key package with the same Modified/Registered filter. Each written
        ''' item's SendGroup is forced to "Send", and htIDTable maps line positions to KeyNo.
        ''' </summary>
        Public Shared Function MakeProgramPackageData(
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal oProgramKeyCollection As CProgramKeyCollection, _
            ByRef htIDTable As Hashtable) As Boolean

            Dim swWriter As System.IO.StreamWriter = Nothing

            Dim countOfRecord As Integer = 0
            Try

                Dim FileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim DataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)

                htIDTable = New Hashtable

                swWriter = New System.IO.StreamWriter(fileName, False)

                swWriter.WriteLine(FileHeader.GetLine())
                swWriter.WriteLine(DataHeader.GetLine())

                swWriter.WriteLine(CProgramKey.GetPackageHeader)

                For Each program As CProgramKey In oProgramKeyCollection
                    If CType(program, CProgramKey).EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified OrElse _
                        CType(program, CProgramKey).EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered Then

                        ' The assignment happens before GetPackageDataRecord, so every written
                        ' record carries SendGroup "Send" whatever value it held before. The item
                        ' keeps that value after the call.
                        CType(program, CProgramKey).SendConfiguration.SendGroup = "Send"

                        swWriter.WriteLine(normalizedForPackageData(CType(program, CProgramKey).GetPackageDataRecord()))

                        countOfRecord += 1
                        htIDTable(countOfRecord) = CType(program, CProgramKey).KeyNo

                    End If
                Next

                ' フッダー
                swWriter.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False

            Finally
                If swWriter IsNot Nothing Then
                    Try : swWriter.Close() : Catch ex As Exception : End Try
                    swWriter = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Turns bytes into hex text with two characters per byte, so {10, 255} becomes "0AFF". A
        ''' Nothing or empty array gives "".
        ''' </summary>
        Private Shared Function byteArrayToHexString(ByVal arr As Byte()) As String
            Dim ret As New System.Text.StringBuilder
            If arr Is Nothing OrElse arr.Length = 0 Then
                Return ""
            End If

            For i As Integer = 0 To arr.Length - 1
                ' The "X2" format pads each byte to two uppercase digits, which keeps the output
                ' length at exactly twice the array length.
                ret.Append(arr(i).ToString("X2"))
            Next

            Return ret.ToString
        End Function

        ''' <summary>
        ''' Reverses byteArrayToHexString. "0AFF" gives {10, 255}, an odd-length string gives
        ''' Nothing, and "" gives an empty array.
        ''' </summary>
        Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            If hexString.Length Mod 2 <> 0 Then
                Return Nothing
            End If

            ' The length is already checked to be even, so the floating-point division is exact.
            ' For example, 4 characters give 2 bytes.
            Dim length As Integer = Convert.ToInt32(hexString.Length / 2)

            Dim ret(length - 1) As Byte
            For i As Integer = 0 To length - 1
                ' AllowHexSpecifier accepts upper- and lowercase digits. A pair that is not hex
                ' makes Byte.Parse throw, and that exception is not caught here.
                ret(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
            Next

            Return ret
        End Function


        ' xmlMessageからCTrackInfoCollectionを作成し、Trackのリストを返す
#Region "--- SetTrackList ---"
        ''' <summary>
        ''' Deserializes every Track element in xmlMessage into a CTrackInfo and appends a copy to
        ''' TrackInfoCollection. It returns the number of Track nodes found, or 0 when the
        ''' collection is Nothing or an error occurs.
        ''' </summary>
        Public Shared Function SetTrackList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfoCollection As CTrackInfoCollection) As Integer
            'ネームスペースを設定
            Dim document As New System.Xml.XmlDocument
            ' With no resolver, LoadXml does not fetch external DTDs or entities referenced by the
            ' message.
            document.XmlResolver = Nothing
            ' Parsing runs before the null check and outside the Try, so malformed XML throws to
            ' the caller even when TrackInfoCollection is Nothing.
            document.LoadXml(xmlMessage)
            Dim ns As New System.Xml.XmlNamespaceManager(document.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            ' Trackを取り出す
            Dim list As System.Xml.XmlNodeList
            If TrackInfoCollection Is Nothing Then
                Return 0
            End If
            Try
                ' The unprefixed "//Track" path matches Track elements at any depth that are in no
                ' namespace. The "m" prefix registered above is not used in this query.
                list = document.SelectNodes("//Track")
                For Each nodeTrackInfo As System.Xml.XmlNode In list
                    Dim oneTrackInfo As New CTrackInfo
                    SetTrackInfo(nodeTrackInfo.OuterXml, MessageNamespace, oneTrackInfo)
                    ' A copy is added, so the collection does not share the object that
                    ' SetTrackInfo filled.
                    TrackInfoCollection.Add(oneTrackInfo.Copy)
                Next
                ' If an exception stops the loop, the tracks added before it stay in the
                ' collection even though 0 is returned.
                Return list.Count
            Catch ex As Exception
                Dim nodeTrackInfo As System.Xml.XmlNode = Nothing
            End Try
            Return 0
        End Function
#End Region

        ' xmlMessageからCUserInfoを作成
#Region "--- SetUserInfo ---"
        ''' <summary>
        ''' Deserializes a CAuthUserSetting from xmlMessage into UserInfo and marks it with edit
        ''' flag 3. UserInfo must already exist. An XmlSerializer failure, such as a root element
        ''' that does not match the type, is not caught and reaches the caller.
        ''' </summary>
        Public Shared Function SetUserInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfo As CUserInfo) As Boolean
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(CAuthUserSetting))
            Dim obj As Object = serializer.Deserialize(New System.IO.StringReader(xmlMessage))
            If obj IsNot Nothing Then
                UserInfo.AuthUserSetting = CType(obj, CAuthUserSetting)
                ' 1 Or 2 evaluates to 3 before the cast, so the flag is stored as enum value 3.
                UserInfo.EditFlag = CType(1 Or 2, DataObjectV422.Device.Common.CEnumDefine.EEditFlag)   'register
                If UserInfo.AuthUserSetting.UserName IsNot Nothing Then
                    If UserInfo.AuthUserSetting.UserName.Trim.Equals("") Then
                        'username required
                    End If
                End If
                ' A missing Password element leaves Nothing after deserialization. It is replaced
                ' with "" so later code always sees a string.
                If UserInfo.AuthUserSetting.Password Is Nothing Then
                    UserInfo.AuthUserSetting.Password = ""
                End If
                Return True
            Else
                Return False
            End If
        End Function
#End Region

        ' xmlMessageからCTrackInfoを作成
#Region "--- SetTrackInfo ---"
        ''' <summary>
        ''' Has the same shape as SetUserInfo but for a single CTrackSetting. SetTrackList calls it
        ''' once per Track node with that node's OuterXml, and any deserialization error reaches
        ''' that caller's Try.
        ''' </summary>
        Public Shared Function SetTrackInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfo As CTrackInfo) As Boolean
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(CTrackSetting))
            Dim obj As Object = serializer.Deserialize(New System.IO.StringReader(xmlMessage))
            If obj IsNot Nothing Then
                TrackInfo.TrackSetting = CType(obj, CTrackSetting)
                TrackInfo.EditFlag = CType(1 Or 2, DataObjectV422.Device.Common.CEnumDefine.EEditFlag)   'register
                Return True
            Else
                Return False
            End If
        End Function
#End Region

        ''' <summary>
        ''' Serializes the entry as it stands, with no fields cleared. Any serializer error becomes
        ''' an empty string, so callers must treat "" as failure.
        ''' </summary>
        Public Shared Function GetAbbrMessage(ByVal target As CAbbr, ByVal MessageNamespace As String) As String

            Try
                Dim xmlMessage As String = Utility.CXmlSerializeUtility.GetSerializedXml(target, GetType(CAbbr), MessageNamespace)
                Return xmlMessage
            Catch ex As Exception
                Return ""
            Finally

            End Try
        End Function

        '-----------------------------------------------------------------------------------------------------------
        'メソッド名        :GetAbbrMessageForMaintenanceAppend
        '機能概要          :短縮（顔）宛先メッセージ作成(share登録メッセージ)
        '
        '戻り値            :生成したメッセージ
        '
        '備考              :
        '-----------------------------------------------------------------------------------------------------------
        Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As DataObjectV422.Device.Address.CAbbr, _
                                                                  ByVal MessageNamespace As String) As String

            Dim abbrXML As String
            Dim newAbbr As CAbbr

            ' The copy is made outside the Try, so an error while copying reaches the caller
            ' instead of returning "". Every later change applies to the copy only and leaves the
            ' caller's entry untouched.
            newAbbr = abbr.Copy()

            Try
                '短縮No、送信モードはメッセージに含めない
                newAbbr.SendConfiguration.AddressInfo.AbbrNo = Nothing
                ' All mode-specific address blocks are cleared first. The Select below then
                ' restores only the block that matches SendMode.
                newAbbr.SendConfiguration.AddressInfo.BoxMode = Nothing
                newAbbr.SendConfiguration.AddressInfo.EmailMode = Nothing
                newAbbr.SendConfiguration.AddressInfo.FaxMode = Nothing
                newAbbr.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                newAbbr.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                newAbbr.SendConfiguration.AddressInfo.IfaxMode = Nothing
                newAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                newAbbr.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                newAbbr.SendConfiguration.AddressInfo.SmbMode = Nothing
                newAbbr.SendConfiguration.AddressInfo.SmimeData = Nothing
                newAbbr.SendConfiguration.AddressInfo.WebDavMode = Nothing
                newAbbr.SendConfiguration.NotificationMode = Nothing
                newAbbr.SendConfiguration.EmailInfo = Nothing
                newAbbr.EnableCommunicationSetting = Nothing

                ' Faxドライバからの追加メッセージにsupportedlineは含めない
                newAbbr.FaxConfiguration.FaxCommonMode = Nothing
                newAbbr.FaxConfiguration.FaxSendMode = Nothing
                newAbbr.FaxConfiguration.IfaxMode = Nothing
                newAbbr.FaxConfiguration.NetworkFaxMode = Nothing

                ' 送信モードにあわせた宛先情報のみを取得する
                Select Case newAbbr.SendConfiguration.AddressInfo.SendMode
                    ' A SendMode outside these eight values leaves every mode block cleared. For
                    ' "Email", "Smb", "Box", "Ifax", "WebDav" and "SipFax", the address block is
                    ' shared with the original, not copied.
                    Case "Email"
                        newAbbr.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        newAbbr.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        newAbbr.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        newAbbr.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.IfaxMode IsNot Nothing Then
                            ' The block is copied before Capability is changed, so setting
                            ' IsIfaxCapability does not alter the caller's entry.
                            newAbbr.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy()
                            If newAbbr.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                newAbbr.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            newAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "Fax"
                        newAbbr.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                        ' FaxCommonMode is copied, so clearing CommLine below affects only the
                        ' message.
                        newAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()

                        ' noneであればCommLineにnullを入れる
                        If newAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                            ' When IsAutoInfo is set, the CommLine value is dropped from the copy
                            ' and so left out of the message.
                            newAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                        End If
                    Case "Ftp"
                        ' The FTP block is copied rather than shared because PortNo may be
                        ' rewritten next. Only the exact string "0" is matched.
                        newAbbr.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()

                        'PortNoは0だとエラーになるので1に変更する
                        If newAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                            newAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                        End If
                    Case "WebDav"
                        newAbbr.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        newAbbr.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode

                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            ' The network and common fax blocks are restored only when the
                            ' original has them. Otherwise they stay Nothing from the clearing
                            ' step above.
                            newAbbr.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            newAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "IPAddressFax"
                        ' The block is copied for the same reason as Ftp: the "0" to "1" PortNo
                        ' rewrite must not reach the caller's entry.
                        newAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()

                        'PortNoは0だとエラーになるので1に変更する
                        If newAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                            newAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                        End If

                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            newAbbr.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            newAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                End Select

                '空文字の場合はNothingとする
                If newAbbr.FaxConfiguration IsNot Nothing _
                    AndAlso newAbbr.FaxConfiguration.FaxCommonMode IsNot Nothing _
                    AndAlso newAbbr.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing _
                    AndAlso String.Empty.Equals(newAbbr.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    ' The InOutSide block is dropped only when its Enable value is exactly the
                    ' empty string. Enable holding Nothing leaves the block in place.
                    newAbbr.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If

                With newAbbr.SendConfiguration.AddressInfo
                    ' Photoであれば切り捨てる
                    Select Case .ImageType
                        ' For "Icon", ImageType and IconID stay and the photo fields are cleared.
                        ' For "Photo", all four are cleared. Any other value leaves the image
                        ' fields as they are.
                        Case "Icon"
                            .PhotoData = Nothing
                            .PhotoSize = Nothing
                        Case "Photo"
                            .ImageType = Nothing
                            .PhotoData = Nothing
                            .PhotoSize = Nothing
                            .IconID = Nothing
                    End Select
                End With

                ' The edits below work on the serialized text. They match only the exact
                ' self-closing forms such as "<CertSize />", so an empty element written as an
                ' open/close pair would be kept.
                abbrXML = Utility.CXmlSerializeUtility.GetSerializedXml( _
                              newAbbr, _
                              GetType(CAbbr), _
                              MessageNamespace)

                ' CertSizeが空であればSmimeSettingを削除する
                abbrXML = abbrXML.Replace("<CertificationData />", "")
                ' IndexOf returns -1 when the tag is absent. The tag cannot start at position 0
                ' because a root element precedes it, so the > 0 test means "present".
                If abbrXML.IndexOf("<CertSize />") > 0 Then
                    abbrXML = delTag(abbrXML, "SmimeSetting")
                End If

                'NumberOfOriginal は不要
                abbrXML = abbrXML.Replace("<NumberOfOriginal />", "")

                ' Any exception from the clearing, copying or serializing steps ends in "" instead
                ' of partial XML.
                Return abbrXML
            Catch ex As Exception
                Return ""
            Finally

            End Try
        End Function

        '-----------------------------------------------------------------------------------------------------------
        'メソッド名        :GetGroupAbbrMessage
        '機能概要          :グループ宛先メッセージ作成(share登録メッセージ)
        '
        '戻り値            :生成したメッセージ
        '
        '備考              :
        '-----------------------------------------------------------------------------------------------------------
        Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As CGroupAbbr, _
                                                   ByVal MessageNamespace As String) As String

            Dim groupAbbrXML As String
            Dim newGroupAbbr As CGroupAbbr

            ' Serialization works on a copy, so the caller's group entry is never changed by this
            ' method.
            newGroupAbbr = GroupAbbr.Copy

            Try
                groupAbbrXML = Utility.CXmlSerializeUtility.GetSerializedXml( _
                              newGroupAbbr, _
                              GetType(CGroupAbbr), _
                              MessageNamespace)

                Dim doc As New System.Xml.XmlDocument
                doc.LoadXml(groupAbbrXML)

                Dim ns As New System.Xml.XmlNamespaceManager(doc.NameTable)
                ns.AddNamespace("m", MessageNamespace)

                'ArraySizeの設定
                Try
                    ' All AbbrNo elements are counted wherever they occur. The ArraySize element
                    ' goes in as the first child of the first AbbrNo's parent. With three AbbrNo
                    ' elements, "<ArraySize>3</ArraySize>" is inserted ahead of them.
                    Dim nodeList As System.Xml.XmlNodeList = doc.SelectNodes("//AbbrNo")
                    If nodeList.Count > 0 Then
                        Dim parentNode As System.Xml.XmlNode = nodeList(0).ParentNode
                        Dim arraySizeElement As System.Xml.XmlElement = doc.CreateElement("ArraySize")
                        arraySizeElement.InnerText = nodeList.Count.ToString
                        parentNode.InsertBefore(arraySizeElement, parentNode.FirstChild)
                    End If
                    ' InnerXml drops the GroupAbbr element's own start and end tags and keeps its
                    ' contents. If this block throws, groupAbbrXML keeps the full serialized text
                    ' from above and the error is swallowed.
                    groupAbbrXML = doc.SelectSingleNode("//GroupAbbr").InnerXml

                Catch ex As Exception

                End Try

                'SendGroupを入れる
                groupAbbrXML = groupAbbrXML.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")

                'Model
                groupAbbrXML = groupAbbrXML.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")

                'PhotoなしのIconIDを入れる
                groupAbbrXML = groupAbbrXML.Replace("<IconID />", "<IconID>8193</IconID>")

                'XMLヘッダ、名前空間、終了タグを除く
                groupAbbrXML = groupAbbrXML.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
                ' The three removals below take out the GroupAbbr wrapper if it is still present.
                ' After the InnerXml step has run, they find nothing to replace.
                groupAbbrXML = groupAbbrXML.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
                groupAbbrXML = groupAbbrXML.Replace("</GroupAbbr>", "")

                ' The text edits above are plain string replacements. They fill an empty SendGroup
                ' with "Scan", change a Monochrome Model to Color and give an empty IconID a fixed
                ' value, and they apply wherever those exact strings appear.
                Return groupAbbrXML

            Catch ex As Exception
                ' Errors from serializing or parsing the group XML end here as an empty string,
                ' the same failure signal as the other message builders.
                Return ""
            Finally
            End Try
        End Function


    End Class
End Namespace
