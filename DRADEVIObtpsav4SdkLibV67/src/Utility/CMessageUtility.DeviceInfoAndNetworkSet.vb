' Reads device XML messages into settings objects. Each shared function loads the message string
' into its own XmlDocument, finds elements by unprefixed XPath such as //Name, and copies their
' text or a deserialized subtree into the object passed in. The functions share no state and need
' no particular call order. LoadXml runs before any Try, so malformed XML always reaches the
' caller as an exception. After that, most functions turn missing elements and lookup failures
' into False, zero or an empty string, but the four network-section deserializers let those
' failures reach the caller. Option Strict Off lets node text and Object results be assigned to
' typed properties with runtime conversion.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.IO
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v4.AbstractMessagev52
Imports DRADEVIO.bt.psa.v4.CardInterface
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary
Imports DRADEVIO.bt.psa.v4.CommonDefinev4
Imports DRADEVIO.bt.psa.v4.DateAndtime
Imports DRADEVIO.bt.psa.v4.BaseCommon.MessageKindDefine.Constant

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Finds each TrackCounter element, looks up its TrackID text in htTrackList to get an
        ''' index into trackLst, and writes the counter lists and rates into that entry's
        ''' TrackCounter. TrackCounters whose TrackID is not a key in htTrackList are skipped. The
        ''' return value counts every TrackCounter element, matched or not. For example, three
        ''' TrackCounter elements with only two known IDs still return 3. Zero means either that no
        ''' TrackCounterList exists or that a failure was caught.
        ''' </summary>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef trackLst As dataobjectv67.Device.UserAuth.CTrackInfoCollection, ByVal htTrackList As Hashtable) As Integer
            Dim resNodeLst As XmlNodeList = Nothing
            Dim resNode As XmlNode = Nothing
            Dim xmlDoc As XmlDocument = New XmlDocument()
            ' With no resolver, the document loads without fetching any external DTD or entity the
            ' message might reference.
            xmlDoc.XmlResolver = Nothing
            Dim param As dataobjectv67.Device.UserAuth.Parameter.CTypeCounter = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim i As Integer = 0
            Dim IsTrackId As Boolean = False
            Dim key As Integer
            Dim trackIdFromMachineStr As String

            Try
                ' Unprefixed XPath names match only elements outside any namespace, so a message
                ' that puts these elements in a default namespace yields Nothing here and the
                ' method returns 0.
                resNode = xmlDoc.SelectSingleNode("//TrackCounterList")
                If resNode Is Nothing Then
                    Return 0
                End If
                'TrackCounter
                i = 0
                ' Every TrackCounter under any TrackCounterList anywhere in the document is
                ' selected, and their count becomes the return value.
                resNodeLst = xmlDoc.SelectNodes("//TrackCounterList/TrackCounter")
                For Each trackCounter As XmlNode In resNodeLst

                    'トラックIDの値を取得
                    trackIdFromMachineStr = If(trackCounter.SelectSingleNode("TrackID/text()", nsmgr) Is Nothing, "", trackCounter.SelectSingleNode("TrackID/text()", nsmgr).Value)
                    ' A TrackCounter without TrackID text is looked up as the empty string, so it
                    ' matches only if htTrackList holds an empty-string key.
                    IsTrackId = False

                    'TrackListに指定のトラックIDが存在するか
                    IsTrackId = htTrackList.Contains(trackIdFromMachineStr)

                    'タグが存在する場合
                    If (IsTrackId) Then
                        ' htTrackList maps TrackID text to a position in trackLst. CInt converts
                        ' the stored value, and an index outside trackLst throws into the catch
                        ' below, which returns 0.
                        key = CInt(htTrackList(trackIdFromMachineStr))
                        ' All writes below go through tc. Counters already written for earlier
                        ' TrackCounters stay written if a later one fails and the method returns
                        ' 0.
                        Dim tc As dataobjectv67.Device.UserAuth.Parameter.CTrackCounter = trackLst.Item(key).TrackCounter
                        '一件ずつトラックカウンタに設定していく
                        'TotalCounterList
                        resNode = trackCounter.SelectSingleNode("TotalCounterList")
                        ' This presence test and the list used below are both this TrackCounter's own.
                        If Not resNode Is Nothing Then
                            ' A present list element replaces the whole collection, even when it
                            ' has no usable children, which leaves an empty list. An absent
                            ' element leaves the existing collection untouched.
                            tc.TotalCounterList = Nothing
                            tc.TotalCounterList = New dataobjectv67.Device.UserAuth.Parameter.CTypeCounterCollection
                            resNode = resNode
                            Dim iTotalCounterList As Integer = 0
                            ' Enumerating an XmlNode walks its direct child nodes. Children
                            ' without a Type element, such as text or comments, are skipped by the
                            ' check below.
                            For Each customTotalCounter As XmlNode In resNode
                                If Not customTotalCounter.SelectSingleNode("Type") Is Nothing Then
                                    param = New dataobjectv67.Device.UserAuth.Parameter.CTypeCounter
                                    param.CounterType = customTotalCounter.SelectSingleNode("Type").InnerText
                                    ' A child with Type but no Count makes SelectSingleNode return
                                    ' Nothing, and the resulting exception ends the whole method
                                    ' with 0.
                                    param.Count = customTotalCounter.SelectSingleNode("Count").InnerText
                                    tc.TotalCounterList.Add(param)
                                    iTotalCounterList += 1
                                End If
                            Next
                        End If
                        'CopyCounterList
                        resNode = trackCounter.SelectSingleNode("CopyCounterList")
                        ' Same replace-if-present rule as the total list: a present
                        ' CopyCounterList replaces the collection, and a missing one leaves it
                        ' unchanged.
                        If Not resNode Is Nothing Then
                            tc.CopyCounterList = Nothing
                            tc.CopyCounterList = New dataobjectv67.Device.UserAuth.Parameter.CTypeCounterCollection
                            resNode = resNode
                            Dim iCopyCounterList As Integer = 0
                            For Each customCopyCounter As XmlNode In resNode
                                If Not customCopyCounter.SelectSingleNode("Type") Is Nothing Then
                                    param = New dataobjectv67.Device.UserAuth.Parameter.CTypeCounter
                                    param.CounterType = customCopyCounter.SelectSingleNode("Type").InnerText
                                    param.Count = customCopyCounter.SelectSingleNode("Count").InnerText
                                    tc.CopyCounterList.Add(param)
                                    iCopyCounterList += 1
                                End If
                            Next
                        End If
                        'PrintCounterList
                        resNode = trackCounter.SelectSingleNode("PrintCounterList")
                        If Not resNode Is Nothing Then
                            tc.PrintCounterList = Nothing
                            tc.PrintCounterList = New dataobjectv67.Device.UserAuth.Parameter.CTypeCounterCollection
                            resNode = resNode
                            Dim iPrintCounterList As Integer = 0
                            For Each customPrintCounter As XmlNode In resNode
                                If Not customPrintCounter.SelectSingleNode("Type") Is Nothing Then
                                    param = New dataobjectv67.Device.UserAuth.Parameter.CTypeCounter
                                    param.CounterType = customPrintCounter.SelectSingleNode("Type").InnerText
                                    param.Count = customPrintCounter.SelectSingleNode("Count").InnerText
                                    tc.PrintCounterList.Add(param)
                                    iPrintCounterList += 1
                                End If
                            Next
                        End If
                        'ScanFaxCounterList
                        resNode = trackCounter.SelectSingleNode("ScanFaxCounterList")
                        If Not resNode Is Nothing Then
                            tc.ScanFaxCounterList = Nothing
                            tc.ScanFaxCounterList = New dataobjectv67.Device.UserAuth.Parameter.CTypeCounterCollection
                            resNode = resNode
                            Dim iScanFaxCounterList As Integer = 0
                            For Each customScanFaxCounter As XmlNode In resNode
                                If Not customScanFaxCounter.SelectSingleNode("Type") Is Nothing Then
                                    param = New dataobjectv67.Device.UserAuth.Parameter.CTypeCounter
                                    param.CounterType = customScanFaxCounter.SelectSingleNode("Type").InnerText
                                    param.Count = customScanFaxCounter.SelectSingleNode("Count").InnerText
                                    tc.ScanFaxCounterList.Add(param)
                                    iScanFaxCounterList += 1
                                End If
                            Next
                        End If
                        'TotalCounterData
                        resNode = trackCounter.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                        ' The two rates are set one by one and only when present. Unlike the
                        ' lists, tc.TotalCounterData itself is reused, so it must already exist on
                        ' the entry.
                        If Not resNode Is Nothing Then
                            tc.TotalCounterData.Nin1TotalRate = resNode.InnerText
                        End If
                        resNode = trackCounter.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                        If Not resNode Is Nothing Then
                            tc.TotalCounterData.DuplexTotalRate = resNode.InnerText
                        End If
                        'OtherTrackCounterList
                        resNode = trackCounter.SelectSingleNode("OtherTrackCounterList")
                        ' Same replace-if-present rule and the same Type/Count handling as the
                        ' other counter lists.
                        If Not resNode Is Nothing Then
                            tc.OtherTrackCounterList = Nothing
                            tc.OtherTrackCounterList = New dataobjectv67.Device.UserAuth.Parameter.CTypeCounterCollection
                            resNode = resNode
                            Dim iOtherTrackCounterList As Integer = 0
                            For Each customOtherCounter As XmlNode In resNode
                                If Not customOtherCounter.SelectSingleNode("Type") Is Nothing Then
                                    param = New dataobjectv67.Device.UserAuth.Parameter.CTypeCounter
                                    param.CounterType = customOtherCounter.SelectSingleNode("Type").InnerText
                                    param.Count = customOtherCounter.SelectSingleNode("Count").InnerText
                                    tc.OtherTrackCounterList.Add(param)
                                    iOtherTrackCounterList += 1
                                End If
                            Next
                        End If
                        tc = Nothing
                    End If
                    ' i advances for every TrackCounter, matched or not, so it stays in step with
                    ' the positional TrackID lookup above.
                    i += 1
                Next

                ' Reached only when every matched TrackCounter was processed without an exception.
                Return resNodeLst.Count

            Catch ex As Exception
                ' Any failure while walking the nodes, such as a bad index, a missing Count or a
                ' Nothing collection on the entry, falls through to return 0.
                resNode = Nothing
            End Try

            Return 0
        End Function

        ''' <summary>
        ''' Returns the text of the first AuditLog element in the message. A missing or empty
        ''' AuditLog leaves resNode as Nothing, and reading its Value throws into the catch, which
        ''' returns an empty string.
        ''' </summary>
        Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim resNode As XmlNode = Nothing
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                resNode = xmlDoc.SelectSingleNode("//AuditLog/text()")
                Return resNode.Value
            Catch ex As Exception
                resNode = Nothing
                Return ""
            End Try
        End Function

#Region "get/set config node from message string"

        ''' <summary>
        ''' CDeviceGeneralInfo
        ''' </summary>
        ''' <param name="xmlMessage">string</param>
        ''' <param name="MessageNamespace">namespace</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As dataobjectv67.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            ' Copies the market-area fields into DeviceGeneralInfo. MarketArea and MarketArea2 are
            ' required: if either is missing the method returns False, possibly after MarketArea
            ' was already written. The other fields are optional. A required element present but
            ' empty makes the text lookup return Nothing, and the resulting exception also gives
            ' False.
            Dim resNode As XmlNode = Nothing
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                '■MarketArea
                resNode = xmlDoc.SelectSingleNode("//MarketArea")
                If resNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.MarketArea = xmlDoc.SelectSingleNode("//MarketArea/text()").Value

                '■MarketArea2
                resNode = xmlDoc.SelectSingleNode("//MarketArea2")
                If resNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.MarketArea2 = xmlDoc.SelectSingleNode("//MarketArea2/text()").Value

                '■FaxMarketArea
                resNode = xmlDoc.SelectSingleNode("//FaxMarketArea")
                ' An absent FaxMarketArea is not left unchanged like the fields below; it is set
                ' to "JP".
                If resNode Is Nothing Then
                    DeviceGeneralInfo.FaxMarketArea = "JP"
                Else
                    DeviceGeneralInfo.FaxMarketArea = xmlDoc.SelectSingleNode("//FaxMarketArea/text()").Value
                End If

                '■Type8K
                resNode = xmlDoc.SelectSingleNode("//Type8K")
                ' Type8K, Type16K and Fls keep whatever value DeviceGeneralInfo already had when
                ' the element is absent.
                If resNode Is Nothing Then
                Else
                    DeviceGeneralInfo.Type8K = xmlDoc.SelectSingleNode("//Type8K/text()").Value
                End If

                '■Type16K
                resNode = xmlDoc.SelectSingleNode("//Type16K")
                If resNode Is Nothing Then
                Else
                    DeviceGeneralInfo.Type16K = xmlDoc.SelectSingleNode("//Type16K/text()").Value
                End If

                '■Fls
                resNode = xmlDoc.SelectSingleNode("//Fls")
                If resNode Is Nothing Then
                Else
                    DeviceGeneralInfo.Fls = xmlDoc.SelectSingleNode("//Fls/text()").Value
                End If

                ' True means both market areas were read. It says nothing about which optional
                ' fields were present.
                Return True
            Catch ex As Exception
                resNode = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Insert ProductID, ProductName, DeviceID and so on to CDeviceGeneralInfo
        ''' </summary>
        ''' <param name="xmlMessage">string</param>
        ''' <param name="MessageNamespace">namespace</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As dataobjectv67.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            ' Fills identity, contact and clock fields of DeviceGeneralInfo in message order.
            ' ProductName, ProductID, Oem, ExternalIfMode and SerialNumber are required. When one
            ' of them is missing the method returns False, and the fields read before it stay
            ' written. DeviceID, GeneralContact, UserContact and Time are optional. Failures
            ' inside the contact and time section are handled by the inner Try.
            Dim resNode As XmlNode = Nothing
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                '■ProductName
                resNode = xmlDoc.SelectSingleNode("//ProductName")
                If resNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ProductName = xmlDoc.SelectSingleNode("//ProductName/text()").Value

                '■ProductID
                resNode = xmlDoc.SelectSingleNode("//ProductID")
                If resNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ProductID = xmlDoc.SelectSingleNode("//ProductID/text()").Value

                '■DeviceID
                resNode = xmlDoc.SelectSingleNode("//DeviceID")
                ' DeviceID is optional. An empty DeviceID element sets the property to an empty
                ' string rather than throwing, unlike the required fields above, which throw on
                ' empty text and return False.
                If Not resNode Is Nothing Then
                    If xmlDoc.SelectSingleNode("//DeviceID/text()") Is Nothing Then
                        DeviceGeneralInfo.DeviceID = ""
                    Else
                        DeviceGeneralInfo.DeviceID = xmlDoc.SelectSingleNode("//DeviceID/text()").Value
                    End If
                End If

                '■Oem
                resNode = xmlDoc.SelectSingleNode("//Oem")
                If resNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.Oem = xmlDoc.SelectSingleNode("//Oem/text()").Value

                '■ExternalIfMode
                resNode = xmlDoc.SelectSingleNode("//ExternalIfMode")
                If resNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ExternalIfMode = xmlDoc.SelectSingleNode("//ExternalIfMode/text()").Value

                '■SerialNumber
                resNode = xmlDoc.SelectSingleNode("//SerialNumber")
                If resNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.SerialNumber = xmlDoc.SelectSingleNode("//SerialNumber/text()").Value

                '■GeneralContact
                Dim xmlSerializer As System.Xml.Serialization.XmlSerializer
                Dim setObj As Object = Nothing
                Try
                    ' The contact sections are deserialized whole from the element's OuterXml. If
                    ' the serializer does not accept this element name as the type's root,
                    ' Deserialize throws and the inner catch returns False.
                    resNode = xmlDoc.SelectSingleNode("//GeneralContact")
                    If Not resNode Is Nothing Then
                        xmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(dataobjectv67.Device.AdminSetting.DetailInfo.CGeneralContact))
                        ' The result comes back as Object and is assigned to the typed property,
                        ' which relies on Option Strict Off for the runtime cast.
                        setObj = xmlSerializer.Deserialize(New System.IO.StringReader(resNode.OuterXml))
                        DeviceGeneralInfo.GeneralContact = setObj
                    End If

                    '■UserContanct
                    resNode = xmlDoc.SelectSingleNode("//UserContact")
                    If Not resNode Is Nothing Then
                        xmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(dataobjectv67.Device.AdminSetting.DetailInfo.CUserContanct))
                        setObj = xmlSerializer.Deserialize(New System.IO.StringReader(resNode.OuterXml))
                        DeviceGeneralInfo.UserContanct = setObj
                    End If

                    '■Time
                    resNode = xmlDoc.SelectSingleNode("//Time")
                    If Not resNode Is Nothing Then
                        ' Once Time exists, Hour, Minute, Second, Year, Month and Day must all
                        ' have text. Any missing one throws into the inner catch, leaving the time
                        ' fields written so far in place.
                        DeviceGeneralInfo.Time.Hour = xmlDoc.SelectSingleNode("//Time/Hour/text()").Value
                        DeviceGeneralInfo.Time.Minute = xmlDoc.SelectSingleNode("//Time/Minute/text()").Value

                        ' 10001204(Windows版Settings App No.0024)再統合 *My*BrandChg*Start*
                        DeviceGeneralInfo.Time.Second = xmlDoc.SelectSingleNode("//Time/Second/text()").Value
                        DeviceGeneralInfo.Time.Year = xmlDoc.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = xmlDoc.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = xmlDoc.SelectSingleNode("//Time/Day/text()").Value
                        ' The TimeZone2 parts are each optional and set individually, so a partial
                        ' TimeZone2 updates only the parts given.
                        resNode = xmlDoc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                        If Not resNode Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.GmtDirection = resNode.Value
                        End If
                        resNode = xmlDoc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                        If Not resNode Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Hour = resNode.Value
                        End If
                        resNode = xmlDoc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                        If Not resNode Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Minute = resNode.Value
                        End If
                        ' 10001204(Windows版Settings App No.0024)再統合 *My*BrandChg*End*
                    End If
                    ' True is returned from inside the inner Try, so reaching this line means
                    ' every required field and each present optional section was read.
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    xmlSerializer = Nothing
                    setObj = Nothing
                    resNode = Nothing
                End Try

            Catch ex As Exception
                resNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' CDeviceGeneralInfo
        ''' </summary>
        ''' <param name="xmlMessage">string</param>
        ''' <param name="MessageNamespace">namespace</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As dataobjectv67.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

            ' Rebuilds DeviceGeneralInfo.VersionList from the message by deserializing each
            ' VersionList/Version element into a CVersion. It returns False when no Version
            ' element exists anywhere or when deserialization fails.
            Dim resNode As XmlNode = Nothing
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim xmlSerializer As System.Xml.Serialization.XmlSerializer = Nothing
            Dim setObj As Object = Nothing

            Try
                '■VersionList
                resNode = xmlDoc.SelectSingleNode("//Version")
                ' The presence test looks for Version at any depth, while the list below takes
                ' only Version elements directly under VersionList. A Version found elsewhere
                ' therefore passes this test but leaves an empty VersionList and still returns
                ' True.
                If resNode Is Nothing Then
                    Return False
                End If

                '■Version
                Dim VersionListResNodeLst As XmlNodeList
                VersionListResNodeLst = xmlDoc.SelectNodes("//VersionList/Version")
                Dim ver As dataobjectv67.Device.AdminSetting.DetailInfo.CVersion
                ' The list is replaced before the loop, so a deserialization failure partway
                ' through leaves a partly filled list while returning False.
                DeviceGeneralInfo.VersionList = Nothing
                DeviceGeneralInfo.VersionList = New dataobjectv67.Device.AdminSetting.DetailInfo.CVersionCollection
                For Each customNode As XmlNode In VersionListResNodeLst
                    ver = New dataobjectv67.Device.AdminSetting.DetailInfo.CVersion
                    ' A new serializer is built for each element. Each Version's OuterXml must be
                    ' a root that the CVersion serializer accepts, or Deserialize throws.
                    xmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(dataobjectv67.Device.AdminSetting.DetailInfo.CVersion))
                    setObj = xmlSerializer.Deserialize(New System.IO.StringReader(customNode.OuterXml))
                    ver = setObj
                    DeviceGeneralInfo.VersionList.Add(ver)
                Next

                Return True
            Catch ex As Exception
                ' Exceptions from deserialization or from assigning the result land here. The
                ' Finally below runs on both paths.
                Return False
            Finally
                resNode = Nothing
                setObj = Nothing
                xmlSerializer = Nothing
            End Try
        End Function

        ''' <summary>
        ''' CDeviceDetailInfo
        ''' </summary>
        ''' <param name="xmlMessage">string</param>
        ''' <param name="MessageNamespace">namespace</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceDetailInfo As dataobjectv67.Device.AdminSetting.CDeviceDetailInfo) As Boolean
            ' Copies the first ColorSpace text in the message into
            ' DeviceDetailInfo.Sensor.ColorSpace. A missing element, an empty element or a Nothing
            ' Sensor all give False.
            Dim resNode As XmlNode = Nothing
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                'ColorSpace
                resNode = xmlDoc.SelectSingleNode("//ColorSpace")
                If resNode Is Nothing Then
                    Return False
                End If
                DeviceDetailInfo.Sensor.ColorSpace = xmlDoc.SelectSingleNode("//ColorSpace/text()").Value

                Return True
            Catch ex As Exception
                resNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' CDeviceNetworkSetting
        ''' </summary>
        ''' <param name="xmlMessage">string</param>
        ''' <param name="MessageNamespace">namespace</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As dataobjectv67.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim resNode As XmlNode = Nothing
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' Every path below is relative to this WebDavSetting element, and .// searches all
                ' its descendants. Each field takes the first match at any depth, in document
                ' order.
                resNode = xmlDoc.SelectSingleNode("//WebDavSetting")
                If resNode Is Nothing Then
                    Return False
                End If
                ' Enable is required. An absent or empty Enable makes Value throw, and the method
                ' returns False with nothing else set.
                DeviceNetworkSetting.WebDav.Enable = resNode.SelectSingleNode(".//Enable/text()").Value

                ' CertificationCharSet and TimeOut are always assigned. Whatever SelectSingleNode
                ' found, possibly Nothing, is passed to isNullStr.
                DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(resNode.SelectSingleNode(".//CertificationCharSet/text()"))
                DeviceNetworkSetting.WebDav.TimeOut = isNullStr(resNode.SelectSingleNode(".//TimeOut/text()"))

                ' The two password fields are tested on their text nodes, so an empty element
                ' leaves the property unchanged.
                If resNode.SelectSingleNode(".//Proxy/Password/text()") Is Nothing = False Then
                    DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(resNode.SelectSingleNode(".//Proxy/Password/text()"))
                End If

                If resNode.SelectSingleNode(".//Proxy/PasswordEnable/text()") Is Nothing = False Then
                    DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(resNode.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
                End If

                ' From here on the test is on the element, not its text. An empty element still
                ' causes an assignment, with a Nothing text node handed to isNullStr.
                If resNode.SelectSingleNode(".//Proxy/PortNo") Is Nothing = False Then
                    DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(resNode.SelectSingleNode(".//Proxy/PortNo/text()"))
                End If

                If resNode.SelectSingleNode(".//Proxy/ServerAddress") Is Nothing = False Then
                    DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(resNode.SelectSingleNode(".//Proxy/ServerAddress/text()"))
                End If

                If resNode.SelectSingleNode(".//Proxy/UserName") Is Nothing = False Then
                    DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(resNode.SelectSingleNode(".//Proxy/UserName/text()"))
                End If


                If resNode.SelectSingleNode(".//ChunkSend") Is Nothing = False Then
                    DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(resNode.SelectSingleNode(".//ChunkSend/text()"))
                End If

                If resNode.SelectSingleNode(".//VerificationStrength/ExpirationDate") Is Nothing = False Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = isNullStr(resNode.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))
                End If

                If resNode.SelectSingleNode(".//VerificationStrength/CN") Is Nothing = False Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(resNode.SelectSingleNode(".//VerificationStrength/CN/text()"))
                End If

                If resNode.SelectSingleNode(".//VerificationStrength/KeyDirections") Is Nothing = False Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = isNullStr(resNode.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
                End If

                If resNode.SelectSingleNode(".//VerificationStrength/Chain") Is Nothing = False Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(resNode.SelectSingleNode(".//VerificationStrength/Chain/text()"))
                End If

                If resNode.SelectSingleNode(".//VerificationStrength/LapseConfirmation") Is Nothing = False Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = isNullStr(resNode.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
                End If

                Return True
            Catch ex As Exception
                resNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' <para>機能：プロパティにメッセージ内の設定値を代入する</para>
        ''' </summary>
        ''' <param name="xmlMessage">string</param>
        ''' <param name="MessageNamespace">namespace</param>
        ''' <param name="DeviceNetworkSetting">Bonjourのプロパティを保持するCDeviceNetworkSettingクラス</param>
        ''' <returns>プロパティの更新可否</returns>
        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As dataobjectv67.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Replaces DeviceNetworkSetting.Bonjour with a CBonjour deserialized from the first
            ' Bonjour element. This function has no Try: a missing Bonjour element gives Nothing
            ' here, and reading OuterXml then throws to the caller instead of returning False.
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resNode As XmlNode

            ' Bonjour
            resNode = xmlDoc.SelectSingleNode("//Bonjour")

            Dim xmlSerializer As System.Xml.Serialization.XmlSerializer
            Dim setObj As Object = Nothing

            xmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(dataobjectv67.Device.AdminSetting.Network.CBonjour))
            ' If the serializer rejects the element as the CBonjour root, Deserialize throws to
            ' the caller. False is returned only when Deserialize yields Nothing.
            setObj = xmlSerializer.Deserialize(New System.IO.StringReader(resNode.OuterXml))

            If setObj IsNot Nothing Then
                DeviceNetworkSetting.Bonjour = setObj
                Return True
            Else
                Return False
            End If


        End Function

        ''' <summary>
        ''' <para>機能：プロパティにメッセージ内の設定値を代入する</para>
        ''' </summary>
        ''' <param name="xmlMessage">string</param>
        ''' <param name="MessageNamespace">namespace</param>
        ''' <param name="DeviceNetworkSetting">IPFilteringのプロパティを保持するCDeviceNetworkSettingクラス</param>
        ''' <returns>プロパティの更新可否</returns>
        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As dataobjectv67.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Same pattern as the Bonjour function, applied to the first Filtering element and
            ' stored as IPFiltering. A missing element or a failed deserialization reaches the
            ' caller as an exception, not as False.
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resNode As XmlNode

            ' Filtering
            resNode = xmlDoc.SelectSingleNode("//Filtering")

            Dim xmlSerializer As System.Xml.Serialization.XmlSerializer
            Dim setObj As Object = Nothing

            xmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(dataobjectv67.Device.AdminSetting.Network.CIPFiltering))
            setObj = xmlSerializer.Deserialize(New System.IO.StringReader(resNode.OuterXml))

            If setObj IsNot Nothing Then
                DeviceNetworkSetting.IPFiltering = setObj
                Return True
            Else
                Return False
            End If


        End Function


        ''' <summary>
        ''' <para>機能：プロパティにメッセージ内の設定値を代入する</para>
        ''' </summary>
        ''' <param name="xmlMessage">string</param>
        ''' <param name="MessageNamespace">namespace</param>
        ''' <param name="DeviceNetworkSetting">FtpClientのプロパティを保持するCDeviceNetworkSettingクラス</param>
        ''' <returns>プロパティの更新可否</returns>
        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As dataobjectv67.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Same pattern for the first FtpClient element, deserialized as CFtpClient. On success
            ' the whole FtpClient object is replaced, not merged with the existing one.
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resNode As XmlNode

            ' FtpClient
            resNode = xmlDoc.SelectSingleNode("//FtpClient")

            Dim xmlSerializer As System.Xml.Serialization.XmlSerializer
            Dim setObj As Object = Nothing

            xmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(dataobjectv67.Device.AdminSetting.Network.CFtpClient))
            setObj = xmlSerializer.Deserialize(New System.IO.StringReader(resNode.OuterXml))

            If setObj IsNot Nothing Then
                DeviceNetworkSetting.FtpClient = setObj
                Return True
            Else
                Return False
            End If


        End Function

        ''' <summary>
        ''' <para>機能：プロパティにメッセージ内の設定値を代入する</para>
        ''' </summary>
        ''' <param name="xmlMessage">string</param>
        ''' <param name="MessageNamespace">namespace</param>
        ''' <param name="DeviceNetworkSetting">Ftpdのプロパティを保持するCDeviceNetworkSettingクラス</param>
        ''' <returns>プロパティの更新可否</returns>
        Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As dataobjectv67.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Same pattern for the first Ftpd element, deserialized as CFtpd. A missing element
            ' throws to the caller, and False means only that Deserialize returned Nothing.
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resNode As XmlNode

            ' Ftpd
            resNode = xmlDoc.SelectSingleNode("//Ftpd")

            Dim xmlSerializer As System.Xml.Serialization.XmlSerializer
            Dim setObj As Object = Nothing

            xmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(dataobjectv67.Device.AdminSetting.Network.CFtpd))
            setObj = xmlSerializer.Deserialize(New System.IO.StringReader(resNode.OuterXml))

            If setObj IsNot Nothing Then
                DeviceNetworkSetting.Ftpd = setObj
                Return True
            Else
                Return False
            End If


        End Function
#End Region

    End Class

End Namespace
