' Reads device replies given as XML text and copies selected values into the caller's data
' objects. These include track counters, audit-log status, market area, product and time data,
' firmware versions, sensor color space, WebDAV settings and several network protocol blocks.
' Every function parses its own XmlDocument with the resolver turned off, so external resources
' such as DTDs are not fetched, and finds elements by name anywhere in the document with // paths.
' Parse errors from LoadXml occur before any Try and reach the caller. Most functions turn lookup
' failures into False or 0, while the network-block readers have no Try and let failures
' propagate. Each writes straight into the objects it is given, so fields set before a failure
' stay set.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Component
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.StatusInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.NccInfo
Imports DRADEVIO.bt.psa.v4.Constant
Imports DRADEVIO.bt.psa.v4.Exception

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.StatusInfo.DeviceStatusInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.NccInfo.DeviceNccInfo

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Copies counter lists from each TrackCounter element into the matching entry of trackLst,
        ''' where htTrackList maps a TrackID to that entry's index. Returns the number of
        ''' TrackCounter elements found, matched or not. Returns 0 when there is no TrackCounterList
        ''' or when a lookup throws. Example: three TrackCounter elements, of which only one has a
        ''' TrackID that is a key of htTrackList, update one entry and return 3.
        ''' </summary>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef trackLst As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByVal htTrackList As Hashtable) As Integer

            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim nodeList As Xml.XmlNodeList
            Dim isExistsTrack As Boolean
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//TrackCounterList")
                If node Is Nothing Then Return 0   'return 0 represent OK.
                Dim index As Integer = 0
                Dim ind As Integer

                ' index counts TrackCounter elements in document order. It rises for unmatched
                ' tracks too.
                nodeList = doc.SelectNodes("//TrackCounterList/TrackCounter")
                For Each trackNode As XmlNode In nodeList
                    ' This path is searched from trackNode, so each TrackCounter reads only its own
                    ' TrackID. A track without TrackID text is skipped.
                    Dim trackIdNode As XmlNode = trackNode.SelectSingleNode("TrackID/text()")
                    Dim trackid As String = If(trackIdNode Is Nothing, Nothing, trackIdNode.Value)


                    isExistsTrack = False
                    isExistsTrack = trackid IsNot Nothing AndAlso htTrackList.Contains(trackid)
                    If isExistsTrack Then
                        ' The Hashtable value is converted implicitly to the Integer index.
                        ' trackLst must hold an item at that index; otherwise the exception ends
                        ' the whole call with 0.
                        ind = htTrackList.Item(trackid)
                        ' With keeps this entry's TrackCounter as the target for all four lists,
                        ' so the entry inside the caller's collection is changed in place.
                        With trackLst.Item(ind).TrackCounter

                            ' The existence check looks only inside this track. A list is replaced
                            ' only when this track has such an element; otherwise the previous
                            ' collection stays as it was.
                            node = trackNode.SelectSingleNode("TotalCounterList")
                            If Not node Is Nothing Then
                                ' Clearing the property and then assigning a new collection drops
                                ' the old entries, even when the loop below adds none.
                                .TotalCounterList = Nothing
                                .TotalCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                                ' Takes this track's own TotalCounterList.
                                Dim node3 As XmlNode = node
                                Dim subIndex As Integer = 0
                                ' Only TypeCount children directly under the list are read. A
                                ' TypeCount without a Type child is skipped. One that has Type but
                                ' no Count throws, which ends the call with 0 and leaves this list
                                ' partly filled and any earlier tracks already updated.
                                For Each subNode As XmlNode In node3.SelectNodes("TypeCount")
                                    If subNode.SelectSingleNode("Type") Is Nothing Then
                                        Continue For
                                    End If
                                    Dim vCCounter As New DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
                                    vCCounter.CounterType = subNode.SelectSingleNode("Type").InnerText
                                    vCCounter.Count = subNode.SelectSingleNode("Count").InnerText
                                    .TotalCounterList.Add(vCCounter)
                                    subIndex = subIndex + 1
                                Next
                            End If

                            ' Follows the same replace-only-if-present and per-track rules as
                            ' TotalCounterList.
                            node = trackNode.SelectSingleNode("CopyCounterList")
                            If Not node Is Nothing Then
                                .CopyCounterList = Nothing
                                .CopyCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                                Dim node3 As XmlNode = node
                                Dim subIndex As Integer = 0
                                For Each subNode As XmlNode In node3.SelectNodes("TypeCount")
                                    If subNode.SelectSingleNode("Type") Is Nothing Then
                                        Continue For
                                    End If
                                    Dim vCCounter As New DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
                                    vCCounter.CounterType = subNode.SelectSingleNode("Type").InnerText
                                    vCCounter.Count = subNode.SelectSingleNode("Count").InnerText
                                    .CopyCounterList.Add(vCCounter)
                                    subIndex = subIndex + 1
                                Next
                            End If

                            node = trackNode.SelectSingleNode("PrintCounterList")
                            If Not node Is Nothing Then
                                .PrintCounterList = Nothing
                                .PrintCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                                Dim node3 As XmlNode = node
                                Dim subIndex As Integer = 0
                                For Each subNode As XmlNode In node3.SelectNodes("TypeCount")
                                    If subNode.SelectSingleNode("Type") Is Nothing Then
                                        Continue For
                                    End If
                                    Dim vCCounter As New DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
                                    vCCounter.CounterType = subNode.SelectSingleNode("Type").InnerText
                                    vCCounter.Count = subNode.SelectSingleNode("Count").InnerText
                                    .PrintCounterList.Add(vCCounter)
                                    subIndex = subIndex + 1
                                Next
                            End If

                            node = trackNode.SelectSingleNode("ScanFaxCounterList")
                            If Not node Is Nothing Then
                                .ScanFaxCounterList = Nothing
                                .ScanFaxCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                                Dim node3 As XmlNode = node
                                Dim subIndex As Integer = 0
                                For Each subNode As XmlNode In node3.SelectNodes("TypeCount")
                                    If subNode.SelectSingleNode("Type") Is Nothing Then Continue For
                                    Dim vCCounter As New DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
                                    vCCounter.CounterType = subNode.SelectSingleNode("Type").InnerText
                                    vCCounter.Count = subNode.SelectSingleNode("Count").InnerText
                                    .ScanFaxCounterList.Add(vCCounter)
                                    subIndex = subIndex + 1
                                Next
                            End If

                        End With
                    End If

                    index = index + 1
                Next

                ' This line is reached only after every TrackCounter has been visited. The count
                ' includes tracks whose TrackID was missing or unknown.
                Return nodeList.Count
            Catch ex As System.Exception
                ' Any exception ends here, and the function falls through to return 0. That is the
                ' same value a message without TrackCounterList gives, so callers cannot tell the
                ' two cases apart.
                node = Nothing
            Finally

            End Try
            Return 0
        End Function

        ''' <summary>
        ''' Returns the text of the first AuditLog element in the message. When there is no such
        ''' element, or it has no text, node is Nothing and reading Value throws. The catch then
        ''' returns an empty string instead.
        ''' </summary>
        Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            '初期化
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim retStatus As String
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//AuditLog/text()")
                retStatus = node.Value

            Catch ex As System.Exception
                node = Nothing
                retStatus = ""
            End Try
            Return retStatus
        End Function

        ''' <summary>
        ''' Fills the market-area fields of DeviceGeneralInfo. MarketArea is required: without the
        ''' element the result is False and nothing is changed. If the element exists but has no
        ''' text, reading Value throws and the result is also False. The remaining elements are
        ''' optional.
        ''' </summary>
        Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//MarketArea")
                If node Is Nothing Then Return False  'return false represent error.

                DeviceGeneralInfo.MarketArea = doc.SelectSingleNode("//MarketArea/text()").Value

                node = doc.SelectSingleNode("//FaxMarketArea")
                If node Is Nothing Then
                    ' A missing FaxMarketArea element is stored as JP rather than leaving the
                    ' previous value in place.
                    DeviceGeneralInfo.FaxMarketArea = "JP"
                Else
                    DeviceGeneralInfo.FaxMarketArea = doc.SelectSingleNode("//FaxMarketArea/text()").Value
                End If

                node = doc.SelectSingleNode("//Type8K")
                ' For Type8K, Type16K and Fls, a missing element leaves whatever value
                ' DeviceGeneralInfo already holds. A present but empty element throws, so the
                ' function returns False with MarketArea and FaxMarketArea already written.
                If node Is Nothing Then
                    'default value
                Else
                    DeviceGeneralInfo.Type8K = doc.SelectSingleNode("//Type8K/text()").Value
                End If

                node = doc.SelectSingleNode("//Type16K")
                If node Is Nothing Then
                    'default value
                Else
                    DeviceGeneralInfo.Type16K = doc.SelectSingleNode("//Type16K/text()").Value
                End If

                node = doc.SelectSingleNode("//Fls")
                If node Is Nothing Then
                    'default value
                Else
                    DeviceGeneralInfo.Fls = doc.SelectSingleNode("//Fls/text()").Value
                End If
                Return True
            Catch ex As System.Exception
                node = Nothing
            End Try
            ' This line is reached only through the catch, so False here always means an exception
            ' occurred after MarketArea was found.
            Return False
        End Function
        ''' <summary>
        ''' Copies product identity, contacts and device time into DeviceGeneralInfo. ProductName,
        ''' ProductID, Oem, ExternalIfMode and SerialNumber are required and checked in that order.
        ''' The first one missing returns False, and the fields before it stay assigned. Example: a
        ''' message with ProductName and ProductID but no Oem sets those two fields, plus DeviceID
        ''' if present, and returns False.
        ''' </summary>
        Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean
            '初期化
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//ProductName")
                If node Is Nothing Then Return False
                DeviceGeneralInfo.ProductName = doc.SelectSingleNode("//ProductName/text()").Value

                node = doc.SelectSingleNode("//ProductID")
                If node Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ProductID = doc.SelectSingleNode("//ProductID/text()").Value

                node = doc.SelectSingleNode("//DeviceID")
                ' DeviceID is optional. A missing element keeps the current value, and an empty
                ' element is stored as an empty string instead of throwing.
                If node IsNot Nothing Then
                    If doc.SelectSingleNode("//DeviceID/text()") Is Nothing Then
                        DeviceGeneralInfo.DeviceID = ""
                    Else
                        DeviceGeneralInfo.DeviceID = doc.SelectSingleNode("//DeviceID/text()").Value
                    End If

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

                Dim serializer As Xml.Serialization.XmlSerializer = Nothing
                Dim result As Object = Nothing
                ' The inner Try covers the optional parts. Its failures also give False, and its
                ' Finally clears the local references before either return.
                Try
                    node = doc.SelectSingleNode("//GeneralContact")
                    If node IsNot Nothing Then
                        ' Each contact block is rebuilt by XmlSerializer from the element's own
                        ' markup. The result replaces the whole property, not only the fields
                        ' present in the reply.
                        serializer = New Xml.Serialization.XmlSerializer(GetType(CGeneralContact))
                        result = serializer.Deserialize(New IO.StringReader(node.OuterXml))
                        DeviceGeneralInfo.GeneralContact = CType(result, CGeneralContact)
                    End If

                    node = doc.SelectSingleNode("//UserContact")
                    If node IsNot Nothing Then
                        serializer = New Xml.Serialization.XmlSerializer(GetType(CUserContanct))
                        result = serializer.Deserialize(New IO.StringReader(node.OuterXml))
                        DeviceGeneralInfo.UserContanct = CType(result, CUserContanct)
                    End If

                    node = doc.SelectSingleNode("//Time")
                    If node IsNot Nothing Then
                        ' When Time exists, Hour, Minute, Second, Year, Month and Day must all
                        ' have text; a missing one throws and returns False, with the parts before
                        ' it already written. DeviceGeneralInfo.Time and its TimeZone2 must
                        ' already be objects, because they are written into here, not created.
                        DeviceGeneralInfo.Time.Hour = doc.SelectSingleNode("//Time/Hour/text()").Value
                        DeviceGeneralInfo.Time.Minute = doc.SelectSingleNode("//Time/Minute/text()").Value
                        DeviceGeneralInfo.Time.Second = doc.SelectSingleNode("//Time/Second/text()").Value

                        DeviceGeneralInfo.Time.Year = doc.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = doc.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = doc.SelectSingleNode("//Time/Day/text()").Value

                        ' The three TimeZone2 parts are optional one by one, and a missing part
                        ' keeps its old value.
                        node = doc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                        If node IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.GmtDirection = node.Value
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

                    ' True here means every required field and every optional part that was
                    ' present has been read.
                    Return True
                Catch ex As System.Exception
                    Return False
                Finally
                    serializer = Nothing
                    result = Nothing
                    node = Nothing
                End Try

            Catch ex As System.Exception
                node = Nothing
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Replaces DeviceGeneralInfo.VersionList with one CVersion for each Version element under
        ''' a VersionList. Each CVersion is built by XmlSerializer from that element's markup. The
        ''' presence check looks for Version anywhere, but the loop reads only
        ''' //VersionList/Version. So a Version outside any VersionList passes the check and gives
        ''' an empty list with True.
        ''' </summary>
        Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode = Nothing
            Dim serializer As Xml.Serialization.XmlSerializer = Nothing
            Dim result As Object = Nothing
            Try
                node = doc.SelectSingleNode("//Version")
                If node Is Nothing Then Return False

                Dim nodes As XmlNodeList = doc.SelectNodes("//VersionList/Version")

                ' The old list is discarded before the loop. If a later entry fails to
                ' deserialize, the result is False and the list holds only the entries read so
                ' far.
                DeviceGeneralInfo.VersionList = Nothing
                DeviceGeneralInfo.VersionList = New CVersionCollection
                For Each node1 As XmlNode In nodes
                    Dim temp As New CVersion
                    ' A new serializer is built for each entry. No Version element under a
                    ' VersionList leaves the fresh collection empty while still returning True.
                    serializer = New Xml.Serialization.XmlSerializer(GetType(CVersion))
                    result = serializer.Deserialize(New IO.StringReader(node1.OuterXml))
                    temp = CType(result, CVersion)
                    DeviceGeneralInfo.VersionList.Add(temp)
                Next
                Return True
            Catch ex As System.Exception
                Return False
            Finally
                node = Nothing
                result = Nothing
                serializer = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Stores the text of the first ColorSpace element in DeviceDetailInfo.Sensor.ColorSpace. A
        ''' missing element, an empty one, or a Sensor that is Nothing gives False.
        ''' </summary>
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceDetailInfo As CDeviceDetailInfo) As Boolean
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//ColorSpace")
                If node Is Nothing Then Return False

                DeviceDetailInfo.Sensor.ColorSpace = doc.SelectSingleNode("//ColorSpace/text()").Value
                Return True
            Catch ex As System.Exception
                node = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Copies the first WebDavSetting block into DeviceNetworkSetting.WebDav. Every later
        ''' lookup uses a .// path relative to that element, so same-named elements elsewhere in the
        ''' message are not read.
        ''' </summary>
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = doc.SelectSingleNode("//WebDavSetting")
                If node Is Nothing Then Return False

                ' Enable is required inside the block. Without its text, Value throws and the
                ' function returns False with nothing written.
                DeviceNetworkSetting.WebDav.Enable = node.SelectSingleNode(".//Enable/text()").Value

                ' These two fields are always assigned, whatever isNullStr returns for a missing
                ' node. A reply without them therefore still overwrites the old values.
                DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(node.SelectSingleNode(".//CertificationCharSet/text()"))
                DeviceNetworkSetting.WebDav.TimeOut = isNullStr(node.SelectSingleNode(".//TimeOut/text()"))

                ' The remaining fields are written only when their text exists, so values from an
                ' earlier read survive when the reply leaves them out.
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

                Return True

            Catch ex As System.Exception
                node = Nothing
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Replaces DeviceNetworkSetting.AppleTalk with a CAppleTalk built by XmlSerializer from
        ''' the first AppleTalk element. There is no Try here. A message without that element leaves
        ''' newNode as Nothing, so reading OuterXml throws; serializer errors also reach the caller.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Appletalk(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim newNode As XmlNode = doc.SelectSingleNode("//AppleTalk")
            Dim serializer As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(CAppleTalk))
            Dim result As Object = serializer.Deserialize(New IO.StringReader(newNode.OuterXml))
            ' False comes back only when Deserialize yields Nothing. The readers below follow the
            ' same pattern, and each replaces the whole previous object rather than merging into
            ' it.
            If (result IsNot Nothing) Then
                DeviceNetworkSetting.AppleTalk = CType(result, CAppleTalk)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Follows the same steps as the AppleTalk reader, using the first Bonjour element and
        ''' DeviceNetworkSetting.Bonjour.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim newNode As XmlNode = doc.SelectSingleNode("//Bonjour")
            Dim serializer As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(CBonjour))
            Dim result As Object = serializer.Deserialize(New IO.StringReader(newNode.OuterXml))
            If (result IsNot Nothing) Then
                DeviceNetworkSetting.Bonjour = CType(result, CBonjour)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Reads the element named Filtering but stores it as a CIPFiltering in
        ''' DeviceNetworkSetting.IPFiltering, so the element name and the property name differ.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim newNode As XmlNode = doc.SelectSingleNode("//Filtering")
            Dim serializer As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(CIPFiltering))
            Dim result As Object = serializer.Deserialize(New IO.StringReader(newNode.OuterXml))
            If (result IsNot Nothing) Then
                DeviceNetworkSetting.IPFiltering = CType(result, CIPFiltering)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.FtpClient from the first FtpClient element. A missing
        ''' element, or markup the serializer rejects, throws to the caller.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim newNode As XmlNode = doc.SelectSingleNode("//FtpClient")
            Dim serializer As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(CFtpClient))
            Dim result As Object = serializer.Deserialize(New IO.StringReader(newNode.OuterXml))
            If (result IsNot Nothing) Then
                DeviceNetworkSetting.FtpClient = CType(result, CFtpClient)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Follows the same pattern for the first Ftpd element and DeviceNetworkSetting.Ftpd.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim newNode As XmlNode = doc.SelectSingleNode("//Ftpd")
            Dim serializer As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(CFtpd))
            Dim result As Object = serializer.Deserialize(New IO.StringReader(newNode.OuterXml))
            If (result IsNot Nothing) Then
                DeviceNetworkSetting.Ftpd = CType(result, CFtpd)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Follows the same pattern for the first Ipp element and DeviceNetworkSetting.Ipp. As with
        ''' the other readers, a missing element throws instead of returning False.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgrNcc As New XmlNamespaceManager(doc.NameTable)
            nsmgrNcc.AddNamespace("m", MessageNamespace)
            Dim newNode As XmlNode = doc.SelectSingleNode("//Ipp")
            Dim serializer As Xml.Serialization.XmlSerializer = New Xml.Serialization.XmlSerializer(GetType(CIpp))
            Dim result As Object = serializer.Deserialize(New IO.StringReader(newNode.OuterXml))
            If (result IsNot Nothing) Then
                DeviceNetworkSetting.Ipp = CType(result, CIpp)
                Return True
            End If
            Return False
        End Function

    End Class
End Namespace
