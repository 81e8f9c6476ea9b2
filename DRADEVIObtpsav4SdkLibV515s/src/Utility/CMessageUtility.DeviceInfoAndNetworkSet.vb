' Parses XML reply messages from a device into the SDK's data objects. It covers per-track usage
' counters, the audit-log text, market area, product and clock details, the firmware version list,
' the sensor color space, WebDAV settings, and the AppleTalk, Bonjour, IP filtering, FTP client,
' FTP server and IPP network sections. Every public method loads its own XmlDocument from the
' given string, and every one except GetLosStatus writes into an object the caller passes ByRef,
' changing its fields in place. No state is kept between calls, so the methods can be called in
' any order. Values are read either field by field with XPath queries, mostly ones that search the
' whole document, or by handing one element's outer XML to XmlSerializer for the matching data
' class. Fields written before a failure stay written.
Option Infer Off
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>トラックカウンタ取得失敗時の戻り値(取得件数0)</summary>
        Private Const TRACKINFO_ERROR As Integer = 0

        ''' <summary>解析失敗を出力し、取得件数0を返す</summary>
        Private Shared Function SetFalse(ByVal sPlace As String, ByVal sMessage As String) As Integer
            ' Debug.WriteLine is compiled only into builds that define DEBUG, so release builds
            ' report nothing. The caller only sees the 0 that is returned.
            Debug.WriteLine(sPlace & ": " & sMessage)
            ' Returning 0 makes a parse failure look the same to the caller as a message without a
            ' TrackCounterList.
            Return TRACKINFO_ERROR
        End Function

#Region "View"
        ''' <summary>
        ''' Updates counters of tracks already held in trackLst and adds no tracks. htTrackList maps
        ''' a TrackID string to an Integer index into trackLst. The return value is the number of
        ''' TrackCounter elements in the message, matched or not. For example, three TrackCounter
        ''' elements of which two have known IDs update two tracks and return 3.
        ''' </summary>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                               ByRef trackLst As CTrackInfoCollection, ByVal htTrackList As Hashtable) As Integer
            Dim tmpStr As String
            Dim bl As Boolean

            Dim doc As XmlDocument = New XmlDocument()
            ' With no resolver, LoadXml does not fetch external DTDs or entities named in the
            ' message.
            doc.XmlResolver = Nothing
            ' LoadXml runs before the Try, so malformed XML raises an XmlException to the caller
            ' instead of returning 0.
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                ' The // search finds a TrackCounterList at any depth. Without one the method
                ' returns 0 before touching trackLst.
                node = doc.SelectSingleNode("//TrackCounterList")
                If node Is Nothing Then
                    Return TRACKINFO_ERROR
                End If

                Dim i As Integer = 0
                ' Only TrackCounter elements that are direct children of a TrackCounterList are
                ' counted and walked.
                Dim trackListNode As XmlNodeList = doc.SelectNodes("//TrackCounterList/TrackCounter")
                For Each nodeTrack As XmlNode In trackListNode
                    ' The path is relative, so nodeTrack reads only its own TrackID. A TrackCounter
                    ' without TrackID text gives "" and is skipped.
                    tmpStr = If(nodeTrack.SelectSingleNode("TrackID/text()", nsmgr) Is Nothing, "", nodeTrack.SelectSingleNode("TrackID/text()", nsmgr).Value)
                    bl = False
                    bl = htTrackList.Contains(tmpStr)
                    If bl = True Then
                        ' The Hashtable value is cast to Integer and used as the trackLst index. A
                        ' non-Integer value or an out-of-range index throws, and the Catch then
                        ' returns 0.
                        Dim trackIndex As Integer = CType(htTrackList(tmpStr), Integer)
                        Dim trackInfo As CTrackInfo = trackLst.Item(trackIndex)

                        Dim trackCounter As CTrackCounter = trackInfo.TrackCounter

                        '设置TotalCounterList
                        Dim tool_counter As CTypeCounter
                        ' This test looks only inside nodeTrack, so a list is replaced only when this
                        ' TrackCounter carries it.
                        node = nodeTrack.SelectSingleNode("TotalCounterList")
                        If node IsNot Nothing Then
                            ' A fresh collection replaces the old one, so counters from an earlier
                            ' call do not pile up with the new ones.
                            trackCounter.TotalCounterList = Nothing
                            trackCounter.TotalCounterList = New CTypeCounterCollection
                            ' This is nodeTrack's own TotalCounterList. The Copy, Print and ScanFax
                            ' blocks below follow the same rule.
                            Dim totalCounterList As XmlNode = nodeTrack.SelectSingleNode("TotalCounterList")
                            Dim j As Integer = 0
                            ' The loop walks the list element's child nodes in document order, and
                            ' each child that has a Type child becomes one CTypeCounter.
                            For Each typeCounter As XmlNode In totalCounterList
                                ' Children without a Type element, such as stray elements, are
                                ' passed over rather than stopping the walk.
                                If typeCounter.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If
                                tool_counter = New CTypeCounter()
                                tool_counter.CounterType = typeCounter.SelectSingleNode("Type").InnerText
                                ' Count is read without a null test. A counter with Type but no
                                ' Count throws, and the whole call returns 0 after the lists
                                ' already replaced have been filled only up to that point.
                                tool_counter.Count = typeCounter.SelectSingleNode("Count").InnerText
                                trackCounter.TotalCounterList.Add(tool_counter)
                                j = j + 1
                            Next
                        End If

                        '设置CopyCounterList
                        node = nodeTrack.SelectSingleNode("CopyCounterList")
                        If node IsNot Nothing Then
                            trackCounter.CopyCounterList = Nothing
                            trackCounter.CopyCounterList = New CTypeCounterCollection
                            Dim copyCounterList As XmlNode = nodeTrack.SelectSingleNode("CopyCounterList")
                            Dim j As Integer = 0
                            ' As in the total block, entries keep the order of the message, so the
                            ' collection index matches the element position among counters that
                            ' have a Type.
                            For Each typeCounter As XmlNode In copyCounterList
                                If typeCounter.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If
                                tool_counter = New CTypeCounter()
                                tool_counter.CounterType = typeCounter.SelectSingleNode("Type").InnerText
                                tool_counter.Count = typeCounter.SelectSingleNode("Count").InnerText
                                trackCounter.CopyCounterList.Add(tool_counter)
                                j = j + 1
                            Next
                        End If

                        '设置PrintCounterList
                        node = nodeTrack.SelectSingleNode("PrintCounterList")
                        If node IsNot Nothing Then
                            trackCounter.PrintCounterList = Nothing
                            trackCounter.PrintCounterList = New CTypeCounterCollection
                            Dim printCounterList As XmlNode = nodeTrack.SelectSingleNode("PrintCounterList")
                            Dim j As Integer = 0
                            ' Print counters are filled in the same way and order. A Count-less
                            ' entry here also aborts the remaining ScanFax block for this track
                            ' and all later tracks.
                            For Each typeCounter As XmlNode In printCounterList
                                If typeCounter.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If
                                tool_counter = New CTypeCounter()
                                tool_counter.CounterType = typeCounter.SelectSingleNode("Type").InnerText
                                tool_counter.Count = typeCounter.SelectSingleNode("Count").InnerText
                                trackCounter.PrintCounterList.Add(tool_counter)
                                j = j + 1
                            Next
                        End If

                        '设置ScanFaxCounterList
                        node = nodeTrack.SelectSingleNode("ScanFaxCounterList")
                        If node IsNot Nothing Then
                            trackCounter.ScanFaxCounterList = Nothing
                            trackCounter.ScanFaxCounterList = New CTypeCounterCollection
                            Dim scanFaxCounterList As XmlNode = nodeTrack.SelectSingleNode("ScanFaxCounterList")
                            Dim j As Integer = 0
                            ' ScanFax is the last list handled for a track. The track is done
                            ' after this loop and the walk moves on to the next TrackCounter.
                            For Each typeCounter As XmlNode In scanFaxCounterList
                                If typeCounter.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If
                                tool_counter = New CTypeCounter()
                                tool_counter.CounterType = typeCounter.SelectSingleNode("Type").InnerText
                                tool_counter.Count = typeCounter.SelectSingleNode("Count").InnerText
                                trackCounter.ScanFaxCounterList.Add(tool_counter)
                                j = j + 1
                            Next
                        End If

                    End If '通过trackID进行查找

                    i = i + 1
                Next

                ' trackListNode.Count includes TrackCounter elements whose TrackID was empty or
                ' unknown.
                Return trackListNode.Count

            Catch ex As Exception

                node = Nothing
                ' Any exception during the walk ends here. Tracks updated before the failure keep
                ' their new lists, and the caller receives 0.
                Return SetFalse("SetJobStatus during Parser xmlMessage", ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Returns the text of the first AuditLog element found anywhere in the message. It returns
        ''' "" when the element is missing or has no text, because node is then Nothing and reading
        ''' Value throws into the Catch. For example, an AuditLog element holding ON returns "ON".
        ''' </summary>
        Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim tmpparam As String
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//AuditLog/text()")
                tmpparam = node.Value
                Return tmpparam
            Catch ex As Exception
                node = Nothing
                tmpparam = ""
            End Try
            ' Reached only through the Catch, where tmpparam has been set to "".
            Return tmpparam
        End Function

        ''' <summary>
        ''' 设定设备所在地可区信息
        ''' </summary>
        ''' <remarks>渲染层在调用该函数之后应判断两个MarketArea必有值，而FaxMarketArea可能没有，则使用更新前的值</remarks>
        Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                              ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean
            ' MarketArea and MarketArea2 are required. FaxMarketArea falls back to a fixed value,
            ' and Type8K, Type16K and Fls are optional. Each field is written before the next
            ' check, so a message with MarketArea but no MarketArea2 returns False with MarketArea
            ' already updated.
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//MarketArea")
                If node Is Nothing Then
                    Return False
                End If
                ' An element that is present but empty has no text() node, so .Value throws and
                ' the Catch returns False.
                DeviceGeneralInfo.MarketArea = doc.SelectSingleNode("//MarketArea/text()").Value
                node = doc.SelectSingleNode("//MarketArea2")
                If node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.MarketArea2 = doc.SelectSingleNode("//MarketArea2/text()").Value
                node = doc.SelectSingleNode("//FaxMarketArea")
                If node Is Nothing Then
                    ' A message without FaxMarketArea always sets "JP" here rather than keeping
                    ' the earlier value.
                    DeviceGeneralInfo.FaxMarketArea = "JP"
                Else
                    DeviceGeneralInfo.FaxMarketArea = doc.SelectSingleNode("//FaxMarketArea/text()").Value
                End If
                '根GSL-1657，portJSDK add begin
                node = doc.SelectSingleNode("//Type8K")
                ' The empty Then branch means an absent Type8K keeps whatever value
                ' DeviceGeneralInfo already held. Type16K and Fls below work the same way.
                If node Is Nothing Then
                Else
                    DeviceGeneralInfo.Type8K = doc.SelectSingleNode("//Type8K/text()").Value
                End If
                node = doc.SelectSingleNode("//Type16K")
                If node Is Nothing Then
                Else
                    DeviceGeneralInfo.Type16K = doc.SelectSingleNode("//Type16K/text()").Value
                End If
                node = doc.SelectSingleNode("//Fls")
                If node Is Nothing Then
                Else
                    DeviceGeneralInfo.Fls = doc.SelectSingleNode("//Fls/text()").Value
                End If
                '根GSL-1657，portJSDK add end
                Return True

            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ProductName, ProductID, Oem, ExternalIfMode and SerialNumber are required in that order,
        ''' and each is stored before the next is checked. A message lacking Oem therefore returns
        ''' False with name, ID and DeviceID already updated. Contacts and clock are read in an
        ''' inner Try after the required fields.
        ''' </summary>
        Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                             ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean
            Dim obj As Object
            Dim serializerObj As XmlSerializer
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//ProductName")
                If node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ProductName = doc.SelectSingleNode("//ProductName/text()").Value
                node = doc.SelectSingleNode("//ProductID")
                If node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ProductID = doc.SelectSingleNode("//ProductID/text()").Value
                node = doc.SelectSingleNode("//DeviceID")
                ' DeviceID is optional. When present but empty it becomes "", and when absent the
                ' earlier DeviceID is left as it was.
                If node IsNot Nothing Then
                    If doc.SelectSingleNode("//DeviceID/text()") Is Nothing Then
                        DeviceGeneralInfo.DeviceID = ""
                    Else
                        DeviceGeneralInfo.DeviceID = doc.SelectSingleNode("//DeviceID/text()").Value
                    End If
                Else

                End If

                node = doc.SelectSingleNode("//Oem")
                If node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.Oem = doc.SelectSingleNode("//Oem/text()").Value

                node = doc.SelectSingleNode("//ExternalIfMode")
                If node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ExternalIfMode = doc.SelectSingleNode("//ExternalIfMode/text()").Value

                node = doc.SelectSingleNode("//SerialNumber")
                If node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.SerialNumber = doc.SelectSingleNode("//SerialNumber/text()").Value

                Try
                    node = doc.SelectSingleNode("//GeneralContact")
                    If node IsNot Nothing Then
                        ' XmlSerializer reads the element's outer XML, so the element name and
                        ' namespace must fit CGeneralContact's serialization mapping. A mismatch
                        ' throws, and the inner Catch returns False.
                        serializerObj = New XmlSerializer(GetType(CGeneralContact))
                        obj = serializerObj.Deserialize(New System.IO.StringReader(node.OuterXml))
                        DeviceGeneralInfo.GeneralContact = CType(obj, CGeneralContact)
                    End If

                    node = doc.SelectSingleNode("//UserContact")
                    If node IsNot Nothing Then
                        ' The deserialized object replaces UserContanct as a whole. Fields absent
                        ' from the element are not merged from the earlier object.
                        serializerObj = New XmlSerializer(GetType(CUserContanct))
                        obj = serializerObj.Deserialize(New System.IO.StringReader(node.OuterXml))
                        DeviceGeneralInfo.UserContanct = CType(obj, CUserContanct)
                    End If

                    node = doc.SelectSingleNode("//Time")
                    If node IsNot Nothing Then
                        ' When Time is present, all six of Hour, Minute, Second, Year, Month and
                        ' Day must carry text. The first missing one throws after the earlier ones
                        ' are written. DeviceGeneralInfo.Time must already be an object, since its
                        ' fields are set in place.
                        DeviceGeneralInfo.Time.Hour = doc.SelectSingleNode("//Time/Hour/text()").Value
                        DeviceGeneralInfo.Time.Minute = doc.SelectSingleNode("//Time/Minute/text()").Value
                        DeviceGeneralInfo.Time.Second = doc.SelectSingleNode("//Time/Second/text()").Value
                        DeviceGeneralInfo.Time.Year = doc.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = doc.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = doc.SelectSingleNode("//Time/Day/text()").Value
                        ' Each TimeZone2 part is optional and checked by itself. A missing one
                        ' keeps its earlier value, but Time.TimeZone2 must exist for any of them
                        ' to be set.
                        node = doc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                        If node IsNot Nothing Then
                            '根据GSL-1631，设备详情检索有时会失败/20141008/start
                            DeviceGeneralInfo.Time.TimeZone2.GmtDirection = node.Value
                            '根据GSL-1631，设备详情检索有时会失败/20141008/end
                        End If
                        node = doc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                        If node IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Hour = node.Value
                        End If
                        node = doc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                        If node IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Minute = node.Value
                        End If
                    End If
                    ' The Finally block below runs before this True reaches the caller.
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    serializerObj = Nothing
                    obj = Nothing
                    node = Nothing
                End Try
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds DeviceGeneralInfo.VersionList from every Version element under a VersionList.
        ''' Each one is deserialized into a CVersion and added in document order.
        ''' </summary>
        Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                            ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean
            Dim obj As Object
            Dim serializerObj As XmlSerializer
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                ' The gate tests for a Version element anywhere. A message whose Version elements
                ' are not under a VersionList passes it, and the method returns True with an empty
                ' list.
                node = doc.SelectSingleNode("//Version")
                If node Is Nothing Then
                    Return False
                End If
                Dim nodelist As XmlNodeList = doc.SelectNodes("//VersionList/Version")
                Dim CVersion As CVersion
                ' The old list is discarded before the loop. A deserialization failure partway
                ' through returns False and leaves a new list holding only the entries added so
                ' far.
                DeviceGeneralInfo.VersionList = Nothing
                DeviceGeneralInfo.VersionList = New CVersionCollection
                For Each modelNode As XmlNode In nodelist
                    CVersion = New CVersion
                    ' Each Version element is deserialized on its own from its outer XML, so its
                    ' name must match CVersion's serialization mapping.
                    serializerObj = New XmlSerializer(GetType(CVersion))
                    obj = serializerObj.Deserialize(New System.IO.StringReader(modelNode.OuterXml))
                    CVersion = CType(obj, CVersion)
                    DeviceGeneralInfo.VersionList.Add(CVersion)
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Runs whether the method returns True or False. It only clears locals, and the
                ' list already assigned to DeviceGeneralInfo stays.
                node = Nothing
                obj = Nothing
                serializerObj = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 校验数据获取IS需要的数据
        ''' </summary>
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                            ByRef DeviceDetailInfo As CDeviceDetailInfo) As Boolean
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                ' The first ColorSpace element anywhere in the message is used. A present but
                ' empty element throws on .Value and returns False.
                node = doc.SelectSingleNode("//ColorSpace")
                If node Is Nothing Then
                    Return False
                End If
                ' DeviceDetailInfo.Sensor must already exist, because only its ColorSpace field is
                ' written.
                DeviceDetailInfo.Sensor.ColorSpace = doc.SelectSingleNode("//ColorSpace/text()").Value
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function
        ''xxx #2677
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                                      ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
            ' Reads WebDAV settings into the existing DeviceNetworkSetting.WebDav object field by
            ' field. The object is not replaced, so fields the message omits keep their earlier
            ' values, except the two passed to isNullStr without a guard.
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            '20150729 add withdraw 3197 start
            Dim node As XmlNode
            Try
                ' The fields below are looked up inside WebDavSetting only.
                node = doc.SelectSingleNode("//WebDavSetting")
                If node Is Nothing Then
                    Return False
                End If
                ' Enable is required. An empty or missing Enable throws and returns False.
                DeviceNetworkSetting.WebDav.Enable = node.SelectSingleNode(".//Enable/text()").Value
                ' CertificationCharSet and TimeOut go through isNullStr even when their text node
                ' is missing. The guarded fields below are touched only when their text exists.
                DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(node.SelectSingleNode(".//CertificationCharSet/text()"))
                DeviceNetworkSetting.WebDav.TimeOut = isNullStr(node.SelectSingleNode(".//TimeOut/text()"))
                ' The .// paths match at any depth under WebDavSetting, and the first match in
                ' document order is used. WebDav.Proxy must already exist for these assignments.
                If node.SelectSingleNode(".//Proxy/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(node.SelectSingleNode(".//Proxy/Password/text()"))
                End If
                If node.SelectSingleNode(".//Proxy/PasswordEnable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(node.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
                End If
                If node.SelectSingleNode(".//Proxy/PortNo/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(node.SelectSingleNode(".//Proxy/PortNo/text()"))
                End If
                If node.SelectSingleNode(".//Proxy/ServerAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(node.SelectSingleNode(".//Proxy/ServerAddress/text()"))
                End If
                If node.SelectSingleNode(".//Proxy/UserName/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(node.SelectSingleNode(".//Proxy/UserName/text()"))
                End If
                If node.SelectSingleNode(".//ChunkSend/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(node.SelectSingleNode(".//ChunkSend/text()"))
                End If
                ' VerificationStrength fields are guarded one by one like the Proxy ones.
                ' WebDav.VerificationStrength must already exist before any of them is set.
                If node.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = isNullStr(node.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))
                End If
                If node.SelectSingleNode(".//VerificationStrength/CN/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(node.SelectSingleNode(".//VerificationStrength/CN/text()"))
                End If
                If node.SelectSingleNode(".//VerificationStrength/KeyDirections/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = isNullStr(node.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
                End If
                If node.SelectSingleNode(".//VerificationStrength/Chain/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(node.SelectSingleNode(".//VerificationStrength/Chain/text()"))
                End If
                If node.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = isNullStr(node.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
                End If
                ' True once Enable was read. It does not mean the optional fields were present.
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
            '20150729 add withdraw 3197 end
        End Function


        ''20150805 add withdraw 3419 start
        Public Shared Function SetDeviceNetworkSetting_Appletalk(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                                ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            ' Replaces DeviceNetworkSetting.AppleTalk with an object deserialized from the first
            ' AppleTalk element. There is no Try, so a message without AppleTalk, or one whose
            ' element does not fit CAppleTalk's mapping, raises the exception to the caller
            ' instead of returning False.
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode = doc.SelectSingleNode("//AppleTalk")
            Dim serializerObj As New XmlSerializer(GetType(CAppleTalk))
            Dim obj As Object = serializerObj.Deserialize(New System.IO.StringReader(node.OuterXml))
            ' When obj is not Nothing, the whole AppleTalk object is swapped, and settings missing
            ' from the element take the defaults CAppleTalk deserialization gives them.
            If obj IsNot Nothing Then
                DeviceNetworkSetting.AppleTalk = CType(obj, CAppleTalk)
                Return True
            End If

            ' Reached only if Deserialize yields Nothing, in which case the earlier AppleTalk
            ' object is kept.
            Return False
        End Function
        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' Same pattern as the AppleTalk method, using the first Bonjour element. A missing
            ' element or a serializer mismatch propagates to the caller.
            Dim node As XmlNode = doc.SelectSingleNode("//Bonjour")
            Dim serializerObj As New XmlSerializer(GetType(CBonjour))
            Dim obj As Object = serializerObj.Deserialize(New System.IO.StringReader(node.OuterXml))
            If obj IsNot Nothing Then
                ' Bonjour is replaced as a whole, not merged with the earlier settings.
                DeviceNetworkSetting.Bonjour = CType(obj, CBonjour)
                Return True
            End If
            Return False
        End Function
        'IPFiltering
        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                                ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' The message element is named Filtering but is stored in the IPFiltering property, so
            ' its name must fit CIPFiltering's serialization mapping.
            Dim node As XmlNode = doc.SelectSingleNode("//Filtering")
            Dim serializerObj As New XmlSerializer(GetType(CIPFiltering))
            Dim obj As Object = serializerObj.Deserialize(New System.IO.StringReader(node.OuterXml))
            If obj IsNot Nothing Then
                ' IPFiltering is replaced as a whole whenever deserialization returns an object.
                DeviceNetworkSetting.IPFiltering = CType(obj, CIPFiltering)
                Return True
            End If
            Return False
        End Function
        'FtpClient
        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                                 ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' Reads the first FtpClient element. Without one, node is Nothing and reading OuterXml
            ' throws to the caller.
            Dim node As XmlNode = doc.SelectSingleNode("//FtpClient")
            Dim serializerObj As New XmlSerializer(GetType(CFtpClient))
            Dim obj As Object = serializerObj.Deserialize(New System.IO.StringReader(node.OuterXml))
            If obj IsNot Nothing Then
                ' FtpClient is replaced as a whole, so no field from the earlier object survives.
                DeviceNetworkSetting.FtpClient = CType(obj, CFtpClient)
                Return True
            End If
            Return False
        End Function
        'Ftpd
        Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                            ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' Reads the first Ftpd element and replaces DeviceNetworkSetting.Ftpd with it. Errors
            ' propagate to the caller exactly as in the methods above.
            Dim node As XmlNode = doc.SelectSingleNode("//Ftpd")
            Dim serializerObj As New XmlSerializer(GetType(CFtpd))
            Dim obj As Object = serializerObj.Deserialize(New System.IO.StringReader(node.OuterXml))
            If obj IsNot Nothing Then
                DeviceNetworkSetting.Ftpd = CType(obj, CFtpd)
                Return True
            End If
            Return False
        End Function
        'Ipp
        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                           ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' Reads the first Ipp element and replaces DeviceNetworkSetting.Ipp with it. As in the
            ' other network-section methods, False is returned only when Deserialize yields
            ' Nothing.
            Dim node As XmlNode = doc.SelectSingleNode("//Ipp")
            Dim serializerObj As New XmlSerializer(GetType(CIpp))
            Dim obj As Object = serializerObj.Deserialize(New System.IO.StringReader(node.OuterXml))
            If obj IsNot Nothing Then
                DeviceNetworkSetting.Ipp = CType(obj, CIpp)
                Return True
            End If
            Return False
        End Function
        ''20150805 add withdraw 3419 end
#End Region

#Region "Function"

#End Region

    End Class
End Namespace
