' Parses device reply XML strings into the SDK's device data objects: per-user track counters,
' audit-log status, market area, product and contact details, firmware versions, sensor color
' space, WebDAV settings and four network blocks. Every function loads the string into its own
' XmlDocument with no resolver, queries it with unprefixed XPath, and writes into the object the
' caller passes ByRef. No state is kept between calls, so they can run in any order. The caller
' must pass objects whose nested parts already exist, such as TotalCounterData, Time, Sensor,
' WebDav and its Proxy, because those are dereferenced rather than created. When a function stops
' early, fields it has already written keep their new values.
Option Explicit On

Imports System
Imports System.Runtime

Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO


Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Copies counter values from each TrackCounter element into the matching entry of
        ''' trackLst, using htTrackList to map a TrackID to that entry's index. The result is the
        ''' number of TrackCounter elements found, matched or not. For example, with three elements
        ''' of which two IDs are in the table, two entries change and 3 is returned. With no
        ''' TrackCounterList the result is 0.
        ''' </summary>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef trackLst As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal htTrackList As Hashtable) As Integer

            Dim xmlDoc As New XmlDocument()
            ' With no resolver, DTDs and external entities referenced by the message are not
            ' fetched while loading.
            xmlDoc.XmlResolver = Nothing
            ' LoadXml runs outside the Try, so malformed XML raises to the caller instead of
            ' producing 0.
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim xmlModeNod As Xml.XmlNode
            Dim TrackCounterNses As XmlNodeList
            Dim trackCommonCounterNse As XmlNode
            Dim FunctionCounterNses As XmlNodeList

            Dim typecounter As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
            Dim i As Integer

            Dim j As Integer

            Dim bolIsContain As Boolean

            Dim intTrackArrayIndex As Integer
            Dim strTrackID As String

            Try
                ' TrackCounterList
                xmlModeNod = xmlDoc.SelectSingleNode("//TrackCounterList")
                ' The list is searched for anywhere in the document. Without it there is nothing
                ' to match, and trackLst is left untouched.
                If xmlModeNod Is Nothing Then
                    Return 0
                End If

                ' TotalCounterList 
                ' Ver2.0 COPIER / Printer / Scanner / Facsimile / User TrackList
                '                     / Other  TrackList
                TrackCounterNses = xmlDoc.SelectNodes("//TrackCounterList/TrackCounter")

                i = 0

                For Each xmlElementMode As XmlNode In TrackCounterNses


                    '' TrackID
                    strTrackID = If(xmlElementMode.SelectSingleNode("TrackID/text()", nsmgr) Is Nothing, "", xmlElementMode.SelectSingleNode("TrackID/text()", nsmgr).Value)

                    ' A TrackCounter without TrackID text is looked up under an empty key rather
                    ' than being skipped.
                    bolIsContain = False

                    bolIsContain = htTrackList.Contains(strTrackID)

                    ' Elements whose ID is not in the table are skipped but still counted in the
                    ' return value.
                    If bolIsContain = True Then

                        ' The table value is converted to Integer and used as a position in
                        ' trackLst, so it must be a valid index there.
                        intTrackArrayIndex = htTrackList(strTrackID)


                        Dim trackCounter As DataObjectV62.Device.UserAuth.Parameter.CTrackCounter = trackLst(intTrackArrayIndex).TrackCounter

                        ' This tests whether the current TrackCounter has a TotalCounterList. When it
                        ' does not, the track's existing list is left as it was.
                        trackCommonCounterNse = xmlElementMode.SelectSingleNode("TotalCounterList")

                        ' When the element exists, the previous list is thrown away and rebuilt.
                        ' Counter types missing from this message therefore disappear instead of
                        ' merging with old ones, and an empty TotalCounterList leaves an empty
                        ' collection.
                        If trackCommonCounterNse IsNot Nothing Then

                            trackCounter.TotalCounterList = Nothing
                            ' Add
                            trackCounter.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()

                            Dim typecounterNes As XmlNode

                            ' SelectNodes finds every TotalCounterList child, but only the first
                            ' is read. Item(0) cannot be missing here, because the
                            ' SelectSingleNode check above already found one.
                            FunctionCounterNses = xmlElementMode.SelectNodes("TotalCounterList")

                            ' Type / Count
                            j = 0
                            ' Item(0) is the current TrackCounter's own list. Iterating the node walks
                            ' its child nodes, one per Type/Count entry.
                            For Each typecounterNes In FunctionCounterNses.Item(0)

                                ' Children without a Type element are skipped. A child with Type
                                ' but no Count throws on the Count lookup, which aborts the whole
                                ' call with a result of 0.
                                If typecounterNes.SelectSingleNode("Type") Is Nothing Then

                                Else
                                    typecounter = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter()

                                    typecounter.CounterType = typecounterNes.SelectSingleNode("Type").InnerText

                                    typecounter.Count = typecounterNes.SelectSingleNode("Count").InnerText

                                    trackCounter.TotalCounterList.Add(typecounter)

                                    j = j + 1
                                End If
                            Next

                        End If


                        ' CopyCounterList, PrintCounterList, ScanFaxCounterList and
                        ' OtherTrackCounterList follow the same replace-and-rebuild rule as
                        ' TotalCounterList. Each is rebuilt only when its own element is present.
                        trackCommonCounterNse = xmlElementMode.SelectSingleNode("CopyCounterList")

                        If trackCommonCounterNse IsNot Nothing Then

                            trackCounter.CopyCounterList = Nothing
                            ' Add
                            trackCounter.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()

                            Dim typecounterNes As XmlNode

                            FunctionCounterNses = xmlElementMode.SelectNodes("CopyCounterList")

                            ' Type / Count
                            j = 0
                            For Each typecounterNes In FunctionCounterNses.Item(0)

                                If typecounterNes.SelectSingleNode("Type") Is Nothing Then

                                Else
                                    typecounter = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter()

                                    typecounter.CounterType = typecounterNes.SelectSingleNode("Type").InnerText

                                    typecounter.Count = typecounterNes.SelectSingleNode("Count").InnerText

                                    trackCounter.CopyCounterList.Add(typecounter)

                                    j = j + 1
                                End If
                            Next

                        End If

                        trackCommonCounterNse = xmlElementMode.SelectSingleNode("PrintCounterList")

                        ' As with the lists above, an absent PrintCounterList leaves the entry's
                        ' current print counters unchanged.
                        If trackCommonCounterNse IsNot Nothing Then

                            trackCounter.PrintCounterList = Nothing
                            ' Add
                            trackCounter.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()

                            Dim typecounterNes As XmlNode

                            FunctionCounterNses = xmlElementMode.SelectNodes("PrintCounterList")

                            ' Type / Count
                            j = 0
                            For Each typecounterNes In FunctionCounterNses.Item(0)

                                If typecounterNes.SelectSingleNode("Type") Is Nothing Then

                                Else
                                    typecounter = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter()

                                    typecounter.CounterType = typecounterNes.SelectSingleNode("Type").InnerText

                                    typecounter.Count = typecounterNes.SelectSingleNode("Count").InnerText

                                    trackCounter.PrintCounterList.Add(typecounter)

                                    j = j + 1
                                End If
                            Next

                        End If


                        trackCommonCounterNse = xmlElementMode.SelectSingleNode("ScanFaxCounterList")

                        If trackCommonCounterNse IsNot Nothing Then

                            trackCounter.ScanFaxCounterList = Nothing
                            ' Add
                            trackCounter.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()

                            Dim typecounterNes As XmlNode

                            FunctionCounterNses = xmlElementMode.SelectNodes("ScanFaxCounterList")

                            ' Type / Count
                            j = 0
                            For Each typecounterNes In FunctionCounterNses.Item(0)

                                If typecounterNes.SelectSingleNode("Type") Is Nothing Then

                                Else
                                    ' Each accepted child becomes one CTypeCounter holding the
                                    ' Type and Count texts, added in document order.
                                    typecounter = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter()

                                    typecounter.CounterType = typecounterNes.SelectSingleNode("Type").InnerText

                                    typecounter.Count = typecounterNes.SelectSingleNode("Count").InnerText

                                    trackCounter.ScanFaxCounterList.Add(typecounter)

                                    j = j + 1
                                End If
                            Next

                        End If

                        ' The two rates are set one by one on the existing TotalCounterData, which
                        ' must not be Nothing. An absent rate keeps its old value, while an empty
                        ' element sets the field to its empty InnerText.
                        trackCommonCounterNse = xmlElementMode.SelectSingleNode("TotalCounterData/Nin1TotalRate")

                        If trackCommonCounterNse IsNot Nothing Then

                            ' The value is read from the current TrackCounter.
                            trackCounter.TotalCounterData.Nin1TotalRate = trackCommonCounterNse.InnerText

                        End If

                        trackCommonCounterNse = xmlElementMode.SelectSingleNode("TotalCounterData/DuplexTotalRate")

                        If trackCommonCounterNse IsNot Nothing Then

                            ' Read from the current TrackCounter, as Nin1TotalRate is.
                            trackCounter.TotalCounterData.DuplexTotalRate = trackCommonCounterNse.InnerText

                        End If



                        ' This list is handled last, so a failure here leaves the lists above
                        ' already rebuilt for this entry.
                        trackCommonCounterNse = xmlElementMode.SelectSingleNode("OtherTrackCounterList")

                        If trackCommonCounterNse IsNot Nothing Then

                            trackCounter.OtherTrackCounterList = Nothing
                            ' Add
                            trackCounter.OtherTrackCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()

                            Dim typecounterNes As XmlNode

                            FunctionCounterNses = xmlElementMode.SelectNodes("OtherTrackCounterList")

                            ' Type / Count
                            j = 0
                            For Each typecounterNes In FunctionCounterNses.Item(0)

                                If typecounterNes.SelectSingleNode("Type") Is Nothing Then

                                Else
                                    typecounter = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter()

                                    typecounter.CounterType = typecounterNes.SelectSingleNode("Type").InnerText

                                    typecounter.Count = typecounterNes.SelectSingleNode("Count").InnerText

                                    trackCounter.OtherTrackCounterList.Add(typecounter)

                                    j = j + 1
                                End If
                            Next

                        End If
                        ' Clearing the local variable does not undo the values already written to
                        ' the entry.
                        trackCounter = Nothing

                    End If

                    ' i counts the TrackCounter elements read.
                    i = i + 1

                Next

                ' This counts every TrackCounter element in the message, including those skipped
                ' for lacking a match.
                Return TrackCounterNses.Count
            Catch ex As Exception
                ' No Return follows, so the function yields the Integer default of 0 here, even
                ' when some entries were already updated.
                trackCommonCounterNse = Nothing
            End Try

        End Function

        '★（G）被管理認証有効状態取得 Mod 2009.04.17 
        Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            ' Returns the text of the first AuditLog element found anywhere in the message.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlModeNod As Xml.XmlNode

            Try
                ' AuditLog
                xmlModeNod = xmlDoc.SelectSingleNode("//AuditLog/text()")

                ' If AuditLog is missing or empty, the lookup yields Nothing and reading Value
                ' throws, which the Catch turns into an empty string. Malformed XML still raises,
                ' since LoadXml is outside the Try.
                Return xmlModeNod.Value

            Catch ex As Exception
                xmlModeNod = Nothing
                Return ""
            End Try
        End Function

        '★マーケットエリア取得
        Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                               ByRef DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

            ' Fills the market-area fields of DeviceGeneralInfo. MarketArea and MarketArea2 are
            ' required; the other fields are optional.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            ' As in every function here, LoadXml runs before the Try, so a malformed message
            ' throws rather than returning False.
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlModeNod As Xml.XmlNode

            Try
                ' MarketArea 
                xmlModeNod = xmlDoc.SelectSingleNode("//MarketArea")

                ' A missing MarketArea returns False before anything is written.
                If xmlModeNod Is Nothing Then
                    Return False
                End If

                ' The element test above does not cover an empty element. In that case text() is
                ' Nothing, Value throws and the Catch returns False.
                DeviceGeneralInfo.MarketArea = xmlDoc.SelectSingleNode("//MarketArea/text()").Value

                ' MarketArea2 
                xmlModeNod = xmlDoc.SelectSingleNode("//MarketArea2")

                ' A missing MarketArea2 returns False after MarketArea has already been set, so
                ' False does not mean that nothing changed.
                If xmlModeNod Is Nothing Then
                    Return False
                End If

                DeviceGeneralInfo.MarketArea2 = xmlDoc.SelectSingleNode("//MarketArea2/text()").Value

                'Ver3.7　Mod 2007.11.08　＊存在しない場合を考慮
                ' FaxMarketArea 
                xmlModeNod = xmlDoc.SelectSingleNode("//FaxMarketArea")

                ' FaxMarketArea falls back to "JP" when absent instead of failing, so replies
                ' without it still succeed with that default.
                If xmlModeNod Is Nothing Then
                    DeviceGeneralInfo.FaxMarketArea = "JP"

                Else
                    DeviceGeneralInfo.FaxMarketArea = xmlDoc.SelectSingleNode("//FaxMarketArea/text()").Value

                End If
                '------------------

                ' Type8K 
                xmlModeNod = xmlDoc.SelectSingleNode("//Type8K")

                ' Type8K, Type16K and Fls are optional, and when absent the existing value is
                ' kept. A present but empty element, however, throws and returns False.
                If xmlModeNod Is Nothing Then
                Else
                    DeviceGeneralInfo.Type8K = xmlDoc.SelectSingleNode("//Type8K/text()").Value
                End If
                ' Type16K 
                xmlModeNod = xmlDoc.SelectSingleNode("//Type16K")

                If xmlModeNod Is Nothing Then
                Else
                    DeviceGeneralInfo.Type16K = xmlDoc.SelectSingleNode("//Type16K/text()").Value
                End If

                'Ver3.7　Mod 2007.11.08　＊存在しない場合を考慮
                ' Fls  ※FlsはResara5以降
                xmlModeNod = xmlDoc.SelectSingleNode("//Fls")

                If xmlModeNod Is Nothing Then
                Else
                    DeviceGeneralInfo.Fls = xmlDoc.SelectSingleNode("//Fls/text()").Value

                End If
                '-----------------

                Return True

            Catch ex As Exception
                xmlModeNod = Nothing
                Return False
            End Try

        End Function

        '★機種名、機種IDを取得 Mod 2006.11.21
        Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                               ByRef DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

            ' Fills identity fields, contacts and clock of DeviceGeneralInfo. ProductName,
            ' ProductID, Oem, ExternalIfMode and SerialNumber are required in that order. A
            ' missing one returns False, with the earlier ones already stored.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim c As Object                    '//シリアル化先のオブジェクト
            Dim xs As XmlSerializer            '//XmlSerializerオブジェクト

            Dim xmlModeNod As Xml.XmlNode

            Try
                ' ProductName 
                xmlModeNod = xmlDoc.SelectSingleNode("//ProductName")

                If xmlModeNod Is Nothing Then
                    Return False
                End If

                DeviceGeneralInfo.ProductName = xmlDoc.SelectSingleNode("//ProductName/text()").Value

                ' ProductID 
                xmlModeNod = xmlDoc.SelectSingleNode("//ProductID")

                If xmlModeNod Is Nothing Then
                    Return False
                End If

                DeviceGeneralInfo.ProductID = xmlDoc.SelectSingleNode("//ProductID/text()").Value

                'Ver3.9　Add 2009.02.16　　デバイス管理のエラー問題
                'ProductIDは存在するが、DeviceIDが存在しない場合があるため、
                'DeviceIDが存在しない場合、ブランクでセットする
                xmlModeNod = xmlDoc.SelectSingleNode("//DeviceID")

                ' DeviceID is optional. If absent, the current value is kept; if present but
                ' empty, an empty string is set; otherwise its text is stored.
                If xmlModeNod IsNot Nothing Then
                    If xmlDoc.SelectSingleNode("//DeviceID/text()") Is Nothing Then
                        DeviceGeneralInfo.DeviceID = ""
                    Else
                        DeviceGeneralInfo.DeviceID = xmlDoc.SelectSingleNode("//DeviceID/text()").Value
                    End If
                End If
                '############################################################

                ' VM11において Mod 2006.11.21
                ' Oem 
                xmlModeNod = xmlDoc.SelectSingleNode("//Oem")

                If xmlModeNod Is Nothing Then
                    Return False
                End If

                DeviceGeneralInfo.Oem = xmlDoc.SelectSingleNode("//Oem/text()").Value

                ' ExternalIfMode
                xmlModeNod = xmlDoc.SelectSingleNode("//ExternalIfMode")

                If xmlModeNod Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ExternalIfMode = xmlDoc.SelectSingleNode("//ExternalIfMode/text()").Value
                '-------------

                '---Ver2.0-------------------------------------------------------------------------- 
                ' SerialNumber
                xmlModeNod = xmlDoc.SelectSingleNode("//SerialNumber")

                If xmlModeNod Is Nothing Then
                    Return False
                End If

                DeviceGeneralInfo.SerialNumber = xmlDoc.SelectSingleNode("//SerialNumber/text()").Value


                ' The inner Try covers the contact and time parts. Its Catch and the outer one
                ' both return False, and its Finally clears the locals on every exit from this
                ' block.
                Try
                    '-  GeneralContact 
                    xmlModeNod = xmlDoc.SelectSingleNode("//GeneralContact")

                    ' The contact object is replaced as a whole by one deserialized from the
                    ' element's own markup, rather than having fields copied into the existing
                    ' one.
                    If xmlModeNod IsNot Nothing Then
                        'シリアル化先のオブジェクトを生成する
                        xs = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CGeneralContact))

                        'オブジェクトへデシリアライズ
                        c = xs.Deserialize(New StringReader(xmlModeNod.OuterXml))

                        '装置情報へ設定
                        DeviceGeneralInfo.GeneralContact = CType(c, DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CGeneralContact)


                    End If


                    ' UserContanct
                    xmlModeNod = xmlDoc.SelectSingleNode("//UserContact")

                    ' An absent UserContact leaves the current contact object unchanged, just as
                    ' for GeneralContact.
                    If xmlModeNod IsNot Nothing Then
                        'シリアル化先のオブジェクトを生成する
                        xs = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CUserContanct))

                        'オブジェクトへデシリアライズ
                        c = xs.Deserialize(New StringReader(xmlModeNod.OuterXml))

                        '装置情報へ設定
                        DeviceGeneralInfo.UserContanct = CType(c, DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CUserContanct)


                    End If

                    ' Time
                    xmlModeNod = xmlDoc.SelectSingleNode("//Time")

                    ' Once Time exists, Hour, Minute, Second, Year, Month and Day are all
                    ' required. A missing one makes Value throw, and the call returns False after
                    ' the earlier parts were set. The existing Time object is filled field by
                    ' field, not replaced.
                    If xmlModeNod Is Nothing Then

                    Else
                        DeviceGeneralInfo.Time.Hour = xmlDoc.SelectSingleNode("//Time/Hour/text()").Value
                        DeviceGeneralInfo.Time.Minute = xmlDoc.SelectSingleNode("//Time/Minute/text()").Value
                        DeviceGeneralInfo.Time.Second = xmlDoc.SelectSingleNode("//Time/Second/text()").Value
                        DeviceGeneralInfo.Time.Year = xmlDoc.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = xmlDoc.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = xmlDoc.SelectSingleNode("//Time/Day/text()").Value


                        ' The three TimeZone2 parts are each optional and are checked on their
                        ' text node, so an absent or empty one keeps its old value.
                        xmlModeNod = xmlDoc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")

                        If xmlModeNod IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.GmtDirection = xmlModeNod.Value

                        End If

                        xmlModeNod = xmlDoc.SelectSingleNode("//Time/TimeZone2/Hour/text()")

                        If xmlModeNod IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Hour = xmlModeNod.Value

                        End If

                        xmlModeNod = xmlDoc.SelectSingleNode("//Time/TimeZone2/Minute/text()")

                        If xmlModeNod IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Minute = xmlModeNod.Value

                        End If

                    End If

                    ' Returning from inside the Try still runs the Finally below before leaving.
                    Return True

                Catch ex As Exception
                    Return False
                Finally
                    xs = Nothing
                    c = Nothing
                    xmlModeNod = Nothing
                End Try
                '-------------------------------------------------------------------------- 

            Catch ex As Exception
                ' Reached for failures before the inner Try, such as an empty ProductName or
                ' SerialNumber element.
                xmlModeNod = Nothing
                Return False
            End Try

        End Function


        '★FwVersionを取得
        Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                               ByRef DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

            ' Rebuilds DeviceGeneralInfo.VersionList from every VersionList/Version element in the
            ' message.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlModeNod As XmlNode
            Dim xmlElementModes As XmlNodeList
            Dim versionData As DataObjectV62.Device.AdminSetting.DetailInfo.CVersion
            Dim xs As XmlSerializer
            Dim c As Object

            Try
                'Version
                xmlModeNod = xmlDoc.SelectSingleNode("//Version")
                ' The guard looks for a Version element at any depth, not specifically under
                ' VersionList. If Version appears only elsewhere, the list is cleared, left empty,
                ' and True is returned.
                If xmlModeNod Is Nothing Then
                    Return False
                End If

                'バージョンリスト
                xmlElementModes = xmlDoc.SelectNodes("//VersionList/Version")
                '既存のコレクションデータを破棄
                DeviceGeneralInfo.VersionList = Nothing

                'バージョンコレクションの生成
                DeviceGeneralInfo.VersionList = New DataObjectV62.Device.AdminSetting.DetailInfo.CVersionCollection()

                '####################################################################
                'バージョンリスト解析と登録
                '####################################################################

                For Each xmlElementMode As Xml.XmlNode In xmlElementModes
                    'バージョン生成
                    versionData = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CVersion()

                    ' A serializer is built for each element, and each CVersion is produced from
                    ' that element's outer markup.
                    xs = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CVersion))

                    'オブジェクトへデシリアライズ
                    c = xs.Deserialize(New StringReader(xmlElementMode.OuterXml))


                    ' A deserialization failure jumps to the Catch. VersionList then holds only
                    ' the versions added before it, and the call returns False.
                    versionData = CType(c, DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CVersion)
                    'バージョンコレクションへ追加
                    DeviceGeneralInfo.VersionList.Add(versionData)
                Next

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Runs after both the True and False returns; it only releases locals.
                xmlModeNod = Nothing
                c = Nothing
                xs = Nothing
            End Try

        End Function

        '★SensorColorSpaceを取得
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                               ByRef DeviceDetailInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceDetailInfo) As Boolean

            ' Copies the first ColorSpace element's text into DeviceDetailInfo.Sensor, whose
            ' Sensor object must already exist.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlModeNod As Xml.XmlNode

            Try
                ' ColorSpace 
                xmlModeNod = xmlDoc.SelectSingleNode("//ColorSpace")

                If xmlModeNod Is Nothing Then
                    Return False
                End If

                ' An absent ColorSpace returns False above. A present but empty one also ends in
                ' False through the Catch, because text() is Nothing.
                DeviceDetailInfo.Sensor.ColorSpace = xmlDoc.SelectSingleNode("//ColorSpace/text()").Value


                Return True

            Catch ex As Exception
                xmlModeNod = Nothing
                Return False
            End Try

        End Function

        '★WebDavSetting取得 
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                               ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Fills DeviceNetworkSetting.WebDav from the first WebDavSetting element. Every other
            ' lookup is relative to that element, with .// matching the first such descendant at
            ' any depth.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlModeNod As Xml.XmlNode

            Try
                'WebDavSetting
                xmlModeNod = xmlDoc.SelectSingleNode("//WebDavSetting")

                If xmlModeNod Is Nothing Then
                    Return False
                Else

                    ' Enable is read under WebDavSetting only. An empty one throws and returns False.
                    DeviceNetworkSetting.WebDav.Enable = xmlModeNod.SelectSingleNode(".//Enable/text()").Value
                End If

                ' CertificationCharSet and TimeOut are read unconditionally, so isNullStr receives
                ' Nothing whenever either element or its text is missing.
                DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(xmlModeNod.SelectSingleNode(".//CertificationCharSet/text()"))
                DeviceNetworkSetting.WebDav.TimeOut = isNullStr(xmlModeNod.SelectSingleNode(".//TimeOut/text()"))

                ' Proxy/Password
                If xmlModeNod.SelectSingleNode(".//Proxy/Password/text()") IsNot Nothing Then
                    ' Password and PasswordEnable are tested on their text node, so an empty
                    ' element leaves the current value in place.
                    DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(xmlModeNod.SelectSingleNode(".//Proxy/Password/text()"))
                End If
                ' Proxy/PasswordEnable
                If xmlModeNod.SelectSingleNode(".//Proxy/PasswordEnable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(xmlModeNod.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
                End If
                ' PortNo
                If xmlModeNod.SelectSingleNode(".//Proxy/PortNo") IsNot Nothing Then
                    ' PortNo, ServerAddress and UserName are tested on the element instead. An
                    ' empty one therefore still calls isNullStr, passing Nothing.
                    DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(xmlModeNod.SelectSingleNode(".//Proxy/PortNo/text()"))
                End If
                ' Proxy/ServerAddress
                If xmlModeNod.SelectSingleNode(".//Proxy/ServerAddress") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(xmlModeNod.SelectSingleNode(".//Proxy/ServerAddress/text()"))
                End If
                ' Proxy/UserName
                If xmlModeNod.SelectSingleNode(".//Proxy/UserName") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(xmlModeNod.SelectSingleNode(".//Proxy/UserName/text()"))
                End If


                'Ver 3.8 Mod 2008.02.14　装置詳細：全体レイアウトの不具合
                If xmlModeNod.SelectSingleNode(".//ChunkSend") IsNot Nothing Then
                    ' ChunkSend uses the same element test and is left unchanged when absent.
                    DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(xmlModeNod.SelectSingleNode(".//ChunkSend/text()"))
                End If
                '----------------------------------------------

                If xmlModeNod.SelectSingleNode(".//VerificationStrength/ExpirationDate") IsNot Nothing Then
                    ' The five VerificationStrength fields are each optional and are tested on the
                    ' element, like PortNo.
                    DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = isNullStr(xmlModeNod.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))
                End If
                If xmlModeNod.SelectSingleNode(".//VerificationStrength/CN") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(xmlModeNod.SelectSingleNode(".//VerificationStrength/CN/text()"))
                End If
                If xmlModeNod.SelectSingleNode(".//VerificationStrength/KeyDirections") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = isNullStr(xmlModeNod.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
                End If
                If xmlModeNod.SelectSingleNode(".//VerificationStrength/Chain") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(xmlModeNod.SelectSingleNode(".//VerificationStrength/Chain/text()"))
                End If
                If xmlModeNod.SelectSingleNode(".//VerificationStrength/LapseConfirmation") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = isNullStr(xmlModeNod.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
                End If


                ' Any exception above, including one from a Proxy or VerificationStrength object
                ' that is Nothing, is caught and returns False. Fields set before it keep their
                ' values.
                Return True

            Catch ex As Exception
                xmlModeNod = Nothing
                Return False
            End Try

        End Function

        '★AppleTalk取得
        Public Shared Function SetDeviceNetworkSetting_Appletalk(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                               ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Replaces DeviceNetworkSetting.AppleTalk with an object deserialized from the first
            ' AppleTalk element. There is no Try here. A missing element makes OuterXml throw, and
            ' that exception, like a serializer error, reaches the caller instead of becoming
            ' False.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlModeNod As Xml.XmlNode

            Dim c As Object                    '//シリアル化先のオブジェクト
            Dim xs As XmlSerializer

            xmlModeNod = xmlDoc.SelectSingleNode("//AppleTalk")
            xs = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CAppleTalk))
            c = xs.Deserialize(New StringReader(xmlModeNod.OuterXml))
            ' False is returned only when Deserialize yields Nothing, and in that case the
            ' existing AppleTalk object is kept.
            If c IsNot Nothing Then
                DeviceNetworkSetting.AppleTalk = CType(c, DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CAppleTalk)
                Return True
            Else
                Return False
            End If

        End Function
        '★Bonjour取得
        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                               ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Same pattern as the AppleTalk setter, for the first Bonjour element. A missing
            ' element raises to the caller rather than returning False.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlModeNod As Xml.XmlNode

            Dim c As Object                    '//シリアル化先のオブジェクト
            Dim xs As XmlSerializer

            xmlModeNod = xmlDoc.SelectSingleNode("//Bonjour")
            xs = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CBonjour))
            c = xs.Deserialize(New StringReader(xmlModeNod.OuterXml))
            If c IsNot Nothing Then
                DeviceNetworkSetting.Bonjour = CType(c, DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CBonjour)
                Return True
            Else
                Return False
            End If

        End Function
        '★ファイアーウォール取得
        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                               ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Same pattern for the first Filtering element. The result is stored in the
            ' IPFiltering property as a CIPFiltering, so the element name and the property name
            ' differ.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlModeNod As Xml.XmlNode

            Dim c As Object                    '//シリアル化先のオブジェクト
            Dim xs As XmlSerializer

            xmlModeNod = xmlDoc.SelectSingleNode("//Filtering")
            xs = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CIPFiltering))
            c = xs.Deserialize(New StringReader(xmlModeNod.OuterXml))
            ' On success the previous IPFiltering object is replaced as a whole, not merged.
            If c IsNot Nothing Then
                DeviceNetworkSetting.IPFiltering = CType(c, DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CIPFiltering)
                Return True
            Else
                Return False
            End If

        End Function
        '★FtpClient取得
        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                               ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Same pattern for the first FtpClient element. Nothing here catches exceptions, so
            ' callers must handle them.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlModeNod As Xml.XmlNode

            Dim c As Object                    '//シリアル化先のオブジェクト
            Dim xs As XmlSerializer

            xmlModeNod = xmlDoc.SelectSingleNode("//FtpClient")
            xs = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CFtpClient))
            c = xs.Deserialize(New StringReader(xmlModeNod.OuterXml))
            ' As in the other network setters, the Else branch is reached only if Deserialize
            ' returns Nothing, which leaves FtpClient unchanged.
            If c IsNot Nothing Then
                DeviceNetworkSetting.FtpClient = CType(c, DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CFtpClient)
                Return True
            Else
                Return False
            End If

        End Function


    End Class '################################ End Class #################################
End Namespace '############################ End Namespace #############################
