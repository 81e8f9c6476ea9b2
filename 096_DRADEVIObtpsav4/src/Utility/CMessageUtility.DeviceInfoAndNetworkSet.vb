' Shared helpers that take a device message as an XML string and copy chosen values from it into a
' data object the caller passes ByRef. Each function loads its own XmlDocument with external
' resolution turned off, so the functions share no state and can be called in any order. Later
' calls still overwrite fields that earlier calls set on the same object. Elements are found with
' document-wide '//' searches, so the first matching element anywhere in the message wins,
' whatever its parent is. Small settings are copied field by field, and larger blocks are rebuilt
' whole through XmlSerializer. Most functions report success as a Boolean, while the track-counter
' one returns a count and the audit-log one returns a string.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Refreshes the four counter collections of known tracks in trackLst from the TrackCounter
        ''' elements of the message. htTrackList maps TrackID text to the index of that track in
        ''' trackLst. The result is the number of TrackCounter elements read, or 0 when there is no
        ''' TrackCounterList or anything fails.
        ''' </summary>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef trackLst As DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByVal htTrackList As Hashtable) As Int32

            Dim doc As New XmlDocument
            ' With no resolver, loading never fetches external DTDs or entities that the message
            ' refers to.
            doc.XmlResolver = Nothing
            ' LoadXml runs before the Try, so a message that is not well-formed XML throws to the
            ' caller instead of giving 0.
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode
            Dim trackList As XmlNodeList
            Dim TrackCount As Integer

            Dim ct As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            Dim j As Integer = 0
            Dim intTrackID As Integer
            Dim strTrackID As String
            Dim bFlg As Boolean
            Try
                ' Only the presence of some TrackCounterList is tested here. Without one, the
                ' method returns 0 and trackLst is left as it was.
                tmpNode = doc.SelectSingleNode("//TrackCounterList")
                If tmpNode Is Nothing Then
                    Return 0
                    Exit Function
                End If

                j = 0
                ' Selects the TrackCounter children of every TrackCounterList in the message, in
                ' document order, so tracks spread over several lists are all handled.
                trackList = doc.SelectNodes("//TrackCounterList/TrackCounter")
                For Each node As XmlNode In trackList
                    ' The path is relative, so node reads only its own TrackID. A TrackCounter
                    ' without TrackID text gives "" and is skipped.
                    strTrackID = If(node.SelectSingleNode("TrackID/text()", mgr) Is Nothing, "", node.SelectSingleNode("TrackID/text()", mgr).Value)
                    bFlg = False
                    ' The Hashtable is keyed by the TrackID text, compared exactly. For example,
                    ' if the table holds "5" -> 2, a TrackCounter with TrackID 5 updates
                    ' trackLst.Item(2). An ID not in the table is skipped silently, but it is
                    ' still counted in the result.
                    bFlg = htTrackList.Contains(strTrackID)

                    'Treat the TrackID as the existed Tracks.
                    If bFlg Then
                        ' CInt converts the stored index. A value that cannot be converted throws,
                        ' and the Catch below turns that into 0.
                        intTrackID = CInt(htTrackList.Item(strTrackID))


                        ' The counters below are written into the TrackCounter taken straight from
                        ' the trackLst entry, not into a copy built here.
                        Dim trackOne As DataObjectV521.Device.UserAuth.Parameter.CTrackCounter = trackLst.Item(intTrackID).TrackCounter

                        ' This existence check looks at the current TrackCounter only.
                        tmpNode = node.SelectSingleNode("TotalCounterList")
                        If tmpNode IsNot Nothing Then
                            ' A present list replaces the old collection outright instead of
                            ' merging into it. An empty TotalCounterList element leaves an empty
                            ' collection, while an absent one keeps the previous values.
                            trackOne.TotalCounterList = Nothing
                            trackOne.TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                            'Loop for every TotalCounter.
                            Dim copyNodes As XmlNode = tmpNode
                            Dim i As Integer = 0
                            ' Enumerating an XmlNode walks its child nodes, so whitespace,
                            ' comments and other non-element children also arrive here. They are
                            ' dropped by the Type check.
                            For Each nod As XmlNode In copyNodes
                                If nod.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                Else
                                    ct = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                                    ct.CounterType = nod.SelectSingleNode("Type").InnerText
                                    ' Count is required once Type exists. A missing Count makes
                                    ' SelectSingleNode return Nothing and InnerText throws, so the
                                    ' Catch returns 0, and tracks handled earlier stay changed.
                                    ct.Count = nod.SelectSingleNode("Count").InnerText
                                    trackOne.TotalCounterList.Add(ct)
                                    i += 1
                                End If
                            Next
                        End If

                        tmpNode = node.SelectSingleNode("CopyCounterList")
                        ' Copy counters follow the same rule as the total counters: replaced when
                        ' the list element is present, kept when it is absent.
                        If tmpNode IsNot Nothing Then
                            trackOne.CopyCounterList = Nothing
                            trackOne.CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                            'Loop for every copy Counter.
                            Dim copyNodes As XmlNode = tmpNode
                            Dim i As Integer = 0
                            For Each nod As XmlNode In copyNodes
                                If nod.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                Else
                                    ct = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                                    ct.CounterType = nod.SelectSingleNode("Type").InnerText
                                    ct.Count = nod.SelectSingleNode("Count").InnerText
                                    trackOne.CopyCounterList.Add(ct)
                                    i += 1
                                End If
                            Next
                        End If

                        tmpNode = node.SelectSingleNode("PrintCounterList")
                        ' Print counters follow the same replace-when-present rule. Entries
                        ' without a Type child are skipped.
                        If tmpNode IsNot Nothing Then
                            trackOne.PrintCounterList = Nothing
                            trackOne.PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                            'Loop for every PrintCounter.
                            Dim copyNodes As XmlNode = tmpNode
                            Dim i As Integer = 0
                            For Each nod As XmlNode In copyNodes
                                If nod.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                Else
                                    ct = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                                    ct.CounterType = nod.SelectSingleNode("Type").InnerText
                                    ct.Count = nod.SelectSingleNode("Count").InnerText
                                    trackOne.PrintCounterList.Add(ct)
                                    i += 1
                                End If
                            Next
                        End If

                        tmpNode = node.SelectSingleNode("ScanFaxCounterList")
                        ' Scan/fax counters are the last list handled for each track, under the
                        ' same replace-when-present rule.
                        If tmpNode IsNot Nothing Then
                            trackOne.ScanFaxCounterList = Nothing
                            trackOne.ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                            'Loop for every ScanFaxCounter.
                            Dim copyNodes As XmlNode = tmpNode
                            Dim i As Integer = 0
                            For Each nod As XmlNode In copyNodes
                                If nod.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                Else
                                    ct = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                                    ct.CounterType = nod.SelectSingleNode("Type").InnerText
                                    ct.Count = nod.SelectSingleNode("Count").InnerText
                                    trackOne.ScanFaxCounterList.Add(ct)
                                    i += 1
                                End If
                            Next
                        End If

                        ' Clearing the local variable does not touch the track held in trackLst,
                        ' which keeps the new lists.
                        trackOne = Nothing
                    End If
                    j += 1
                Next
                ' The result counts every TrackCounter element, matched or not. For example, three
                ' TrackCounter elements, one of which has an unknown TrackID, still return 3. A
                ' TrackCounterList with no children returns 0.
                TrackCount = trackList.Count
            Catch ex As Exception
                tmpNode = Nothing
                ' Any failure gives 0, the same value as a message with no list, and changes
                ' already made to trackLst are not rolled back.
                Return 0
            End Try
            Return TrackCount
        End Function

        'FCRS5.5  only for checking and no need to save the LOS status
        Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

            ' Reads the text of the first AuditLog element in the message and writes nothing back.
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            ' As in the other helpers, a malformed message throws from LoadXml to the caller,
            ' because this line is outside the Try.
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode
            Dim losStatus As String

            Try
                tmpNode = doc.SelectSingleNode("//AuditLog/text()")
                ' When AuditLog is missing or empty, tmpNode is Nothing, so reading Value throws
                ' and the Catch returns "". An empty result therefore covers both cases.
                losStatus = tmpNode.Value

            Catch ex As Exception
                tmpNode = Nothing
                losStatus = ""
            End Try

            Return losStatus
        End Function
        ' V521
        Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
               ByRef DeviceGeneralInfo As DataObjectV521.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

            ' Copies market-area settings into DeviceGeneralInfo. MarketArea and MarketArea2 are
            ' required, and FaxMarketArea, Type8K, Type16K and Fls are optional.
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode
            Try
                tmpNode = doc.SelectSingleNode("//MarketArea")
                If tmpNode Is Nothing Then
                    Return False
                    Exit Function
                End If
                ' The element was found above, but if it is empty it has no text node, so .Value
                ' throws and the call ends in the Catch.
                DeviceGeneralInfo.MarketArea = doc.SelectSingleNode("//MarketArea/text()").Value

                tmpNode = doc.SelectSingleNode("//MarketArea2")
                ' By this point MarketArea has already been written, so a missing MarketArea2
                ' returns False with MarketArea changed.
                If tmpNode Is Nothing Then
                    Return False
                    Exit Function
                End If
                DeviceGeneralInfo.MarketArea2 = doc.SelectSingleNode("//MarketArea2/text()").Value

                ' FaxMarketArea
                tmpNode = doc.SelectSingleNode("//FaxMarketArea")
                If tmpNode Is Nothing Then
                    ' An absent FaxMarketArea is set to the fixed default "JP" instead of keeping
                    ' its previous value.
                    DeviceGeneralInfo.FaxMarketArea = "JP"
                Else
                    DeviceGeneralInfo.FaxMarketArea = doc.SelectSingleNode("//FaxMarketArea/text()").Value
                End If

                ' For Type8K
                tmpNode = doc.SelectSingleNode("//Type8K")
                ' Type8K, Type16K and Fls are optional, and when one is absent the existing value
                ' on DeviceGeneralInfo stays.
                If tmpNode Is Nothing Then
                    'Do nothing here
                Else
                    DeviceGeneralInfo.Type8K = doc.SelectSingleNode("//Type8K/text()").Value
                End If
                ' For Type16K
                tmpNode = doc.SelectSingleNode("//Type16K")
                If tmpNode Is Nothing Then
                    'Do nothing here
                Else
                    DeviceGeneralInfo.Type16K = doc.SelectSingleNode("//Type16K/text()").Value
                End If
                ' For Fls
                tmpNode = doc.SelectSingleNode("//Fls")
                If tmpNode Is Nothing Then
                    'Do nothing here
                Else
                    DeviceGeneralInfo.Fls = doc.SelectSingleNode("//Fls/text()").Value
                End If

                Return True
            Catch ex As Exception
                ' The Catch has no Return, so the function runs to its end and yields the Boolean
                ' default, False. Fields written before the failure keep their new values.
                tmpNode = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Fills the identity, contact and clock fields of DeviceGeneralInfo. Required elements are
        ''' checked in order, and the first missing one returns False with the earlier fields
        ''' already set. ProductName, ProductID, Oem, ExternalIfMode and SerialNumber are required,
        ''' while DeviceID, the two contact blocks and Time are optional.
        ''' </summary>
        Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef DeviceGeneralInfo As DataObjectV521.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode
            Dim oTmp As Object
            Dim oSer As XmlSerializer
            Try
                tmpNode = doc.SelectSingleNode("//ProductName")
                If tmpNode Is Nothing Then
                    Return False
                    Exit Function
                End If
                DeviceGeneralInfo.ProductName = doc.SelectSingleNode("//ProductName/text()").Value

                tmpNode = doc.SelectSingleNode("//ProductID")
                If tmpNode Is Nothing Then
                    Return False
                    Exit Function
                End If
                DeviceGeneralInfo.ProductID = doc.SelectSingleNode("//ProductID/text()").Value

                tmpNode = doc.SelectSingleNode("//DeviceID")
                If tmpNode Is Nothing Then
                Else
                    ' Unlike the other fields, a DeviceID element with no text is stored as ""
                    ' instead of throwing.
                    If doc.SelectSingleNode("//DeviceID/text()") Is Nothing Then
                        DeviceGeneralInfo.DeviceID = ""
                    Else
                        DeviceGeneralInfo.DeviceID = doc.SelectSingleNode("//DeviceID/text()").Value
                    End If
                End If

                tmpNode = doc.SelectSingleNode("//Oem")
                If tmpNode Is Nothing Then
                    Return False
                    Exit Function
                End If
                DeviceGeneralInfo.Oem = doc.SelectSingleNode("//Oem/text()").Value

                tmpNode = doc.SelectSingleNode("//ExternalIfMode")
                If tmpNode Is Nothing Then
                    Return False
                    Exit Function
                End If
                DeviceGeneralInfo.ExternalIfMode = doc.SelectSingleNode("//ExternalIfMode/text()").Value

                tmpNode = doc.SelectSingleNode("//SerialNumber")
                If tmpNode Is Nothing Then
                    Return False
                    Exit Function
                End If
                DeviceGeneralInfo.SerialNumber = doc.SelectSingleNode("//SerialNumber/text()").Value

                ' This nested Try gives the contact and clock part its own False on failure. Its
                ' Finally clears the locals on every exit, including the success path.
                Try
                    tmpNode = doc.SelectSingleNode("//GeneralContact")
                    If tmpNode Is Nothing Then
                    Else
                        ' The element's full markup is handed to the serializer, so its root and
                        ' child names must match how that type is mapped for XML serialization. A
                        ' mismatch throws and returns False.
                        oSer = New XmlSerializer(GetType(DataObjectV521.Device.AdminSetting.DetailInfo.CGeneralContact))
                        oTmp = oSer.Deserialize(New System.IO.StringReader(tmpNode.OuterXml))
                        DeviceGeneralInfo.GeneralContact = DirectCast(oTmp, DataObjectV521.Device.AdminSetting.DetailInfo.CGeneralContact)
                    End If

                    tmpNode = doc.SelectSingleNode("//UserContact")
                    If tmpNode Is Nothing Then
                    Else
                        ' UserContact is rebuilt the same way, and the result replaces the
                        ' UserContanct property whole.
                        oSer = New XmlSerializer(GetType(DataObjectV521.Device.AdminSetting.DetailInfo.CUserContanct))
                        oTmp = oSer.Deserialize(New System.IO.StringReader(tmpNode.OuterXml))
                        DeviceGeneralInfo.UserContanct = DirectCast(oTmp, DataObjectV521.Device.AdminSetting.DetailInfo.CUserContanct)
                    End If

                    'FCRS5.5  Display the time user set time to the device detail time
                    tmpNode = doc.SelectSingleNode("//Time")
                    If tmpNode Is Nothing Then
                        'do nothing here
                    Else
                        ' Once Time exists, Hour, Minute, Second, Year, Month and Day must all
                        ' have text, or the missing one throws and the call returns False. The
                        ' code does not create Time or TimeZone2; it writes into the objects
                        ' DeviceGeneralInfo already holds.
                        DeviceGeneralInfo.Time.Hour = doc.SelectSingleNode("//Time/Hour/text()").Value
                        DeviceGeneralInfo.Time.Minute = doc.SelectSingleNode("//Time/Minute/text()").Value
                        DeviceGeneralInfo.Time.Second = doc.SelectSingleNode("//Time/Second/text()").Value
                        DeviceGeneralInfo.Time.Year = doc.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = doc.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = doc.SelectSingleNode("//Time/Day/text()").Value

                        ' The three TimeZone2 parts are optional, and each is skipped on its own
                        ' when absent.
                        tmpNode = doc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                        If tmpNode IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.GmtDirection = tmpNode.Value
                        End If
                        tmpNode = doc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                        If tmpNode IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Hour = tmpNode.Value
                        End If
                        tmpNode = doc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                        If tmpNode IsNot Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Minute = tmpNode.Value
                        End If

                    End If
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    oSer = Nothing
                    oTmp = Nothing
                    tmpNode = Nothing
                End Try
            Catch ex As Exception
                tmpNode = Nothing
                ' The outer Catch covers failures in the required section, such as a required
                ' element present but empty.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Rebuilds DeviceGeneralInfo.VersionList from every Version element under a VersionList,
        ''' deserializing each one with XmlSerializer.
        ''' </summary>
        Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
               ByRef DeviceGeneralInfo As DataObjectV521.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode
            Dim oTmp As Object
            Dim xTmp As DataObjectV521.Device.AdminSetting.DetailInfo.CVersion
            Dim oSer As XmlSerializer
            Try
                ' The gate accepts any Version element anywhere, not only one under VersionList.
                ' If the message's Version elements all sit elsewhere, the call returns True with
                ' an empty list.
                tmpNode = doc.SelectSingleNode("//Version")
                If tmpNode Is Nothing Then
                    Return False
                    Exit Function
                End If


                Dim nodelst As XmlNodeList = doc.SelectNodes("//VersionList/Version")

                ' The list is replaced before the loop instead of merged. If a later Version fails
                ' to deserialize, the Catch returns False and VersionList keeps only the entries
                ' added before it.
                DeviceGeneralInfo.VersionList = Nothing
                DeviceGeneralInfo.VersionList = New DataObjectV521.Device.AdminSetting.DetailInfo.CVersionCollection

                For Each nod As XmlNode In nodelst

                    xTmp = New DataObjectV521.Device.AdminSetting.DetailInfo.CVersion
                    oSer = New XmlSerializer(GetType(DataObjectV521.Device.AdminSetting.DetailInfo.CVersion))
                    ' Each node's own markup is deserialized, so its root name must match how
                    ' CVersion is mapped for XML serialization.
                    oTmp = oSer.Deserialize(New System.IO.StringReader(nod.OuterXml))
                    xTmp = DirectCast(oTmp, DataObjectV521.Device.AdminSetting.DetailInfo.CVersion)
                    DeviceGeneralInfo.VersionList.Add(xTmp)

                Next nod
                Return True
            Catch ex As Exception
                Return False
            Finally
                tmpNode = Nothing
                oTmp = Nothing
                oSer = Nothing
            End Try

        End Function

        'FCRS5.5   Add SensorColorSpace 
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef DeviceDetailInfo As DataObjectV521.Device.AdminSetting.CDeviceDetailInfo) As Boolean

            ' Copies the first ColorSpace text into DeviceDetailInfo.Sensor. An absent element
            ' returns False, and an empty one throws into the Catch, which also returns False.
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode
            Try
                tmpNode = doc.SelectSingleNode("//ColorSpace")
                If tmpNode Is Nothing Then
                    Return False
                    Exit Function
                End If
                DeviceDetailInfo.Sensor.ColorSpace = doc.SelectSingleNode("//ColorSpace/text()").Value

                Return True

            Catch ex As Exception
                tmpNode = Nothing
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Copies WebDAV settings from the first WebDavSetting element into
        ''' DeviceNetworkSetting.WebDav. Every lookup uses './/' under that element, which matches
        ''' descendants at any depth and takes the first one in document order.
        ''' </summary>
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode
            Try
                tmpNode = doc.SelectSingleNode("//WebDavSetting")
                If tmpNode Is Nothing Then
                    Return False
                    Exit Function
                End If
                ' "Enable" is read under WebDavSetting only. It is required, and its absence gives False.
                DeviceNetworkSetting.WebDav.Enable = tmpNode.SelectSingleNode(".//Enable/text()").Value

                ' CertificationCharSet and TimeOut are written on every call, present or not. An
                ' absent node therefore stores whatever isNullStr gives for Nothing, instead of
                ' keeping the old value.
                DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(tmpNode.SelectSingleNode(".//CertificationCharSet/text()"))

                DeviceNetworkSetting.WebDav.TimeOut = isNullStr(tmpNode.SelectSingleNode(".//TimeOut/text()"))

                ' Proxy and VerificationStrength values are written only when present, so absent
                ' ones keep their previous value. The paths are matched under WebDavSetting only.
                If tmpNode.SelectSingleNode(".//Proxy/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(tmpNode.SelectSingleNode(".//Proxy/Password/text()"))
                End If

                If tmpNode.SelectSingleNode(".//Proxy/PasswordEnable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(tmpNode.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
                End If

                If tmpNode.SelectSingleNode(".//Proxy/PortNo/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(tmpNode.SelectSingleNode(".//Proxy/PortNo/text()"))
                End If

                If tmpNode.SelectSingleNode(".//Proxy/ServerAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(tmpNode.SelectSingleNode(".//Proxy/ServerAddress/text()"))
                End If

                If tmpNode.SelectSingleNode(".//Proxy/UserName/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(tmpNode.SelectSingleNode(".//Proxy/UserName/text()"))
                End If

                ' ChunkSend follows the same write-only-when-present rule as the Proxy values.
                If tmpNode.SelectSingleNode(".//ChunkSend/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(tmpNode.SelectSingleNode(".//ChunkSend/text()"))
                End If

                If tmpNode.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = isNullStr(tmpNode.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))

                End If

                If tmpNode.SelectSingleNode(".//VerificationStrength/CN/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(tmpNode.SelectSingleNode(".//VerificationStrength/CN/text()"))
                End If

                If tmpNode.SelectSingleNode(".//VerificationStrength/KeyDirections/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = isNullStr(tmpNode.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
                End If

                If tmpNode.SelectSingleNode(".//VerificationStrength/Chain/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(tmpNode.SelectSingleNode(".//VerificationStrength/Chain/text()"))
                End If

                If tmpNode.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = isNullStr(tmpNode.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
                End If

                Return True
            Catch ex As Exception
                ' Any exception, such as Enable with no text, returns False, and fields written
                ' before it keep their new values.
                tmpNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.AppleTalk with a new object deserialized from the first
        ''' AppleTalk element. Nothing of the previous object is kept.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Appletalk(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
              ByRef DeviceNetworkSetting As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            ' There is no Try in this method. A missing AppleTalk element leaves newNode as
            ' Nothing, so OuterXml throws to the caller, and a deserialization error also reaches
            ' the caller.
            Dim newNode As XmlNode = doc.SelectSingleNode("//AppleTalk")
            ' Compatible Windows/Apple Mixed Environment V405A
            Dim oSer As New XmlSerializer(GetType(DataObjectV521.Device.AdminSetting.Network.CAppleTalk))
            Dim oTmp As Object = oSer.Deserialize(New System.IO.StringReader(newNode.OuterXml))

            ' A Deserialize result of Nothing is the only path that returns False here.
            If oTmp Is Nothing Then
                Return False
            Else
                DeviceNetworkSetting.AppleTalk = DirectCast(oTmp, DataObjectV521.Device.AdminSetting.Network.CAppleTalk)
                Return True
            End If


        End Function
        'CCN      V422Y
        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
             ByRef DeviceNetworkSetting As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Uses the same pattern as the AppleTalk helper and rebuilds
            ' DeviceNetworkSetting.Bonjour whole from the first Bonjour element. A missing element
            ' or bad markup raises an exception instead of returning False.
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim newNode As XmlNode = doc.SelectSingleNode("//Bonjour")
            Dim oSer As New XmlSerializer(GetType(DataObjectV521.Device.AdminSetting.Network.CBonjour))
            Dim oTmp As Object = oSer.Deserialize(New System.IO.StringReader(newNode.OuterXml))

            If oTmp Is Nothing Then
                Return False
            Else
                DeviceNetworkSetting.Bonjour = DirectCast(oTmp, DataObjectV521.Device.AdminSetting.Network.CBonjour)
                Return True
            End If

        End Function
        'FCRS5.5   IPv6  filtering
        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
              ByRef DeviceNetworkSetting As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) As Boolean


            ' Rebuilds DeviceNetworkSetting.IPFiltering from the first Filtering element. The
            ' element name and the property name differ. Errors propagate to the caller, as in the
            ' other network helpers.
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim newNode As XmlNode = doc.SelectSingleNode("//Filtering")
            Dim oSer As New XmlSerializer(GetType(DataObjectV521.Device.AdminSetting.Network.CIPFiltering))
            Dim oTmp As Object = oSer.Deserialize(New System.IO.StringReader(newNode.OuterXml))

            If oTmp Is Nothing Then
                Return False
            Else
                DeviceNetworkSetting.IPFiltering = DirectCast(oTmp, DataObjectV521.Device.AdminSetting.Network.CIPFiltering)
                Return True
            End If

        End Function


        ''' <summary>
        ''' Rebuilds DeviceNetworkSetting.FtpClient whole from the first FtpClient element. A
        ''' missing element or markup that does not fit CFtpClient throws to the caller.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
              ByRef DeviceNetworkSetting As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim newNode As XmlNode = doc.SelectSingleNode("//FtpClient")
            Dim oSer As New XmlSerializer(GetType(DataObjectV521.Device.AdminSetting.Network.CFtpClient))
            Dim oTmp As Object = oSer.Deserialize(New System.IO.StringReader(newNode.OuterXml))

            If oTmp Is Nothing Then
                Return False
            Else
                DeviceNetworkSetting.FtpClient = DirectCast(oTmp, DataObjectV521.Device.AdminSetting.Network.CFtpClient)
                Return True
            End If
        End Function


        ''' <summary>
        ''' Rebuilds DeviceNetworkSetting.Ftpd from the first Ftpd element. '//Ftpd' matches only
        ''' that exact name, so FtpClient elements are never picked up here.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
              ByRef DeviceNetworkSetting As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) As Boolean


            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim newNode As XmlNode = doc.SelectSingleNode("//Ftpd")
            Dim oSer As New XmlSerializer(GetType(DataObjectV521.Device.AdminSetting.Network.CFtpd))
            Dim oTmp As Object = oSer.Deserialize(New System.IO.StringReader(newNode.OuterXml))

            If oTmp Is Nothing Then
                Return False
            Else
                DeviceNetworkSetting.Ftpd = DirectCast(oTmp, DataObjectV521.Device.AdminSetting.Network.CFtpd)
                Return True
            End If
        End Function

        ''' <summary>
        ''' Rebuilds DeviceNetworkSetting.Ipp from the first Ipp element. It returns True once the
        ''' object is assigned, and a missing element throws to the caller.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
              ByRef DeviceNetworkSetting As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) As Boolean


            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(doc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)

            Dim newNode As XmlNode = doc.SelectSingleNode("//Ipp")
            Dim oSer As New XmlSerializer(GetType(DataObjectV521.Device.AdminSetting.Network.CIpp))
            Dim oTmp As Object = oSer.Deserialize(New System.IO.StringReader(newNode.OuterXml))

            If oTmp Is Nothing Then
                Return False
            Else
                DeviceNetworkSetting.Ipp = DirectCast(oTmp, DataObjectV521.Device.AdminSetting.Network.CIpp)
                Return True
            End If
        End Function

    End Class
End Namespace
