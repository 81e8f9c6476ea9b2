' Builds the package-data text files that hand S/MIME address entries, photos, tracks, users, auth
' data and user boxes to a device, parses two XML replies from the device, and reads a few
' registry settings. Every Make function writes the same layout: a file header line, a data-type
' header line, a column header line, one normalized record per selected item, and a closing
' "@End". Each one also refills htIDTable so that key N names the item behind the Nth record line.
' These functions report problems by returning False rather than throwing. CRegUtil reads string
' values from one fixed key under HKEY_LOCAL_MACHINE and gives "" when they are absent. CSetting
' reads the device callback ports through AppSetting.CRegistry and writes defaults back when a
' stored value is missing or not an integer.
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DevAddress = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DevAdminCommon = DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting
Imports DevCabinetCommon = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box
Imports DevAddressbook = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter
Imports DevCommon = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DevUserAuth = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DataCom = DRADEVIO.bt.psa.v4.DataObjectV422.DeviceConfiguration
Imports DRADEVIO.bt.psa.v4.DataObjectV422.CommonParam
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.Logger

Namespace Utility

    Partial Public Class CMessageUtility

#Region "SMIME Functions"
        ''' <summary>PackageDataファイル作成（Delete用:Abbr）</summary>
        ''' <param name="OapMajor">第2引数　OMS_MAJOR_VERSION</param>
        ''' <param name="OapMinor">第3引数　OAP_MINOR_VERSION</param>
        ''' <param name="inProductName">第4引数　OMS_PRODUCT_NAME </param>
        ''' <param name="fileName">第6引数 出力ファイルフルパス データファイル名("{}{DC}.txt"等)</param>
        ''' <param name="SMimeList">第8引数　VerifySMIMEReplyで使用した一覧</param>
        ''' <param name="oAbbrCollection">第9引数　メモリー上のデータコレクション </param>
        ''' <param name="htIDTable">第11引数　出力するデータのIDテーブル　key=データのNo(Integer)、value=データのID(obj?)</param>
        ''' <returns>True:成功, False:失敗</returns>
        ''' <remarks>PackageDataファイル作成（Delete用:Abbr）</remarks>
        Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, _
                                        ByVal OapMinor As String, _
                                        ByVal inProductName As String, _
                                        ByVal fileName As String, _
                                        ByVal SMimeList As DevAddressbook.CSMimeSettingList, _
                                        ByVal oAbbrCollection As DevAddress.CAbbrCollection, _
                                        ByRef htIDTable As Hashtable _
                                        ) As Boolean 'TASK_027-------------

            ' Declared outside the Try so the Finally block can close whatever writer was opened,
            ' even when an exception is thrown after the file was created.
            Dim sw As System.IO.StreamWriter = Nothing
            Dim DataHeader As DataHeader
            Dim FileHeader As FileHeader
            ' Counts the records actually written. It becomes the 1-based key of htIDTable, so key
            ' 1 is the first data line after the column header.
            Dim CurrentDataNo As Integer = 0

            Try
                FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                DataHeader = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

                ' The parameter is ByRef, so this replaces the table the caller passed in. On
                ' failure the caller still gets this new table, holding only the records written
                ' before the exception.
                htIDTable = New Hashtable

                ' 開く
                sw = New System.IO.StreamWriter(fileName, False)
                ' The writer always emits the file header, then the data-type header, then the
                ' column header; records and "@End" follow. The False argument above overwrites
                ' any existing file rather than appending.
                sw.WriteLine(FileHeader.GetLine)
                sw.WriteLine(DataHeader.GetLine)
                ' Write Header
                sw.WriteLine(DevAddress.CAbbr.GetSmimePackageHeader())

                'SMimeList作成
                Dim key As String = ""
                Dim j As Integer = 0

                ' SMimeList drives the selection: only its entries whose AddressType is "Abbr" are
                ' looked up, so abbreviations missing from the list are never written. An empty
                ' list yields a file holding only the headers and "@End", plus an empty table.
                For i As Integer = 0 To SMimeList.Count - 1
                    If SMimeList(i).AddressType = "Abbr" Then
                        ' SMIME用ABBRデータを取得
                        Dim oAbbr As DevAddress.CAbbr = _
                            oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)

                        ' Numbers not found in oAbbrCollection are skipped without error and use
                        ' no ID. For example, entries 5, 7 and 9 with 7 absent give keys 1 and 2,
                        ' mapped to the AbbrNo of the items found for 5 and 9.
                        If oAbbr IsNot Nothing Then
                            ' Write Data
                            sw.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord()))
                            ' The count is raised only after the write, so a write that throws
                            ' leaves no table entry for that record.
                            CurrentDataNo += 1

                            ' CurrentDataNo only grows, so each assignment adds a new key and
                            ' never overwrites an earlier one.
                            htIDTable.Item(CurrentDataNo) = oAbbr.AbbrNo
                        End If
                    End If
                Next

                ' Terminates the data section; it is reached only when the loop ended without an
                ' exception.
                sw.WriteLine("@End")

                ' The Finally block runs before this value reaches the caller, so the writer is
                ' already closed, and its buffer flushed, when True is returned.
                Return True

            Catch ex As Exception
                ' Every exception, whether from opening the file, looking up an item or building a
                ' record, becomes False without logging. The partially written file stays on disk.
                Return False
            Finally
                If (sw IsNot Nothing) Then
                    ' Exceptions from Close are swallowed so they cannot replace the Boolean
                    ' already chosen by the Try or Catch block.
                    Try
                        sw.Close()
                    Catch ex As Exception
                    Finally
                        sw = Nothing
                    End Try
                End If
            End Try

        End Function

        ''' <summary>
        ''' Same flow as the Abbr variant: it selects ProgramKey entries from SMimeList, resolves
        ''' them by key number in oProgramKeyCollection, and records each item's KeyNo as its ID.
        ''' </summary>
        Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, _
                                ByVal OapMinor As String, _
                                ByVal inProductName As String, _
                                ByVal fileName As String, _
                                ByVal SMimeList As DevAddressbook.CSMimeSettingList, _
                                ByVal oProgramKeyCollection As DevAddress.CProgramKeyCollection, _
                                ByRef htIDTable As Hashtable _
                                ) As Boolean

            Dim sw As System.IO.StreamWriter = Nothing
            Dim DataHeader As DataHeader
            Dim FileHeader As FileHeader
            Dim CurrentDataNo As Integer = 0

            Try
                FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                ' The data-type header carries the same AbbrSmime value as the Abbr variant; only
                ' the column header and the record lines differ.
                DataHeader = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

                htIDTable = New Hashtable

                ' 開く
                sw = New IO.StreamWriter(fileName, False)
                sw.WriteLine(FileHeader.GetLine)
                sw.WriteLine(DataHeader.GetLine)
                ' Write Header
                sw.WriteLine(DevAddress.CProgramKey.GetSmimePackageHeader())

                'SMimeList作成
                Dim key As String = ""
                Dim j As Integer = 0

                For i As Integer = 0 To SMimeList.Count - 1
                    ' Both sides are upper-cased, so "programkey" or "PROGRAMKEY" also match. An
                    ' entry whose AddressType is Nothing makes ToUpper throw, which ends the whole
                    ' build with False.
                    If SMimeList.Item(i).AddressType.ToUpper.Equals("ProgramKey".ToUpper) Then
                        ' SMIME用ProgramKeyデータを取得
                        Dim oProgramKey As DevAddress.CProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)

                        ' Key numbers missing from the collection are skipped and take no ID, as
                        ' in the Abbr variant.
                        If oProgramKey IsNot Nothing Then
                            ' Write Data
                            sw.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord))
                            CurrentDataNo += 1

                            ' Each new sequence number maps to the KeyNo of the item just written.
                            htIDTable.Item(CurrentDataNo) = oProgramKey.KeyNo
                        End If
                    End If
                Next

                ' Reached only if every selected entry was written.
                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                ' Any failure yields False, leaving the partial file and partial table behind.
                Return False
            Finally
                If (sw IsNot Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    Finally
                        sw = Nothing
                    End Try
                End If
            End Try
        End Function

#End Region

#Region "Photo Functions"
        ''' <summary>PackageDataファイル作成（Photo用）</summary>
        ''' <param name="OapMajor">第2引数　OMS_MAJOR_VERSION</param>
        ''' <param name="OapMinor">第3引数　OAP_MINOR_VERSION</param>
        ''' <param name="inProductName">第4引数　OMS_PRODUCT_NAME </param>
        ''' <param name="fileName">第6引数 出力ファイルフルパス データファイル名("{}{DC}.txt"等)</param>
        ''' <param name="oAbbrCollection">第9引数　メモリー上のデータコレクション </param>
        ''' <param name="htIDTable">第11引数　出力するデータのIDテーブル　key=データのNo(Integer)、value=データのID(obj?)</param>
        ''' <returns>True:成功, False:失敗</returns>
        ''' <remarks>PackageDataファイル作成（Photo用）</remarks>
        Public Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, _
                                ByVal OapMinor As String, _
                                ByVal inProductName As String, _
                                ByVal fileName As String, _
                                ByVal oAbbrCollection As DevAddress.CAbbrCollection, _
                                ByRef htIDTable As Hashtable _
                                ) As Boolean
            Dim sw As System.IO.StreamWriter = Nothing
            Dim DataHeader As DataHeader
            Dim FileHeader As FileHeader
            Dim CurrentDataNo As Integer = 0
            ' Holds the raw photo string only to test whether it is empty; the record itself comes
            ' from GetPhotoPackageDataRecord.
            Dim strPhoto As String
            Try
                FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                DataHeader = New DataHeader(CCommon.DataTypeEnum.Photo)

                htIDTable = New Hashtable

                ' 開く
                sw = New System.IO.StreamWriter(fileName, False)
                sw.WriteLine(FileHeader.GetLine)
                sw.WriteLine(DataHeader.GetLine)
                ' Write Header
                sw.WriteLine(DevAddress.CAbbr.GetPhotoPackageHeader())
                ' Walks the whole collection in enumeration order, with no selection list, so ID
                ' numbers follow that order.
                For Each abbr As DevAddress.CAbbr In oAbbrCollection
                    '3Dファイル仕様押下されて場合のPD書き込みに対しての対応
                    If abbr.SendConfiguration.AddressInfo.PhotoEditFlag = 1 OrElse abbr.SendConfiguration.AddressInfo.PhotoEditFlag = 0 Then
                        strPhoto = abbr.SendConfiguration.AddressInfo.PhotoData
                        ' Nothing and "" both skip the entry; AndAlso short-circuits, so Length is
                        ' never read on Nothing.
                        If strPhoto IsNot Nothing AndAlso 0 < strPhoto.Length Then
                            sw.WriteLine(normalizedForPackageData(abbr.GetPhotoPackageDataRecord))
                            CurrentDataNo += 1
                            ' The ID stored is the abbreviation's AbbrNo, under the next sequence
                            ' number.
                            htIDTable.Item(CurrentDataNo) = abbr.AbbrNo
                        End If
                    End If

                Next

                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                Return False
            Finally
                If (sw IsNot Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    Finally
                        sw = Nothing
                    End Try
                End If
            End Try

        End Function
#End Region

        Public Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, _
                                          ByVal OapMinor As String, _
                                          ByVal inProductName As String, _
                                          ByVal fileName As String, _
                                          ByVal oTrackInfoCollection As DevUserAuth.CTrackInfoCollection, _
                                          ByRef htIDTable As Hashtable _
                                       ) As Boolean
            ' Same writer lifecycle as the functions above: it is closed in Finally whatever the
            ' outcome.
            Dim sw As System.IO.StreamWriter = Nothing
            Dim DataHeader As DataHeader
            Dim FileHeader As FileHeader
            Dim CurrentDataNo As Integer = 0

            Try
                ' 初期化
                FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                DataHeader = New DataHeader(CCommon.DataTypeEnum.Track)

                'ID管理用のテーブルを初期化
                htIDTable = New Hashtable

                ' 開く
                sw = New System.IO.StreamWriter(fileName, False)
                sw.WriteLine(FileHeader.GetLine)
                sw.WriteLine(DataHeader.GetLine)
                ' Write Header
                sw.WriteLine(DevUserAuth.CTrackInfo.GetPackageHeader())

                ' Only entries flagged Deleted are written. For example, three entries of which
                ' only the second is Deleted give one record, keyed 1 to that entry's TrackName.
                For Each trackInfo As DevUserAuth.CTrackInfo In oTrackInfoCollection
                    If trackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        ' Write Data
                        sw.WriteLine(normalizedForPackageData(trackInfo.GetPackageDataRecord(False)))
                        ' データIDの記録
                        CurrentDataNo += 1
                        ' Keys are sequence numbers, so two tracks sharing a name get separate
                        ' keys with the same value instead of colliding.
                        htIDTable.Item(CurrentDataNo) = trackInfo.TrackSetting.TrackName
                    End If
                Next

                sw.WriteLine("@End")

                ' An empty or all-undeleted collection still succeeds, producing headers, "@End"
                ' and an empty table.
                Return True

            Catch ex As Exception
                Return False
            Finally
                If (sw IsNot Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    Finally
                        sw = Nothing
                    End Try
                End If
            End Try
        End Function

        ''' <summary>PackageDataファイル作成（Delete用:User）</summary>
        ''' <param name="OapMajor">第2引数　OMS_MAJOR_VERSION</param>
        ''' <param name="OapMinor">第3引数　OAP_MINOR_VERSION</param>
        ''' <param name="inProductName">第4引数　OMS_PRODUCT_NAME </param>
        ''' <param name="fileName">第6引数 出力ファイルフルパス データファイル名("{}{DC}.txt"等)</param>
        ''' <param name="oUserInfoCollection">第9引数　メモリー上のデータコレクション </param>
        ''' <param name="htIDTable">第11引数　出力するデータのIDテーブル　key=データのNo(Integer)、value=データのID(obj?)</param>
        ''' <returns>True:成功, False:失敗</returns>
        ''' <remarks>PackageDataファイル作成（Delete用:User）</remarks>
        Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, _
                                            ByVal OapMinor As String, _
                                            ByVal inProductName As String, _
                                            ByVal fileName As String, _
                                            ByVal oUserInfoCollection As DevUserAuth.CUserInfoCollection, _
                                            ByRef htIDTable As Hashtable _
                                            ) As Boolean 'TASK_014-------------
            ' Same structure as the track variant, applied to user records.
            Dim sw As System.IO.StreamWriter = Nothing
            Dim DataHeader As DataHeader
            Dim FileHeader As FileHeader
            Dim CurrentDataNo As Integer = 0

            Try
                FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                DataHeader = New DataHeader(CCommon.DataTypeEnum.UserAuth)

                htIDTable = New Hashtable

                ' 開く
                sw = New System.IO.StreamWriter(fileName, False)
                sw.WriteLine(FileHeader.GetLine)
                sw.WriteLine(DataHeader.GetLine)
                ' Write Header
                sw.WriteLine(DevUserAuth.CUserInfo.GetPackageHeader())
                For Each user As DevUserAuth.CUserInfo In oUserInfoCollection
                    ' Users in any other edit state are left out of the file entirely.
                    If user.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        ' Write Data
                        sw.WriteLine(normalizedForPackageData(user.GetPackageDataRecord(False))) 'TASK_009
                        ' データIDの記録
                        CurrentDataNo += 1
                        ' The ID is the user name; key N is the Nth Deleted user in collection
                        ' order.
                        htIDTable.Item(CurrentDataNo) = user.AuthUserSetting.UserName
                    End If
                Next

                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                ' Returns False on any exception, including a Nothing AuthUserSetting on a Deleted
                ' user.
                Return False
            Finally
                If (sw IsNot Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    Finally
                        sw = Nothing
                    End Try
                End If
            End Try

        End Function


        Public Shared Function MakeAuthDataPackageDataForDelete(ByVal OapMajor As String,
                                                   ByVal OapMinor As String,
                                                   ByVal inProductName As String,
                                                   ByVal fileName As String,
                                                   ByVal oUserInfoCollection As DevUserAuth.CUserInfoCollection,
                                                   ByVal deviceAuthType As DevAdminCommon.Permanent.CAuthDeviceSetting.AuthDataTypeEnum,
                                                   ByRef htIDTable As Hashtable
                                                   ) As Boolean
            Dim sw As System.IO.StreamWriter = Nothing
            Dim DataHeader As DataHeader
            Dim FileHeader As FileHeader
            Dim CurrentDataNo As Integer = 0

            Try
                FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                DataHeader = New DataHeader(CCommon.DataTypeEnum.AuthData)

                htIDTable = New Hashtable

                ' 開く
                sw = New System.IO.StreamWriter(fileName, False)
                sw.WriteLine(FileHeader.GetLine)
                sw.WriteLine(DataHeader.GetLine)
                ' Write Header
                sw.WriteLine(DevUserAuth.CUserInfo.GetAuthDataPackageHeader())
                ' Unlike the user deletion file, there is no EditFlag filter: every user in the
                ' collection is written.
                For Each user As DevUserAuth.CUserInfo In oUserInfoCollection
                    ' Write Data
                    sw.WriteLine(normalizedForPackageData(user.GetAuthDataPackageDataRecord))
                    ' データIDの記録
                    CurrentDataNo += 1
                    ' The user name is recorded for every record, so the table size equals the
                    ' collection's count on success.
                    htIDTable.Item(CurrentDataNo) = user.AuthUserSetting.UserName
                Next

                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                ' Failure leaves the IDs written so far in the table, the same as the other
                ' builders.
                Return False
            Finally
                If (sw IsNot Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    Finally
                        sw = Nothing
                    End Try
                End If
            End Try

        End Function


        Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, _
                                       ByVal OapMinor As String, _
                                       ByVal inProductName As String, _
                                       ByVal fileName As String, _
                                       ByVal _UserBoxList As DevCabinetCommon.CUserBoxList, _
                                       ByRef htIDTable As Hashtable
                                       ) As Boolean
            Dim sw As System.IO.StreamWriter = Nothing
            Dim DataHeader As DataHeader
            Dim FileHeader As FileHeader
            Dim CurrentDataNo As Integer = 0

            Try
                FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                DataHeader = New DataHeader(CCommon.DataTypeEnum.UserBox)

                htIDTable = New Hashtable

                ' 書く
                sw = New System.IO.StreamWriter(fileName, False)
                sw.WriteLine(FileHeader.GetLine)
                sw.WriteLine(DataHeader.GetLine)
                ' Write Header
                sw.WriteLine(DevCabinetCommon.CBoxInfo.GetPackageHeader())
                ' Every box in the list is written, with no filter, in the list's enumeration
                ' order.
                For Each userBox As DevCabinetCommon.CBoxInfo In _UserBoxList
                    ' Write Data
                    sw.WriteLine(normalizedForPackageData(userBox.GetPackageDataRecord()))
                    ' データIDの記録
                    CurrentDataNo += 1
                    ' BoxID identifies each record; key 1 is the first box enumerated.
                    htIDTable.Item(CurrentDataNo) = userBox.BoxID
                Next

                sw.WriteLine("@End")

                Return True

            Catch ex As Exception
                ' Any exception while opening, writing or building a record returns False.
                Return False
            Finally
                If (sw IsNot Nothing) Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    Finally
                        sw = Nothing
                    End Try
                End If
            End Try
        End Function

#Region "Get PackageData Status"
        ''' <summary>
        ''' Extracts the DevRptSetPackageDataStatus element from a device reply and deserializes it
        ''' into a message object. It returns Nothing when the element is absent or cannot be
        ''' deserialized.
        ''' </summary>
        Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataStatus
            Dim ret As Message.CDevRptSetPackageDataStatus
            Dim xmlDoc As New XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Dim node As XmlNode

            ' xml読み込み
            xmlDoc.XmlResolver = Nothing
            ' LoadXml sits outside the Try, so malformed XML raises an XmlException to the caller
            ' instead of producing Nothing. The resolver is cleared beforehand so external
            ' resources referenced in the text are not fetched.
            xmlDoc.LoadXml(xmlMessage)

            ' namespaces
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            ' The prefix "m" is bound to the caller's namespace URI, so the element must carry
            ' exactly that namespace to be found.
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' rootノードを取得 2012.4.4 namespace対応
                node = xmlDoc.SelectSingleNode("//m:DevRptSetPackageDataStatus", nsmgr)

                ' When no node matched, reading OuterXml throws and the Catch turns that into a
                ' Nothing result. Only the matched subtree is deserialized, using the same
                ' namespace.
                ret = CType(CXmlSerializeUtility.GetDeserializedObject(node.OuterXml, _
                            GetType(Message.CDevRptSetPackageDataStatus), _
                            MessageNamespace), Message.CDevRptSetPackageDataStatus) '2012.4.4 namespace対応
            Catch ex As Exception
                node = Nothing
                ret = Nothing
            End Try

            Return ret
        End Function

#End Region

#Region "Fax Setting"
        ''' <summary>
        ''' Copies selected fax settings from an XML message into the caller's DeviceFaxSetting
        ''' field by field, leaving fields whose element is missing unchanged. It returns False when
        ''' the message has no Fax element.
        ''' </summary>
        Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                   ByRef DeviceFaxSetting As DevAdminCommon.CDeviceFaxSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Dim node As XmlNode

            ' xml読み込み
            xmlDoc.XmlResolver = Nothing
            ' As in the status parser, malformed XML throws to the caller here rather than
            ' returning False.
            xmlDoc.LoadXml(xmlMessage)

            ' namespaces
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' rootノードを取得 2012.4.4 namespace対応
                node = xmlDoc.SelectSingleNode("//Fax")
                If node Is Nothing Then
                    Return False
                End If

                ' Each field is assigned only when its element has a text node, so an empty
                ' element such as <Relay/> keeps the existing value.
                If xmlDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()"))
                End If

                If xmlDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()"))
                End If

                If xmlDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()"))
                End If

                If xmlDoc.SelectSingleNode("//DisplaySetting/Relay/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.Relay = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/Relay/text()"))
                End If

                If xmlDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()"))
                End If

                If xmlDoc.SelectSingleNode("//DisplaySetting/DialIn/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/DialIn/text()"))
                End If

                If xmlDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()"))
                End If

                If xmlDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()"))
                End If


                ' Line1 and Line2 are read separately. If either object or its NetworkSetting is
                ' Nothing, the assignment throws and the Catch returns False after the display
                ' settings have already been changed.
                If xmlDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(xmlDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()"))
                End If
                If xmlDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(xmlDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()"))
                End If

                ' True means the Fax element existed, even if none of the individual settings were
                ' present.
                Return True

            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function
#End Region

    End Class

    ''' <summary>
    ''' Read-only accessors for values under one fixed key. Each call opens and closes the key
    ''' itself, so nothing is cached between calls.
    ''' </summary>
    Public Class CRegUtil
        Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"

        Const DEBUG_KEY_NAME As String = "DebugLog"
        Const RETRY_KEY_NAME As String = "ApiRetryCnt"
        Const DELAY_KEY_NAME As String = "ApiDelay"

        Const FILE_WRITE_KEY_NAME As String = "FWThreshold"

        Public Shared Function getDebugRegistry() As String
            Dim keyRoot As Microsoft.Win32.RegistryKey
            ' Opening with False gives read-only access; OpenSubKey returns Nothing when the key
            ' does not exist, hence the "" result.
            keyRoot = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If keyRoot Is Nothing Then
                Return ""
            End If

            Dim workstr As String
            ' GetValue returns Nothing for a missing value, and Convert.ToString(Nothing) gives
            ' "". Callers therefore see "" for a missing key and a missing value alike; a DWORD
            ' value of 3 comes back as "3".
            workstr = Convert.ToString(keyRoot.GetValue(DEBUG_KEY_NAME))
            keyRoot.Close()

            Return workstr
        End Function

        Public Shared Function getApiRetryRegistry() As String
            Dim keyRoot As Microsoft.Win32.RegistryKey
            keyRoot = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If keyRoot Is Nothing Then
                Return ""
            End If

            Dim workstr As String
            ' Same lookup for the retry count, returned as text for the caller to parse.
            workstr = Convert.ToString(keyRoot.GetValue(RETRY_KEY_NAME))
            keyRoot.Close()

            Return workstr
        End Function

        Public Shared Function getApiDelayRegistry() As String
            Dim keyRoot As Microsoft.Win32.RegistryKey
            keyRoot = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If keyRoot Is Nothing Then
                Return ""
            End If

            Dim workstr As String
            ' Same lookup for the delay value; "" when absent.
            workstr = Convert.ToString(keyRoot.GetValue(DELAY_KEY_NAME))
            keyRoot.Close()

            Return workstr
        End Function

        Public Shared Function getFileWriteThresholdRegistry() As String
            Dim keyRoot As Microsoft.Win32.RegistryKey
            keyRoot = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            If keyRoot Is Nothing Then
                Return ""
            End If

            Dim workstr As String
            ' Same lookup for the file-write threshold value.
            workstr = Convert.ToString(keyRoot.GetValue(FILE_WRITE_KEY_NAME))
            keyRoot.Close()

            Return workstr
        End Function

    End Class

    Public Class CSetting
        ''' <summary>
        ''' Sub key handed to AppSetting.CRegistry; both port settings are read and written under
        ''' it.
        ''' </summary>
        Private Const REG_SUB_KEY As String = "Com"

        ''' <summary>
        ''' Fallback port, written back to storage when the stored value is missing or not an
        ''' integer.
        ''' </summary>
        Private Const DEF_CALLBACK_PORT As Integer = 51987
        Private Const DEF_CALLBACK_PORT_SSL As Integer = 51988
        ''' <summary>
        ''' デバイスの要求ポート(Callback側)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDevReqPort() As Integer

            ' A new CRegistry is created on each call, so changes made elsewhere are seen
            ' immediately.
            Dim oReg As New AppSetting.CRegistry(REG_SUB_KEY)
            Dim dat As String = Convert.ToString(oReg.GetValue("DevReqPort"))
            ' TryParse with Nothing discards the parsed value and only checks validity. For
            ' example, "abc" is replaced by the default and saved, so the next call reads the
            ' saved value.
            If "".Equals(dat) OrElse Not Integer.TryParse(dat, Nothing) Then
                dat = DEF_CALLBACK_PORT.ToString
                oReg.SetValue("DevReqPort", dat)
            End If
            ' This conversion cannot fail, because dat either passed TryParse or was just set to
            ' the default.
            Return Convert.ToInt32(dat)

        End Function
        ''' <summary>
        ''' デバイスの要求ポートSSL(Callback側)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDevReqPortSSL() As Integer
            Dim oReg As New AppSetting.CRegistry(REG_SUB_KEY)
            Dim datStr As String = Convert.ToString(oReg.GetValue("DevReqPortSSL"))


            Dim dat As Integer

            ' Same validation as GetDevReqPort; an invalid SSL value is replaced by the SSL
            ' default and saved.
            If "".Equals(datStr) OrElse Not Integer.TryParse(datStr, Nothing) Then
                dat = DEF_CALLBACK_PORT_SSL
                datStr = dat.ToString
                oReg.SetValue("DevReqPortSSL", datStr)
            Else
                ' Calling GetDevReqPort can itself write the non-SSL default to storage as a side
                ' effect.
                Dim devPort As String = Convert.ToString(GetDevReqPort())

                ' Corrects only the case where both ports equal the non-SSL default. DevReqPort
                ' "51987" with DevReqPortSSL "51987" rewrites the SSL value to "51988"; if both
                ' are "8080", they are left equal.
                If datStr.Equals(devPort) AndAlso datStr.Equals(DEF_CALLBACK_PORT.ToString) Then
                    datStr = DEF_CALLBACK_PORT_SSL.ToString
                    oReg.SetValue("DevReqPortSSL", datStr)
                End If
            End If

            ' datStr is either validated or a default here, so the conversion succeeds.
            Return Convert.ToInt32(datStr)
        End Function
    End Class

End Namespace
