' Shared parsers that read one device reply, passed as an XML string, and copy selected values
' into caller-owned DataObjectV54 objects: per-track counters, market area, product identity and
' clock, firmware versions, sensor color space and several network sections. Each method builds
' its own XmlDocument from the string, so the methods share no state and can be called in any
' order; callers combine results by passing the same target object to several of them. Every
' method loads the string before any handler, so text that is not well-formed XML always throws to
' the caller. Most methods catch later errors and report them as 0, an empty string or False, and
' whatever they wrote before the failure stays in place. The six section readers at the end have
' no handler at all, so a missing section or a failed deserialization reaches the caller as an
' exception.
Imports DRADEVIO.bt.psa.v4.DataConverter
Imports System.Management
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Security.Cryptography.MD5CryptoServiceProvider
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Copies the per-type counter lists of each TrackCounter element into the matching entry
        ''' of trackLst and returns how many TrackCounter elements the message holds. htTrackList
        ''' maps a TrackID string to the index of that track in trackLst; only IDs found there are
        ''' written, and the others are counted but skipped. Example: three TrackCounter elements,
        ''' two with known IDs, update two entries and return 3. An exception, such as an index
        ''' outside trackLst or a counter item with Type but no Count, returns 0, yet tracks handled
        ''' before it keep their new lists.
        ''' </summary>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                               ByRef trackLst As DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal htTrackList As Hashtable) As Integer
            Dim xmlDoc As New XmlDocument
            ' With no resolver, LoadXml fetches no external DTD or entity, so the message is
            ' parsed from the string alone; every method below sets the same.
            xmlDoc.XmlResolver = Nothing
            ' This runs before the Try, so malformed XML throws to the caller instead of returning
            ' 0.
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            ' Unprefixed names in the XPath expressions of this file match only elements that are
            ' in no namespace.
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlListTmp As XmlNode

            Try
                Dim xmlTrackList As XmlNodeList

                Dim xmlListTmp2 As XmlNode
                Dim xmlItemTmp As XmlNode
                Dim xmlItemTmp2 As XmlNode
                Dim xmlItemTmp3 As XmlNode
                Dim xmlItemTmp4 As XmlNode
                Dim xmlItemTmp5 As XmlNode

                Dim strId As String
                Dim bFind As Boolean
                Dim index As Integer
                Dim counter As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
                Dim cntTotal As Integer
                Dim cntCopy As Integer
                Dim cntPrint As Integer
                Dim cntScanFax As Integer

                ' The list element serves only as a presence test; with no TrackCounterList
                ' anywhere the method returns 0 before touching trackLst.
                xmlListTmp = xmlDoc.SelectSingleNode("//TrackCounterList")
                If (xmlListTmp Is Nothing) Then
                    Return 0
                End If

                Dim counter2 As Integer = 0
                ' The // path gathers TrackCounter children of every TrackCounterList in the
                ' document, not only of the first one found above.
                xmlTrackList = xmlDoc.SelectNodes("//TrackCounterList/TrackCounter")
                For Each xmlTrack As XmlNode In xmlTrackList
                    ' The path is relative, so xmlTrack reads only its own TrackID. A TrackCounter
                    ' without TrackID text gives "" and is skipped.
                    strId = If(xmlTrack.SelectSingleNode("TrackID/text()", nsmgr) Is Nothing, "", xmlTrack.SelectSingleNode("TrackID/text()", nsmgr).Value)
                    bFind = False
                    ' strId is used as a key; the value stored under it is taken as the position
                    ' of this track in trackLst.
                    bFind = htTrackList.Contains(strId)
                    If (bFind = True) Then
                        ' CInt converts the stored value; a value that is not numeric, or an index
                        ' beyond trackLst, throws and ends the whole method with 0.
                        index = CInt(htTrackList(strId))

                        Dim trackCounter As DataObjectV54.Device.UserAuth.Parameter.CTrackCounter
                        trackCounter = trackLst.Item(index).TrackCounter

                        ' This presence test looks at the current track only.
                        xmlListTmp = xmlTrack.SelectSingleNode("TotalCounterList")
                        If (xmlListTmp IsNot Nothing) Then
                            ' Replacing the collection drops every counter from earlier reads.
                            ' When this track carries no such list, the existing list stays as
                            ' it was.
                            trackCounter.TotalCounterList = Nothing
                            trackCounter.TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection

                            ' The list is this track's own. The Copy, Print and ScanFax lists below follow the
                            ' same rule.
                            xmlListTmp2 = xmlListTmp

                            cntTotal = 0
                            ' Enumerating an XmlNode walks its direct children, so each child
                            ' element is one counter item; children without a Type element, such
                            ' as text or comment nodes, add nothing.
                            For Each xmlItemTmp2 In xmlListTmp2
                                xmlItemTmp = xmlItemTmp2.SelectSingleNode("Type")
                                If (xmlItemTmp IsNot Nothing) Then
                                    counter = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

                                    counter.CounterType = xmlItemTmp2.SelectSingleNode("Type").InnerText
                                    ' Count is read with no presence test: an item with Type but
                                    ' no Count throws, ending the method with 0 while this list
                                    ' holds only the items added so far.
                                    counter.Count = xmlItemTmp2.SelectSingleNode("Count").InnerText

                                    trackCounter.TotalCounterList.Add(counter)

                                    cntTotal = cntTotal + 1
                                End If
                            Next
                        End If

                        xmlListTmp = xmlTrack.SelectSingleNode("CopyCounterList")
                        If (xmlListTmp IsNot Nothing) Then
                            trackCounter.CopyCounterList = Nothing
                            trackCounter.CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection

                            xmlListTmp2 = xmlListTmp

                            cntCopy = 0
                            For Each xmlItemTmp3 In xmlListTmp2
                                xmlItemTmp = xmlItemTmp3.SelectSingleNode("Type")
                                If (xmlItemTmp IsNot Nothing) Then
                                    counter = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

                                    counter.CounterType = xmlItemTmp3.SelectSingleNode("Type").InnerText
                                    counter.Count = xmlItemTmp3.SelectSingleNode("Count").InnerText

                                    trackCounter.CopyCounterList.Add(counter)

                                    cntCopy = cntCopy + 1
                                End If
                            Next
                        End If

                        xmlListTmp = xmlTrack.SelectSingleNode("PrintCounterList")
                        If (xmlListTmp IsNot Nothing) Then
                            trackCounter.PrintCounterList = Nothing
                            trackCounter.PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection

                            xmlListTmp2 = xmlListTmp

                            cntPrint = 0
                            For Each xmlItemTmp4 In xmlListTmp2
                                xmlItemTmp = xmlItemTmp4.SelectSingleNode("Type")
                                If (xmlItemTmp IsNot Nothing) Then
                                    counter = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

                                    counter.CounterType = xmlItemTmp4.SelectSingleNode("Type").InnerText
                                    counter.Count = xmlItemTmp4.SelectSingleNode("Count").InnerText

                                    trackCounter.PrintCounterList.Add(counter)

                                    cntPrint = cntPrint + 1
                                End If
                            Next
                        End If

                        xmlListTmp = xmlTrack.SelectSingleNode("ScanFaxCounterList")
                        If (xmlListTmp IsNot Nothing) Then
                            trackCounter.ScanFaxCounterList = Nothing
                            trackCounter.ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection

                            xmlListTmp2 = xmlListTmp

                            cntScanFax = 0
                            For Each xmlItemTmp5 In xmlListTmp2
                                xmlItemTmp = xmlItemTmp5.SelectSingleNode("Type")
                                If (xmlItemTmp IsNot Nothing) Then
                                    counter = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

                                    counter.CounterType = xmlItemTmp5.SelectSingleNode("Type").InnerText
                                    counter.Count = xmlItemTmp5.SelectSingleNode("Count").InnerText

                                    trackCounter.ScanFaxCounterList.Add(counter)

                                    cntScanFax = cntScanFax + 1
                                End If
                            Next
                        End If
                        ' Only the local reference is cleared; the lists already attached to the
                        ' trackLst entry remain.
                        trackCounter = Nothing
                    End If
                    counter2 = counter2 + 1
                Next
                ' Every TrackCounter element is counted, matched or not, so the result is not the
                ' number of tracks updated.
                Return xmlTrackList.Count
            Catch ex As Exception
                xmlListTmp = Nothing
                ' Any failure reports 0, the same value as a message with no TrackCounterList, so
                ' the result alone cannot tell the two apart.
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Returns the text of the first AuditLog element in document order. When no AuditLog
        ''' exists, or it has no text child, reading Value on Nothing throws and the method returns
        ''' an empty string, the same result as any other error.
        ''' </summary>
        Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlAuditLog As XmlNode

            Try
                xmlAuditLog = xmlDoc.SelectSingleNode("//AuditLog/text()")
                Return xmlAuditLog.Value
            Catch ex As Exception
                xmlAuditLog = Nothing
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Copies market area settings into DeviceGeneralInfo and returns True when both MarketArea
        ''' and MarketArea2 are present. Fields are written in order, so a missing MarketArea2
        ''' returns False after MarketArea has already been set. FaxMarketArea falls back to "JP"
        ''' when absent, while Type8K, Type16K and Fls keep their earlier values when absent.
        ''' </summary>
        Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                             ByRef DeviceGeneralInfo As DataObjectV54.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlMarketArea As XmlNode
            Dim xmlMarketArea2 As XmlNode
            Dim xmlFaxMarketArea As XmlNode
            Try

                ' Only the first MarketArea in document order is used; the presence test and the
                ' text read use the same path.
                xmlMarketArea = xmlDoc.SelectSingleNode("//MarketArea")
                If xmlMarketArea Is Nothing Then
                    Return False
                Else
                    ' A MarketArea element without text passes the test above but gives Nothing
                    ' here, and reading Value throws into the handler below.
                    DeviceGeneralInfo.MarketArea = xmlDoc.SelectSingleNode("//MarketArea/text()").Value
                End If

                xmlMarketArea2 = xmlDoc.SelectSingleNode("//MarketArea2")
                If xmlMarketArea2 Is Nothing Then
                    Return False
                Else
                    DeviceGeneralInfo.MarketArea2 = xmlDoc.SelectSingleNode("//MarketArea2/text()").Value
                End If

                xmlFaxMarketArea = xmlDoc.SelectSingleNode("//FaxMarketArea")
                If xmlFaxMarketArea Is Nothing Then
                    ' Only the fax area gets a default; the two market areas above have none and
                    ' end the method instead.
                    DeviceGeneralInfo.FaxMarketArea = "JP"
                Else
                    DeviceGeneralInfo.FaxMarketArea = xmlDoc.SelectSingleNode("//FaxMarketArea/text()").Value
                End If
                ' The node variable is reused for the three optional values that follow; an empty
                ' Then branch means the existing value is kept.
                xmlFaxMarketArea = xmlDoc.SelectSingleNode("//Type8K")
                If xmlFaxMarketArea Is Nothing Then
                Else
                    DeviceGeneralInfo.Type8K = xmlDoc.SelectSingleNode("//Type8K/text()").Value
                End If
                xmlFaxMarketArea = xmlDoc.SelectSingleNode("//Type16K")
                If xmlFaxMarketArea Is Nothing Then
                Else
                    DeviceGeneralInfo.Type16K = xmlDoc.SelectSingleNode("//Type16K/text()").Value
                End If
                xmlFaxMarketArea = xmlDoc.SelectSingleNode("//Fls")
                If xmlFaxMarketArea Is Nothing Then
                Else
                    DeviceGeneralInfo.Fls = xmlDoc.SelectSingleNode("//Fls/text()").Value
                End If

                Return True
            Catch ex As Exception
                ' The handler has no Return, so the function ends with the Boolean default, False,
                ' for any failed read.
                xmlFaxMarketArea = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copies product identity, contacts and device clock into DeviceGeneralInfo. ProductName,
        ''' ProductID, Oem, ExternalIfMode and SerialNumber are required and checked in that order;
        ''' a missing one returns False with the earlier fields already written, while DeviceID is
        ''' optional. Contacts and clock are read in an inner Try whose own handler returns False,
        ''' so the outer handler sees only failures in the required fields.
        ''' </summary>
        Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                             ByRef DeviceGeneralInfo As DataObjectV54.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlProductName As XmlNode
            Dim xmlProductID As XmlNode
            Dim xmlDeviceID As XmlNode
            Dim xmlOem As XmlNode
            Dim xmlExternalIfMode As XmlNode
            Dim xmlSerialNumber As XmlNode
            Dim xmlGeneralContact As XmlNode
            Dim xmlUserContact As XmlNode
            Dim xmlTime As XmlNode

            Try
                xmlProductName = xmlDoc.SelectSingleNode("//ProductName")
                If xmlProductName Is Nothing Then
                    Return False
                Else
                    ' An empty ProductName element passes the presence test but has no text node,
                    ' so reading Value throws and the outer handler returns False; the other
                    ' required fields behave the same way.
                    DeviceGeneralInfo.ProductName = xmlDoc.SelectSingleNode("//ProductName/text()").Value
                End If

                xmlProductID = xmlDoc.SelectSingleNode("//ProductID")
                If xmlProductID Is Nothing Then
                    Return False
                Else
                    DeviceGeneralInfo.ProductID = xmlDoc.SelectSingleNode("//ProductID/text()").Value
                End If

                xmlDeviceID = xmlDoc.SelectSingleNode("//DeviceID")
                ' DeviceID may be absent, which keeps the old value, or empty, which stores an
                ' empty string instead of throwing as the required fields do.
                If xmlDeviceID Is Nothing = False Then
                    If xmlDoc.SelectSingleNode("//DeviceID/text()") Is Nothing = True Then
                        DeviceGeneralInfo.DeviceID = ""
                    Else
                        DeviceGeneralInfo.DeviceID = xmlDoc.SelectSingleNode("//DeviceID/text()").Value
                    End If
                End If

                xmlOem = xmlDoc.SelectSingleNode("//Oem")
                If xmlOem Is Nothing Then
                    Return False
                Else
                    DeviceGeneralInfo.Oem = xmlDoc.SelectSingleNode("//Oem/text()").Value
                End If

                xmlExternalIfMode = xmlDoc.SelectSingleNode("//ExternalIfMode")
                If xmlExternalIfMode Is Nothing Then
                    Return False
                Else
                    DeviceGeneralInfo.ExternalIfMode = xmlDoc.SelectSingleNode("//ExternalIfMode/text()").Value
                End If

                xmlSerialNumber = xmlDoc.SelectSingleNode("//SerialNumber")
                If xmlSerialNumber Is Nothing Then
                    Return False
                Else
                    DeviceGeneralInfo.SerialNumber = xmlDoc.SelectSingleNode("//SerialNumber/text()").Value
                End If


                ' Each element from here on is optional, but once present its parts must parse or
                ' the method returns False.
                Try
                    xmlGeneralContact = xmlDoc.SelectSingleNode("//GeneralContact")
                    If xmlGeneralContact Is Nothing = False Then
                        ' The serializer reads the whole element from its OuterXml; Deserialize
                        ' throws when the element's name or namespace does not match the root the
                        ' serializer expects for the type, and that lands in the inner handler.
                        Dim objectSerializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV54.Device.AdminSetting.DetailInfo.CGeneralContact))
                        Dim objectProperty As Object = objectSerializer.Deserialize(New System.IO.StringReader(xmlGeneralContact.OuterXml))
                        DeviceGeneralInfo.GeneralContact = CType(objectProperty, DataObjectV54.Device.AdminSetting.DetailInfo.CGeneralContact)
                    End If

                    xmlUserContact = xmlDoc.SelectSingleNode("//UserContact")
                    If xmlUserContact Is Nothing = False Then
                        Dim objectSerializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV54.Device.AdminSetting.DetailInfo.CUserContanct))
                        Dim objectProperty As Object = objectSerializer.Deserialize(New System.IO.StringReader(xmlUserContact.OuterXml))
                        DeviceGeneralInfo.UserContanct = CType(objectProperty, DataObjectV54.Device.AdminSetting.DetailInfo.CUserContanct)
                    End If

                    xmlTime = xmlDoc.SelectSingleNode("//Time")
                    If xmlTime Is Nothing = False Then
                        ' Within Time, the six date and time parts are required: any one missing
                        ' or empty throws and the method returns False, with the parts before it
                        ' already set.
                        DeviceGeneralInfo.Time.Hour = xmlDoc.SelectSingleNode("//Time/Hour/text()").Value
                        DeviceGeneralInfo.Time.Minute = xmlDoc.SelectSingleNode("//Time/Minute/text()").Value
                        DeviceGeneralInfo.Time.Second = xmlDoc.SelectSingleNode("//Time/Second/text()").Value
                        DeviceGeneralInfo.Time.Year = xmlDoc.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = xmlDoc.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = xmlDoc.SelectSingleNode("//Time/Day/text()").Value

                        Dim xmlNodeVar As XmlNode
                        ' TimeZone2 values are optional one by one; a missing part leaves the old
                        ' value in DeviceGeneralInfo.Time.TimeZone2.
                        xmlNodeVar = xmlDoc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                        If xmlNodeVar Is Nothing = False Then DeviceGeneralInfo.Time.TimeZone2.GmtDirection = xmlNodeVar.Value

                        xmlNodeVar = xmlDoc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                        If xmlNodeVar Is Nothing = False Then DeviceGeneralInfo.Time.TimeZone2.Hour = xmlNodeVar.Value

                        xmlNodeVar = xmlDoc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                        If xmlNodeVar Is Nothing = False Then DeviceGeneralInfo.Time.TimeZone2.Minute = xmlNodeVar.Value
                    End If
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    ' Clearing these locals does not touch DeviceGeneralInfo; the contact objects
                    ' already assigned stay in it.
                    xmlTime = Nothing
                    xmlUserContact = Nothing
                    xmlGeneralContact = Nothing
                End Try
            Catch ex As Exception
                xmlSerialNumber = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds DeviceGeneralInfo.VersionList from every Version element directly inside a
        ''' VersionList. The presence test looks for a Version anywhere, so a message whose Version
        ''' elements sit outside any VersionList still returns True with an empty list. Each Version
        ''' is deserialized on its own; a failure returns False with the list already replaced and
        ''' holding only the versions read before it.
        ''' </summary>
        Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                            ByRef DeviceGeneralInfo As DataObjectV54.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlVersion As XmlNode
            Dim xmlVersionList As XmlNodeList
            Dim objVerion As DataObjectV54.Device.AdminSetting.DetailInfo.CVersion
            Try
                xmlVersion = xmlDoc.SelectSingleNode("//Version")
                If xmlVersion Is Nothing Then
                    Return False
                End If

                ' Versions are added in document order, across all VersionList elements in the
                ' message.
                xmlVersionList = xmlDoc.SelectNodes("//VersionList/Version")
                DeviceGeneralInfo.VersionList = Nothing
                DeviceGeneralInfo.VersionList = New DataObjectV54.Device.AdminSetting.DetailInfo.CVersionCollection
                For Each xmlVersionTmp As XmlNode In xmlVersionList
                    objVerion = New DataObjectV54.Device.AdminSetting.DetailInfo.CVersion
                    ' A new serializer is built for each element; every Version must carry the
                    ' root name and namespace that the CVersion type expects, or Deserialize
                    ' throws.
                    Dim objectSerializer As New System.Xml.Serialization.XmlSerializer( _
                        GetType(DataObjectV54.Device.AdminSetting.DetailInfo.CVersion))

                    Dim objectProperty As Object = objectSerializer.Deserialize(New System.IO.StringReader( _
                        xmlVersionTmp.OuterXml))
                    objVerion = CType(objectProperty, DataObjectV54.Device.AdminSetting.DetailInfo.CVersion)
                    DeviceGeneralInfo.VersionList.Add(objVerion)
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
                xmlVersion = Nothing
                objVerion = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copies the text of the first ColorSpace element into DeviceDetailInfo.Sensor.ColorSpace.
        ''' Returns False when no ColorSpace exists, or when it has no text, the latter through the
        ''' exception from reading Value on Nothing.
        ''' </summary>
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                             ByRef DeviceDetailInfo As DataObjectV54.Device.AdminSetting.CDeviceDetailInfo) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlColorSpace As XmlNode
            Try
                xmlColorSpace = xmlDoc.SelectSingleNode("//ColorSpace")
                If xmlColorSpace Is Nothing Then
                    Return False
                Else
                    DeviceDetailInfo.Sensor.ColorSpace = xmlDoc.SelectSingleNode("//ColorSpace/text()").Value
                End If
                Return True
            Catch ex As Exception
                xmlColorSpace = Nothing
                Return False
            End Try
        End Function

#Region "DeviceConfig.xsd"


#Region "Network"

#Region "Subclass"
        ''' <summary>
        ''' Copies WebDAV settings from the first WebDavSetting element into
        ''' DeviceNetworkSetting.WebDav. Enable, CertificationCharSet and TimeOut are written
        ''' whenever the section exists, while each proxy and verification value is written only
        ''' when its path is found, so an absent one keeps its earlier value. Returns False when the
        ''' section is missing or any read throws; values written before the throw stay.
        ''' </summary>
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                      ByRef DeviceNetworkSetting As _
                                      DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlListTmp As XmlNode
            Try
                xmlListTmp = xmlDoc.SelectSingleNode("//WebDavSetting")
                If xmlListTmp Is Nothing Then
                    Return False
                Else
                    ' Enable and the other paths below are read under WebDavSetting only. An empty
                    ' Enable element throws and returns False.
                    DeviceNetworkSetting.WebDav.Enable = xmlListTmp.SelectSingleNode(".//Enable/text()").Value
                    ' These two go to isNullStr with no presence test, so a missing element hands
                    ' it Nothing rather than skipping the assignment.
                    DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(xmlListTmp.SelectSingleNode(".//CertificationCharSet/text()"))
                    DeviceNetworkSetting.WebDav.TimeOut = isNullStr(xmlListTmp.SelectSingleNode(".//TimeOut/text()"))
                    ' Password and PasswordEnable are tested on their text node, so an empty
                    ' element also keeps the old value; PortNo and the values after it are tested
                    ' on the element, so an empty one still reaches isNullStr with Nothing.
                    If Not xmlListTmp.SelectSingleNode(".//Proxy/Password/text()") Is Nothing Then
                        DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(xmlListTmp.SelectSingleNode(".//Proxy/Password/text()"))
                    End If
                    If Not xmlListTmp.SelectSingleNode(".//Proxy/PasswordEnable/text()") Is Nothing Then
                        DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(xmlListTmp.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
                    End If
                    If Not xmlListTmp.SelectSingleNode(".//Proxy/PortNo") Is Nothing Then
                        DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(xmlListTmp.SelectSingleNode(".//Proxy/PortNo/text()"))
                    End If
                    If Not xmlListTmp.SelectSingleNode(".//Proxy/ServerAddress") Is Nothing Then
                        DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(xmlListTmp.SelectSingleNode(".//Proxy/ServerAddress/text()"))
                    End If
                    If Not xmlListTmp.SelectSingleNode(".//Proxy/UserName") Is Nothing Then
                        DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(xmlListTmp.SelectSingleNode(".//Proxy/UserName/text()"))
                    End If
                    If Not xmlListTmp.SelectSingleNode(".//ChunkSend") Is Nothing Then
                        DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(xmlListTmp.SelectSingleNode(".//ChunkSend/text()"))
                    End If
                    ' The .// paths match at any depth under WebDavSetting and take the first
                    ' match in document order, so a same-named element nested earlier in the
                    ' section is the one read.
                    If Not xmlListTmp.SelectSingleNode(".//VerificationStrength/ExpirationDate") Is Nothing Then
                        DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = isNullStr(xmlListTmp.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))
                    End If
                    If Not xmlListTmp.SelectSingleNode(".//VerificationStrength/CN") Is Nothing Then
                        DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(xmlListTmp.SelectSingleNode(".//VerificationStrength/CN/text()"))
                    End If
                    If Not xmlListTmp.SelectSingleNode(".//VerificationStrength/KeyDirections") Is Nothing Then
                        DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = isNullStr(xmlListTmp.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
                    End If
                    If Not xmlListTmp.SelectSingleNode(".//VerificationStrength/Chain") Is Nothing Then
                        DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(xmlListTmp.SelectSingleNode(".//VerificationStrength/Chain/text()"))
                    End If
                    If Not xmlListTmp.SelectSingleNode(".//VerificationStrength/LapseConfirmation") Is Nothing Then
                        DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = isNullStr(xmlListTmp.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
                    End If
                End If

                Return True
            Catch ex As Exception
                xmlListTmp = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.AppleTalk with an object deserialized from the first
        ''' AppleTalk element; the old settings are replaced, not merged. There is no handler: a
        ''' message without AppleTalk fails on OuterXml with a NullReferenceException, and a
        ''' mismatched element makes Deserialize throw, both reaching the caller. False is returned
        ''' only when Deserialize yields Nothing.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Appletalk(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                                ByRef DeviceNetworkSetting As _
                                                                DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim xmlAppletalk As XmlNode
            xmlAppletalk = xmlDoc.SelectSingleNode("//AppleTalk")
            Dim objectSerializer As New System.Xml.Serialization.XmlSerializer( _
                    GetType(DataObjectV54.Device.AdminSetting.Network.CAppleTalk))
            Dim objectProperty As Object = objectSerializer.Deserialize(New System.IO.StringReader( _
                xmlAppletalk.OuterXml))
            If Not objectProperty Is Nothing Then
                ' The Object result is converted to the property's type on assignment.
                DeviceNetworkSetting.AppleTalk = objectProperty
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same flow as the AppleTalk reader, for the first Bonjour element and the Bonjour
        ''' property: a missing element or failed deserialization throws to the caller, and the old
        ''' object is replaced as a whole.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As _
                                                               DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim xmlBonjour As XmlNode
            xmlBonjour = xmlDoc.SelectSingleNode("//Bonjour")
            Dim objectSerializer As New System.Xml.Serialization.XmlSerializer( _
                    GetType(DataObjectV54.Device.AdminSetting.Network.CBonjour))
            Dim objectProperty As Object = objectSerializer.Deserialize(New System.IO.StringReader( _
                xmlBonjour.OuterXml))
            If Not objectProperty Is Nothing Then
                DeviceNetworkSetting.Bonjour = objectProperty
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Reads the first Filtering element as CIPFiltering and stores it in IPFiltering, the only
        ''' one of the six deserializing readers whose element and property names differ. Errors
        ''' reach the caller as in the AppleTalk reader.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                                  ByRef DeviceNetworkSetting As _
                                                                  DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim xmlFiltering As XmlNode
            xmlFiltering = xmlDoc.SelectSingleNode("//Filtering")
            Dim objectSerializer As New System.Xml.Serialization.XmlSerializer( _
                    GetType(DataObjectV54.Device.AdminSetting.Network.CIPFiltering))
            Dim objectProperty As Object = objectSerializer.Deserialize(New System.IO.StringReader( _
                xmlFiltering.OuterXml))
            If Not objectProperty Is Nothing Then
                DeviceNetworkSetting.IPFiltering = objectProperty
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Deserializes the first FtpClient element into a CFtpClient and replaces
        ''' DeviceNetworkSetting.FtpClient; without the element, or on a name mismatch, the
        ''' exception reaches the caller instead of a False result.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                                 ByRef DeviceNetworkSetting As _
                                                                 DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim xmlFtpClient As XmlNode
            xmlFtpClient = xmlDoc.SelectSingleNode("//FtpClient")
            Dim objectSerializer As New System.Xml.Serialization.XmlSerializer( _
                    GetType(DataObjectV54.Device.AdminSetting.Network.CFtpClient))
            Dim objectProperty As Object = objectSerializer.Deserialize(New System.IO.StringReader( _
                xmlFtpClient.OuterXml))
            If Not objectProperty Is Nothing Then
                DeviceNetworkSetting.FtpClient = objectProperty
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same pattern for the first Ftpd element; True means a non-Nothing CFtpd was stored in
        ''' place of the old one.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                            ByRef DeviceNetworkSetting As _
                                                            DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim xmlFtpd As XmlNode
            xmlFtpd = xmlDoc.SelectSingleNode("//Ftpd")
            Dim objectSerializer As New System.Xml.Serialization.XmlSerializer( _
                    GetType(DataObjectV54.Device.AdminSetting.Network.CFtpd))
            Dim objectProperty As Object = objectSerializer.Deserialize(New System.IO.StringReader( _
                xmlFtpd.OuterXml))
            If Not objectProperty Is Nothing Then
                DeviceNetworkSetting.Ftpd = objectProperty
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' The first Ipp element becomes DeviceNetworkSetting.Ipp, with the same throw-to-caller
        ''' behavior when the element is absent or does not deserialize.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                           ByRef DeviceNetworkSetting As _
                                                            DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim xmlIpp As XmlNode
            xmlIpp = xmlDoc.SelectSingleNode("//Ipp")
            Dim objectSerializer As New System.Xml.Serialization.XmlSerializer( _
                    GetType(DataObjectV54.Device.AdminSetting.Network.CIpp))
            Dim objectProperty As Object = objectSerializer.Deserialize(New System.IO.StringReader( _
                xmlIpp.OuterXml))
            If Not objectProperty Is Nothing Then
                DeviceNetworkSetting.Ipp = objectProperty
                Return True
            End If
            Return False
        End Function

#End Region

#End Region

#End Region

    End Class
End Namespace
