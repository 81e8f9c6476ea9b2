' Parses device XML messages into the caller's data objects: track counters, audit log text,
' market area, product and firmware details, sensor color space, WebDAV settings and several
' network service settings. Every method loads the message string into its own XmlDocument with
' XmlResolver set to Nothing. It then finds elements mostly by name anywhere in the document with
' // searches and writes the values into the object passed ByRef, so callers see the changes in
' objects they already hold. Seven methods catch exceptions raised after loading and report
' failure as False or an empty string, keeping any fields written before the failure. The
' SetDeviceNetworkSetting_ functions have no Try and let exceptions reach the caller. The methods
' share no state and need no call order.
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.GroupInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network

Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.System
Imports DRADEVIO.bt.psa.v4.DataObjectV322.bt
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.DetailInfo

Namespace Utility
    ' <summary>
    ' This class is a tools about message 
    ' </summary>
    ' <remarks></remarks>
    Partial Public Class CMessageUtility


#Region "SetTrackCounter"

        ''' <summary>
        ''' This function set values from message to trackinfo object
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="trackLst"></param>
        ''' <returns></returns>
        ''' <remarks>This behavior is changed by ver 3.2.2.</remarks>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef trackLst As CTrackInfoCollection) As Boolean

            ' Starts as False. Only the assignment after the loop sets it to True, so any
            ' exception inside the Try leaves the result False.
            Dim returnValue As Boolean                          ' Return value
            Dim xmlDoc As New XmlDocument                       ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager           ' XmlNamespaceManager for search node in message
            Dim RootNode As System.Xml.XmlNode                  ' Root Node for search
            Dim Node As System.Xml.XmlNode                      ' Node for search
            Dim NodeList As System.Xml.XmlNodeList              ' NodeList for search
            Dim CounterNodeList As XmlNodeList                  ' Node for search
            Dim trackloop As Integer                            ' TrackInfo counter in trackInfo collection
            Dim typeCounterObj As CTypeCounter                  ' TypeCounter object
            Dim counterLoop As Integer
            Dim trackid As String
            Dim trackFlg As Boolean
            Dim jloop As Integer

            ' With XmlResolver set to Nothing, LoadXml resolves no external DTDs or entities.
            ' LoadXml runs before the Try, so a message that is not well-formed XML raises an
            ' XmlException to the caller instead of returning False. The other methods below
            ' follow the same order.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Try

                ' A message with no TrackCounterList element anywhere returns False at once and
                ' leaves trackLst untouched.
                RootNode = xmlDoc.SelectSingleNode("//TrackCounterList")

                If RootNode Is Nothing Then
                    Return False
                End If

                trackloop = 0
                ' Holds every TrackCounter child of any TrackCounterList, in document order. Each
                ' one is matched and applied on its own, so two TrackCounter elements with the
                ' same TrackID are applied one after the other, and the later one wins for each
                ' list it carries.
                NodeList = xmlDoc.SelectNodes("//TrackCounterList/TrackCounter")

                For Each Node In NodeList

                    ' The path is relative, so Node reads only its own TrackID. A TrackCounter
                    ' without TrackID text gives "" and is skipped.
                    trackid = If(Node.SelectSingleNode("TrackID/text()", mgr) Is Nothing, "", Node.SelectSingleNode("TrackID/text()", mgr).Value)

                    ' The search below is linear and stops at the first entry whose
                    ' TrackSetting.TrackID equals trackid. Exit For keeps jloop at that index, so
                    ' when trackLst holds duplicate IDs only the first is updated. Without a
                    ' match, jloop ends at DataCount, but trackFlg stays False and jloop is not
                    ' used.
                    trackFlg = False

                    For jloop = 0 To trackLst.DataCount - 1

                        If trackLst.Item(jloop).TrackSetting.TrackID = trackid Then
                            trackFlg = True
                            Exit For
                        End If

                    Next

                    ' Only a matched track is changed, in place through jloop. A TrackCounter
                    ' whose TrackID is not in trackLst is ignored and adds no new entry to the
                    ' collection.
                    If trackFlg = True Then

                        'for ver3.2.2
                        With trackLst.Item(jloop).TrackCounter

                            'Get TotalCounterList 
                            'for ver3.2.2
                            RootNode = Node.SelectSingleNode("TotalCounterList")
                            If RootNode IsNot Nothing Then
                                ' The old list is dropped and rebuilt only when this TrackCounter carries
                                ' this list element. When it is absent, the counters stored from earlier
                                ' messages are kept unchanged.
                                .TotalCounterList = Nothing
                                .TotalCounterList = New CTypeCounterCollection()

                                ' TypeCounter loop
                                CounterNodeList = Node.SelectNodes("TotalCounterList/Counter")
                                counterLoop = 0
                                For Each nodeVal As XmlNode In CounterNodeList
                                    typeCounterObj = New CTypeCounter
                                    ' Type and Count are read from this Counter. Each Counter needs a non-empty
                                    ' Type and Count, or the call fails.
                                    typeCounterObj.CounterType = nodeVal.SelectSingleNode("Type/text()", mgr).Value
                                    typeCounterObj.Count = nodeVal.SelectSingleNode("Count/text()", mgr).Value
                                    .TotalCounterList.Add(typeCounterObj)
                                    counterLoop += 1

                                Next
                            End If

                            'Get CopyCounterList 
                            'for ver3.2.2
                            RootNode = Node.SelectSingleNode("CopyCounterList")
                            ' CopyCounterList follows the same rule as TotalCounterList, and so do
                            ' the Print and ScanFax lists below. Each list is rebuilt only when
                            ' its own element is present, independently of the others. A
                            ' TrackCounter carrying only PrintCounterList replaces the print list
                            ' and keeps the total, copy and scan/fax lists from before.
                            If RootNode IsNot Nothing Then
                                .CopyCounterList = Nothing
                                .CopyCounterList = New CTypeCounterCollection()

                                ' TypeCounter loop
                                CounterNodeList = Node.SelectNodes("CopyCounterList/Counter")
                                counterLoop = 0
                                For Each nodeVal As XmlNode In CounterNodeList

                                    typeCounterObj = New CTypeCounter
                                    typeCounterObj.CounterType = nodeVal.SelectSingleNode("Type/text()", mgr).Value
                                    typeCounterObj.Count = nodeVal.SelectSingleNode("Count/text()", mgr).Value
                                    .CopyCounterList.Add(typeCounterObj)
                                    counterLoop += 1

                                Next
                            End If

                            'Get PrintCounterList 
                            'for ver3.2.2
                            RootNode = Node.SelectSingleNode("PrintCounterList")
                            If RootNode IsNot Nothing Then
                                .PrintCounterList = Nothing
                                .PrintCounterList = New CTypeCounterCollection()

                                ' TypeCounter loop
                                CounterNodeList = Node.SelectNodes("PrintCounterList/Counter")
                                counterLoop = 0
                                For Each nodeVal As XmlNode In CounterNodeList
                                    typeCounterObj = New CTypeCounter
                                    typeCounterObj.CounterType = nodeVal.SelectSingleNode("Type/text()", mgr).Value
                                    typeCounterObj.Count = nodeVal.SelectSingleNode("Count/text()", mgr).Value
                                    .PrintCounterList.Add(typeCounterObj)
                                    counterLoop += 1

                                Next
                            End If

                            'Get ScanFaxCounterList 
                            'for ver3.2.2
                            RootNode = Node.SelectSingleNode("ScanFaxCounterList")
                            If RootNode IsNot Nothing Then
                                .ScanFaxCounterList = Nothing
                                .ScanFaxCounterList = New CTypeCounterCollection()

                                ' TypeCounter loop
                                CounterNodeList = Node.SelectNodes("ScanFaxCounterList/Counter")
                                counterLoop = 0
                                For Each nodeVal As XmlNode In CounterNodeList
                                    typeCounterObj = New CTypeCounter
                                    typeCounterObj.CounterType = nodeVal.SelectSingleNode("Type/text()", mgr).Value
                                    typeCounterObj.Count = nodeVal.SelectSingleNode("Count/text()", mgr).Value
                                    .ScanFaxCounterList.Add(typeCounterObj)
                                    counterLoop += 1

                                Next
                            End If
                        End With


                    Else
                        'Not Found Track
                    End If

                    trackloop += 1
                Next


                ' Reached only after every TrackCounter has been handled. An exception partway
                ' through leaves the earlier tracks already updated while the result stays False.
                returnValue = True

            Catch ex As Exception
                RootNode = Nothing
            End Try
            Return returnValue
        End Function
#End Region

#Region "GetLosStatus"

        ''' <summary>
        ''' This function get Los Status from message event
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks>This behavior is added by ver 3.2.2.</remarks>
        Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

            Dim returnValue As String               ' Return ver

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message
            Dim Node As System.Xml.XmlNode          ' Node for search

            ' LoadXml sits outside the Try, so malformed XML reaches the caller as an exception
            ' and does not become an empty string.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Try

                ' Takes the first text child of any AuditLog element in document order. When there
                ' is no AuditLog, or it has no text, Node is Nothing and Node.Value throws. The
                ' Catch turns that into an empty string, so a missing log and an empty one give
                ' the same result.
                Node = xmlDoc.SelectSingleNode("//AuditLog/text()")
                returnValue = Node.Value

            Catch ex As Exception
                Node = Nothing

                'Object value
                returnValue = ""
            End Try

            Return returnValue

        End Function
#End Region

#Region "SetMarketArea"

        ''' <summary>
        ''' This function set value about Market Area
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceGeneralInfo"></param>
        ''' <returns></returns>
        ''' <remarks>This behavior is added by ver 3.2.2.</remarks>
        Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean

            ' Stays False unless every step in the Try succeeds, and an exception only drops to
            ' the return below.
            Dim returnValue As Boolean              ' Return Value

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message
            Dim Node As System.Xml.XmlNode          ' Node for search

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Try

                'MarketArea
                Node = xmlDoc.SelectSingleNode("//MarketArea")
                ' MarketArea is the only required element. When it is missing, the method returns
                ' False and DeviceGeneralInfo is not changed.
                If Node Is Nothing Then
                    Return False
                End If
                ' If MarketArea exists but has no text, the text() search finds nothing and .Value
                ' throws. The call then returns False with nothing written.
                DeviceGeneralInfo.MarketArea = xmlDoc.SelectSingleNode("//MarketArea/text()").Value

                'Fax MarketArea
                Node = xmlDoc.SelectSingleNode("//FaxMarketArea")
                ' FaxMarketArea is optional. When it is absent, the field is set to "JP" instead
                ' of being left as it was, so every successful call overwrites it.
                If Node Is Nothing Then
                    DeviceGeneralInfo.FaxMarketArea = "JP"
                Else
                    DeviceGeneralInfo.FaxMarketArea = xmlDoc.SelectSingleNode("//FaxMarketArea/text()").Value
                End If


                'MarketArea.Type8K
                Node = xmlDoc.SelectSingleNode("//Type8K")
                ' Type8K, Type16K and Fls are written only when their element exists, so an absent
                ' element keeps the value already held. An element that is present but empty
                ' throws and ends the call with False, after MarketArea and FaxMarketArea have
                ' already been written.
                If Node Is Nothing Then
                Else
                    DeviceGeneralInfo.Type8K = xmlDoc.SelectSingleNode("//Type8K/text()").Value
                End If

                'MarketArea.Type16K
                Node = xmlDoc.SelectSingleNode("//Type16K")
                If Node Is Nothing Then
                Else
                    DeviceGeneralInfo.Type16K = xmlDoc.SelectSingleNode("//Type16K/text()").Value
                End If


                'MarketArea.Fls
                Node = xmlDoc.SelectSingleNode("//Fls")
                If Node Is Nothing Then
                Else
                    DeviceGeneralInfo.Fls = xmlDoc.SelectSingleNode("//Fls/text()").Value
                End If

                ' True only when MarketArea and every optional element that was present have been
                ' read.
                returnValue = True

            Catch ex As Exception
                Node = Nothing
            End Try

            Return returnValue

        End Function
#End Region

#Region "SetProductName"

        ''' <summary>
        ''' This function set value about ProductName
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceGeneralInfo"></param>
        ''' <returns></returns>
        ''' <remarks>This behavior is modified by ver 3.2.2.</remarks>
        Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message
            Dim Node As System.Xml.XmlNode          ' Node for search
            Dim serializer As XmlSerializer
            Dim objData As Object

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Try

                ' ProductName, ProductID, Oem, ExternalIfMode and SerialNumber are required and
                ' checked in that order, and the first missing one returns False. For example, a
                ' message with ProductName and ProductID but no Oem still leaves those two fields
                ' written, plus DeviceID if present.
                Node = xmlDoc.SelectSingleNode("//ProductName")
                If Node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ProductName = xmlDoc.SelectSingleNode("//ProductName/text()").Value

                Node = xmlDoc.SelectSingleNode("//ProductID")
                If Node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ProductID = xmlDoc.SelectSingleNode("//ProductID/text()").Value

                Node = xmlDoc.SelectSingleNode("//DeviceID")
                ' DeviceID is the only optional field in this group. When it is absent, the value
                ' already held is kept.
                If Node IsNot Nothing Then
                    DeviceGeneralInfo.DeviceID = xmlDoc.SelectSingleNode("//DeviceID/text()").Value
                End If

                Node = xmlDoc.SelectSingleNode("//Oem")
                If Node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.Oem = xmlDoc.SelectSingleNode("//Oem/text()").Value

                Node = xmlDoc.SelectSingleNode("//ExternalIfMode")
                If Node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ExternalIfMode = xmlDoc.SelectSingleNode("//ExternalIfMode/text()").Value

                Node = xmlDoc.SelectSingleNode("//SerialNumber")
                If Node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.SerialNumber = xmlDoc.SelectSingleNode("//SerialNumber/text()").Value

                '------------------ Deserialize Message--------------------------- 
                Try

                    ' The inner Try covers the optional parts. GeneralContact and UserContact are
                    ' each rebuilt by XmlSerializer from the element's OuterXml and replace the
                    ' whole sub-object. If an element cannot be deserialized into its type,
                    ' Deserialize throws and the call returns False with the required fields
                    ' already set.
                    Node = xmlDoc.SelectSingleNode("//GeneralContact")
                    If Node IsNot Nothing Then
                        serializer = New XmlSerializer(GetType(CGeneralContact))
                        objData = serializer.Deserialize(New StringReader(Node.OuterXml))
                        DeviceGeneralInfo.GeneralContact = CType(objData, CGeneralContact)

                    End If

                    Node = xmlDoc.SelectSingleNode("//UserContact")
                    If Node IsNot Nothing Then
                        serializer = New XmlSerializer(GetType(CUserContanct))
                        objData = serializer.Deserialize(New StringReader(Node.OuterXml))
                        DeviceGeneralInfo.UserContanct = CType(objData, CUserContanct)

                    End If

                    'for ver3.2.2
                    Node = xmlDoc.SelectSingleNode("//Time")
                    ' When a Time element exists, Hour, Minute, Second, Year, Month and Day must
                    ' all have text, and each is looked up again from the document root. Time and
                    ' Time.TimeZone2 must already be objects on DeviceGeneralInfo, or the
                    ' assignment throws and the call returns False.
                    If Node IsNot Nothing Then
                        DeviceGeneralInfo.Time.Hour = xmlDoc.SelectSingleNode("//Time/Hour/text()").Value
                        DeviceGeneralInfo.Time.Minute = xmlDoc.SelectSingleNode("//Time/Minute/text()").Value
                        DeviceGeneralInfo.Time.Second = xmlDoc.SelectSingleNode("//Time/Second/text()").Value
                        DeviceGeneralInfo.Time.Year = xmlDoc.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = xmlDoc.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = xmlDoc.SelectSingleNode("//Time/Day/text()").Value

                        'for ver3.2.2
                        Node = xmlDoc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                        ' Each TimeZone2 field is optional on its own. A missing GmtDirection,
                        ' Hour or Minute keeps its earlier value while the others are still
                        ' written.
                        If Node IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.GmtDirection = Node.Value
                        End If
                        'for ver3.2.2
                        Node = xmlDoc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                        If Node IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Hour = Node.Value
                        End If
                        'for ver3.2.2
                        Node = xmlDoc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                        If Node IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Minute = Node.Value
                        End If
                    End If

                    ' Reached only when all required fields and every optional part that was
                    ' present have been parsed.
                    Return True

                Catch ex As Exception
                    'Return false if error with deserialize
                    Return False
                Finally
                    ' The Finally also runs on the returns inside the inner Try. Exceptions from
                    ' the required-field section skip it and go to the outer Catch, which also
                    ' returns False.
                    serializer = Nothing
                    objData = Nothing
                    Node = Nothing
                End Try
            Catch ex As Exception
                Node = Nothing
                Return False
            End Try
        End Function
#End Region

#Region "SetFwVersion"

        ''' <summary>
        ''' This function set value about Version , bug 993
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceGeneralInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message

            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message
            Dim Node As System.Xml.XmlNode          ' Node for search

            ' Version loop
            Dim NodeList As XmlNodeList             ' Node for search

            Dim objData As Object
            Dim objVersion As CVersion
            Dim serializer As XmlSerializer

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)


            Try
                ' The guard accepts a Version element anywhere in the message, but the list below
                ' is built only from Version children of VersionList. A message whose only Version
                ' lies outside VersionList still returns True with an empty list.
                Node = xmlDoc.SelectSingleNode("//Version")
                If Node Is Nothing Then
                    Return False
                End If

                ' Version loop
                NodeList = xmlDoc.SelectNodes("//VersionList/Version")
                ' The old list is replaced before the loop, so earlier versions are lost even if
                ' parsing then fails. An exception on the third Version leaves a list holding the
                ' first two and returns False.
                DeviceGeneralInfo.VersionList = Nothing
                DeviceGeneralInfo.VersionList = New CVersionCollection

                For Each nodeVal As XmlNode In NodeList
                    objVersion = New CVersion

                    ' Each Version element is deserialized on its own from its OuterXml into a
                    ' CVersion and appended, so document order is kept. Three Version elements
                    ' give three entries.
                    serializer = New XmlSerializer(GetType(CVersion))
                    objData = serializer.Deserialize(New StringReader(nodeVal.OuterXml))
                    objVersion = CType(objData, CVersion)

                    DeviceGeneralInfo.VersionList.Add(objVersion)
                Next

                Return True

            Catch ex As Exception
                Return False
            Finally

                Node = Nothing
                objData = Nothing
                serializer = Nothing

            End Try

        End Function
#End Region

#Region "SetSensorColorSpace"
        ''' <summary>
        ''' This function set value about Color Space
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceDetailInfo"></param>
        ''' <returns></returns>
        ''' <remarks> This behavior is added by ver 3.2.2 </remarks>
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceDetailInfo As CDeviceDetailInfo) As Boolean

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message
            Dim Node As System.Xml.XmlNode          ' Node for search

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Try

                ' Uses the first ColorSpace element anywhere in the message. When none exists, the
                ' method returns False and DeviceDetailInfo is unchanged.
                Node = xmlDoc.SelectSingleNode("//ColorSpace")
                If Node Is Nothing Then
                    Return False
                End If

                ' Sensor must already be an object on DeviceDetailInfo. A missing Sensor or an
                ' empty ColorSpace element throws here and the call returns False.
                DeviceDetailInfo.Sensor.ColorSpace = xmlDoc.SelectSingleNode("//ColorSpace/text()").Value
                Return True

            Catch ex As Exception
                Node = Nothing
                Return False
            End Try
        End Function

#End Region

#Region "SetWebDavSetting"

        ''' <summary>
        ''' This function set value about WebDav Setting Enable
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns></returns>
        ''' <remarks> This behavior is added by ver 3.2.2 </remarks>
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message
            Dim Node As System.Xml.XmlNode          ' Node for search

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)


            Try
                ' Enable, CertificationCharSet, TimeOut and the Proxy fields are read under
                ' WebDavSetting only.
                Node = xmlDoc.SelectSingleNode("//WebDavSetting")
                If Node Is Nothing Then
                    Return False
                End If

                ' Enable is required. A WebDavSetting without Enable text throws at .Value and
                ' returns False before anything is written. The .// paths search every descendant
                ' of WebDavSetting, so the first match in document order is used at any depth.
                ' CertificationCharSet and TimeOut are then assigned through isNullStr whether or
                ' not their elements exist.
                DeviceNetworkSetting.WebDav.Enable = Node.SelectSingleNode(".//Enable/text()").Value
                DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(Node.SelectSingleNode(".//CertificationCharSet/text()"))
                DeviceNetworkSetting.WebDav.TimeOut = isNullStr(Node.SelectSingleNode(".//TimeOut/text()"))


                'for ver3.2.2
                'for bug977

                If Node.SelectSingleNode(".//Proxy/Password/text()") IsNot Nothing Then
                    ' Each Proxy field is assigned only when its text node exists, so a field
                    ' missing from the message keeps the value already held. WebDav.Proxy must
                    ' already be an object, or the first assignment throws and the call returns
                    ' False after Enable, CertificationCharSet and TimeOut are written.
                    DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(Node.SelectSingleNode(".//Proxy/Password/text()"))

                End If
                If Node.SelectSingleNode(".//Proxy/PasswordEnable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(Node.SelectSingleNode(".//Proxy/PasswordEnable/text()"))

                End If
                If Node.SelectSingleNode(".//Proxy/PortNo/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(Node.SelectSingleNode(".//Proxy/PortNo/text()"))

                End If
                If Node.SelectSingleNode(".//Proxy/ServerAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(Node.SelectSingleNode(".//Proxy/ServerAddress/text()"))

                End If
                If Node.SelectSingleNode(".//Proxy/UserName/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(Node.SelectSingleNode(".//Proxy/UserName/text()"))

                End If


                ' True once Enable has been read. The optional fields do not affect the result.
                Return True

            Catch ex As Exception
                Node = Nothing
                Return False
            End Try
        End Function

#End Region

#Region "SetDeviceNetworkSetting"
        ''' <summary>
        ''' This function set value about AppleTalk  or <DeviceNetworkSetting>.<AppleTalk>
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Appletalk(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message

            Dim objData As Object

            Dim node As XmlNode
            Dim serializer As XmlSerializer

            ' This function and the five after it have no Try, so every failure, including
            ' malformed XML, reaches the caller as an exception.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            ' Uses the first AppleTalk element in document order. If there is none, node is
            ' Nothing and node.OuterXml throws a NullReferenceException to the caller. If the
            ' element cannot be deserialized into CAppleTalk, XmlSerializer throws an
            ' InvalidOperationException, which also reaches the caller.
            node = xmlDoc.SelectSingleNode("//AppleTalk")
            serializer = New XmlSerializer(GetType(CAppleTalk))
            objData = serializer.Deserialize(New StringReader(node.OuterXml))
            ' The whole AppleTalk object is replaced, not merged. Members the element does not
            ' carry take the values a new CAppleTalk has. False is returned only when Deserialize
            ' gives Nothing.
            If objData IsNot Nothing Then
                DeviceNetworkSetting.AppleTalk = CType(objData, CAppleTalk)
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' This function set value about Bonjour  or <DeviceNetworkSetting>.<Bonjour>
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message

            Dim objData As Object

            Dim node As XmlNode
            Dim serializer As XmlSerializer

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)


            ' Same steps as the AppleTalk function, for the first Bonjour element. A message
            ' without one throws to the caller and leaves DeviceNetworkSetting.Bonjour unchanged.
            node = xmlDoc.SelectSingleNode("//Bonjour")
            serializer = New XmlSerializer(GetType(CBonjour))
            objData = serializer.Deserialize(New StringReader(node.OuterXml))
            If objData IsNot Nothing Then
                DeviceNetworkSetting.Bonjour = CType(objData, CBonjour)

                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' This function set value about Filtering  or <DeviceNetworkSetting>.<Filtering>
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message

            Dim objData As Object

            Dim node As XmlNode
            Dim serializer As XmlSerializer

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            ' The message element is named Filtering, but it is deserialized into CIPFiltering and
            ' stored in the IPFiltering property. The whole IPFiltering object is replaced when
            ' this succeeds.
            node = xmlDoc.SelectSingleNode("//Filtering")
            serializer = New XmlSerializer(GetType(CIPFiltering))
            objData = serializer.Deserialize(New StringReader(node.OuterXml))
            If objData IsNot Nothing Then
                DeviceNetworkSetting.IPFiltering = CType(objData, CIPFiltering)
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' This function set value about FtpClient  or <DeviceNetworkSetting>.<FtpClient>
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message

            Dim objData As Object

            Dim node As XmlNode
            Dim serializer As XmlSerializer

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)


            ' The XPath name test is exact, so //FtpClient never matches an Ftpd element, and the
            ' Ftpd function below never matches FtpClient. The first FtpClient element replaces
            ' the whole FtpClient object.
            node = xmlDoc.SelectSingleNode("//FtpClient")
            serializer = New XmlSerializer(GetType(CFtpClient))
            objData = serializer.Deserialize(New StringReader(node.OuterXml))
            If objData IsNot Nothing Then
                DeviceNetworkSetting.FtpClient = CType(objData, CFtpClient)
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' This function set value about Ftpd  or <DeviceNetworkSetting>.<Ftpd>
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message

            Dim objData As Object

            Dim node As XmlNode
            Dim serializer As XmlSerializer

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            ' Reads only the first Ftpd element in document order. A missing element throws to the
            ' caller instead of returning False.
            node = xmlDoc.SelectSingleNode("//Ftpd")
            serializer = New XmlSerializer(GetType(CFtpd))
            objData = serializer.Deserialize(New StringReader(node.OuterXml))
            If objData IsNot Nothing Then
                DeviceNetworkSetting.Ftpd = CType(objData, CFtpd)
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' This function set value about Ipp  or <DeviceNetworkSetting>.<Ipp>
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message


            Dim objData As Object

            Dim node As XmlNode
            Dim serializer As XmlSerializer

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            ' Same steps for the first Ipp element, deserialized into CIpp. Its result replaces
            ' DeviceNetworkSetting.Ipp as a whole.
            node = xmlDoc.SelectSingleNode("//Ipp")
            serializer = New XmlSerializer(GetType(CIpp))
            objData = serializer.Deserialize(New StringReader(node.OuterXml))
            If objData IsNot Nothing Then
                DeviceNetworkSetting.Ipp = CType(objData, CIpp)
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' This function set value about Http  or <DeviceNetworkSetting>.<Http>
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument           ' XmlDocument for operating message
            Dim mgr As System.Xml.XmlNamespaceManager   ' XmlNamespaceManager for search node in message


            Dim objData As Object

            Dim node As XmlNode
            Dim serializer As XmlSerializer

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            mgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)


            ' Same steps for the first element named exactly Http, deserialized into CHttp. A
            ' message without one throws to the caller before DeviceNetworkSetting.Http is
            ' touched.
            node = xmlDoc.SelectSingleNode("//Http")
            serializer = New XmlSerializer(GetType(CHttp))
            objData = serializer.Deserialize(New StringReader(node.OuterXml))
            If objData IsNot Nothing Then
                DeviceNetworkSetting.Http = CType(objData, CHttp)
                Return True
            End If

            Return False
        End Function

#End Region

    End Class


End Namespace
