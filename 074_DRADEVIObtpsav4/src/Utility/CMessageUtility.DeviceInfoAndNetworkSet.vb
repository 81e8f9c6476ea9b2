' Reads XML messages from a device into the setting and counter objects that callers pass in. Each
' shared function loads its own XmlDocument with external resolution switched off, finds elements
' with unprefixed "//" paths that take the first match in document order, and copies text values
' into properties or deserializes whole subtrees with XmlSerializer. The functions share no state
' and need no calling order; each one writes only into the object it is given and reports success
' through its return value. Because LoadXml runs before any Try, malformed XML always throws to
' the caller instead of producing a False or 0 result.
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace Utility
    Partial Public Class CMessageUtility


#Region " SetTrackCounter "
        ''' <summary>
        ''' SetTrackCounter
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef trackLst As Device.UserAuth.CTrackInfoCollection, _
            ByVal htTrackList As System.Collections.Hashtable) As Integer


            ' For each TrackCounter under a TrackCounterList, the TrackID text is looked up in
            ' htTrackList to get an index into trackLst, and that entry's counter lists are
            ' rebuilt from the XML. Example: three TrackCounter nodes, of which two have IDs in
            ' the table, update two entries and return 3. The function returns 0 when no
            ' TrackCounterList exists or when any step throws.
            Dim Exist As Boolean
            Dim Count As Integer
            Dim i As Integer

            Dim doc As New System.Xml.XmlDocument
            ' With no resolver, LoadXml cannot fetch external DTDs or entities that the message
            ' refers to.
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            ' The "m" prefix is registered, but the paths below carry no prefix, so they match
            ' only elements that are in no namespace.
            nsMgr.AddNamespace("m", MessageNamespace)


            Dim xnListNode As System.Xml.XmlNodeList
            Dim xnNode As System.Xml.XmlNode
            Dim xnNodeChild As System.Xml.XmlNode
            Dim xnTotal As System.Xml.XmlNode
            Dim xnCopy As System.Xml.XmlNode
            Dim xnPrint As System.Xml.XmlNode
            Dim xnScanFax As System.Xml.XmlNode
            Dim trackCounter As Device.UserAuth.Parameter.CTypeCounter
            Dim index As Integer
            Dim num As Integer
            Dim strKey As String
            Try
                ' Only the presence of a TrackCounterList is tested here. The variable is then
                ' reused as scratch space for each counter list below.
                xnNode = doc.SelectSingleNode("//TrackCounterList")
                If xnNode Is Nothing Then
                    Return 0
                Else
                    i = 0
                    ' If the message holds several TrackCounterList elements, the TrackCounter
                    ' children of all of them are walked in document order.
                    xnListNode = doc.SelectNodes("//TrackCounterList/TrackCounter")
                    For Each xnNodeChild In xnListNode
                        ' The path is relative, so xnNodeChild reads only its own TrackID. A TrackCounter
                        ' without TrackID text gives "" and is skipped.
                        strKey = If(xnNodeChild.SelectSingleNode("TrackID/text()", nsMgr) Is Nothing, "", xnNodeChild.SelectSingleNode("TrackID/text()", nsMgr).Value)
                        Exist = False
                        Exist = htTrackList.Contains(strKey)
                        If (Exist) Then
                            ' The stored value must convert to Integer and must be a valid index
                            ' into trackLst. If either fails, the exception goes to the Catch and
                            ' the function returns 0, but entries updated in earlier iterations
                            ' keep their new values.
                            index = CInt(htTrackList.Item(strKey))

                            ' Every write in this block goes to the TrackCounter object held by
                            ' the list entry, so the caller sees the changes through trackLst.
                            With trackLst.Item(index).TrackCounter
                                xnNode = Nothing
                                ' The presence check and the list taken below are this TrackCounter's own.
                                xnNode = xnNodeChild.SelectSingleNode("TotalCounterList")
                                If Not (xnNode Is Nothing) Then
                                    ' A list that is present replaces the old collection outright,
                                    ' so old counters are dropped even if the new list has no
                                    ' items. A list that is absent leaves the previous collection
                                    ' as it was.
                                    .TotalCounterList = Nothing
                                    .TotalCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection

                                    xnTotal = xnNode

                                    ' get node to set track
                                    num = 0
                                    ' All child nodes are visited, including text and comment
                                    ' nodes. Those have no Type child, so the check below skips
                                    ' them.
                                    For Each xnTotalChild As System.Xml.XmlNode In xnTotal
                                        If xnTotalChild.SelectSingleNode("Type") Is Nothing Then Continue For
                                        trackCounter = New Device.UserAuth.Parameter.CTypeCounter

                                        With trackCounter
                                            .CounterType = xnTotalChild.SelectSingleNode("Type").InnerText
                                            ' A child that has a Type but no Count throws on
                                            ' InnerText. The whole call then returns 0, and this
                                            ' entry's collection stays partly filled.
                                            .Count = xnTotalChild.SelectSingleNode("Count").InnerText
                                        End With
                                        .TotalCounterList.Add(trackCounter)

                                        num = num + 1
                                    Next

                                End If


                                xnNode = Nothing
                                ' The same rule as for the total list applies to the copy, print and scan/fax lists.
                                xnNode = xnNodeChild.SelectSingleNode("CopyCounterList")
                                If Not (xnNode Is Nothing) Then
                                    .CopyCounterList = Nothing
                                    .CopyCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection

                                    xnCopy = xnNode

                                    ' get node to set track
                                    num = 0
                                    For Each xnCopyChild As System.Xml.XmlNode In xnCopy
                                        If xnCopyChild.SelectSingleNode("Type") Is Nothing Then Continue For
                                        trackCounter = New Device.UserAuth.Parameter.CTypeCounter

                                        With trackCounter
                                            .CounterType = xnCopyChild.SelectSingleNode("Type").InnerText
                                            .Count = xnCopyChild.SelectSingleNode("Count").InnerText
                                        End With
                                        .CopyCounterList.Add(trackCounter)
                                        num = num + 1

                                    Next

                                End If

                                xnNode = Nothing
                                xnNode = xnNodeChild.SelectSingleNode("PrintCounterList")
                                If Not (xnNode Is Nothing) Then
                                    .PrintCounterList = Nothing
                                    .PrintCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection

                                    xnPrint = xnNode

                                    ' get node to set track
                                    num = 0
                                    For Each xnPrintChild As System.Xml.XmlNode In xnPrint
                                        If xnPrintChild.SelectSingleNode("Type") Is Nothing Then Continue For
                                        trackCounter = New Device.UserAuth.Parameter.CTypeCounter

                                        With trackCounter
                                            .CounterType = xnPrintChild.SelectSingleNode("Type").InnerText
                                            .Count = xnPrintChild.SelectSingleNode("Count").InnerText
                                        End With
                                        .PrintCounterList.Add(trackCounter)
                                        num = num + 1
                                    Next


                                End If

                                xnNode = Nothing
                                xnNode = xnNodeChild.SelectSingleNode("ScanFaxCounterList")
                                If Not (xnNode Is Nothing) Then
                                    .ScanFaxCounterList = Nothing
                                    .ScanFaxCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection

                                    xnScanFax = xnNode

                                    ' get node to set track
                                    num = 0
                                    For Each xnScanFaxChild As System.Xml.XmlNode In xnScanFax
                                        If xnScanFaxChild.SelectSingleNode("Type") Is Nothing Then Continue For
                                        trackCounter = New Device.UserAuth.Parameter.CTypeCounter

                                        With trackCounter
                                            .CounterType = xnScanFaxChild.SelectSingleNode("Type").InnerText
                                            .Count = xnScanFaxChild.SelectSingleNode("Count").InnerText
                                        End With
                                        .ScanFaxCounterList.Add(trackCounter)
                                        num = num + 1
                                    Next
                                End If

                            End With
                        End If
                        i = i + 1
                    Next

                    ' The count covers every TrackCounter node in the message, including those
                    ' whose TrackID was not found or was empty, so it can be larger than the
                    ' number of entries updated.
                    Count = xnListNode.Count
                    Return Count

                End If


            Catch ex As System.Exception
                ' Swallowing the exception lets control reach the final Return 0. Changes already
                ' made to trackLst are not rolled back.
                xnNode = Nothing
                Exit Try
            End Try

            Return 0
        End Function
#End Region

        ''' <summary>
        '''  Get status of Audit Log
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            ' Returns the text of the first AuditLog element. If there is no such element, or it
            ' has no text node, the result is "", because Value on Nothing throws and the Catch
            ' returns "".
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)


            Dim xnNode As System.Xml.XmlNode
            Try
                ' The path returns the text node directly, so an element holding only child
                ' elements also ends in the "" path.
                xnNode = doc.SelectSingleNode("//AuditLog/text()")
                Return xnNode.Value
            Catch ex As Exception
                xnNode = Nothing
                Return ""
            End Try
        End Function
#Region "SetMarketArea"
        ''' <summary>
        ''' Set MarketArea
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceGeneralInfo"></param>
        Public Shared Function SetMarketArea( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef DeviceGeneralInfo As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean


            ' MarketArea and MarketArea2 are required. FaxMarketArea falls back to "JP", and
            ' Type8K, Type16K and Fls are optional and keep their old values when absent. Fields
            ' are set in order, so a False result can still leave earlier fields changed. For
            ' example, a message with MarketArea but no MarketArea2 sets MarketArea and then
            ' returns False.
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim xnNode As System.Xml.XmlNode
            Try
                xnNode = doc.SelectSingleNode("//MarketArea")
                If xnNode Is Nothing Then
                    Return False
                End If
                ' The element test above does not cover an empty element. An empty MarketArea has
                ' no text node, so Value throws and the Catch path is taken.
                DeviceGeneralInfo.MarketArea = doc.SelectSingleNode("//MarketArea/text()").Value

                xnNode = doc.SelectSingleNode("//MarketArea2")
                If xnNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.MarketArea2 = doc.SelectSingleNode("//MarketArea2/text()").Value

                ' Fax market area (JP by default)
                xnNode = doc.SelectSingleNode("//FaxMarketArea")
                If xnNode Is Nothing Then
                    ' The default applies only when the element is missing. An empty FaxMarketArea
                    ' throws instead of falling back to "JP".
                    DeviceGeneralInfo.FaxMarketArea = "JP"
                Else
                    DeviceGeneralInfo.FaxMarketArea = doc.SelectSingleNode("//FaxMarketArea/text()").Value
                End If

                ' Type8K
                xnNode = doc.SelectSingleNode("//Type8K")
                ' The Then branch is empty, so only a present Type8K assigns a value. A missing
                ' one leaves the property unchanged.
                If xnNode Is Nothing Then
                Else
                    DeviceGeneralInfo.Type8K = doc.SelectSingleNode("//Type8K/text()").Value
                End If

                ' Type16K
                xnNode = doc.SelectSingleNode("//Type16K")
                If xnNode Is Nothing Then
                Else
                    DeviceGeneralInfo.Type16K = doc.SelectSingleNode("//Type16K/text()").Value
                End If

                ' Fls
                xnNode = doc.SelectSingleNode("//Fls")
                If xnNode Is Nothing Then
                Else
                    DeviceGeneralInfo.Fls = doc.SelectSingleNode("//Fls/text()").Value
                End If

                ' True is reached only when both required areas were read and no optional read
                ' threw.
                Return True
            Catch ex As Exception
                ' The Catch has no Return, so execution runs off the end of the Function and VB
                ' returns the Boolean default, False.
                xnNode = Nothing

            End Try

        End Function

#End Region


#Region "SetProductName"
        ''' <summary>
        ''' SetProductName
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceGeneralInfo"></param>
        Public Shared Function SetProductName( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef DeviceGeneralInfo As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean


            ' ProductName, ProductID, Oem, ExternalIfMode and SerialNumber are required in that
            ' order, and DeviceID is optional. A missing required element returns False after the
            ' earlier fields have already been written. For example, a message lacking Oem still
            ' sets ProductName, ProductID and DeviceID before returning False. The contacts and
            ' time are then read inside a nested Try, so a failure there also returns False with
            ' all the identity fields already set.
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim xnNode As System.Xml.XmlNode

            Try
                xnNode = doc.SelectSingleNode("//ProductName")
                If xnNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ProductName = doc.SelectSingleNode("//ProductName/text()").Value

                xnNode = doc.SelectSingleNode("//ProductID")
                If xnNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ProductID = doc.SelectSingleNode("//ProductID/text()").Value

                xnNode = doc.SelectSingleNode("//DeviceID")
                If Not xnNode Is Nothing Then
                    ' DeviceID is the only field here that turns an empty element into "". The
                    ' other required fields throw on an empty element and return False through the
                    ' outer Catch.
                    If doc.SelectSingleNode("//DeviceID/text()") Is Nothing Then
                        DeviceGeneralInfo.DeviceID = ""
                    Else
                        DeviceGeneralInfo.DeviceID = doc.SelectSingleNode("//DeviceID/text()").Value
                    End If
                End If

                xnNode = doc.SelectSingleNode("//Oem")
                If xnNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.Oem = doc.SelectSingleNode("//Oem/text()").Value

                xnNode = doc.SelectSingleNode("//ExternalIfMode")
                If xnNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ExternalIfMode = doc.SelectSingleNode("//ExternalIfMode/text()").Value

                xnNode = doc.SelectSingleNode("//SerialNumber")
                If xnNode Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.SerialNumber = doc.SelectSingleNode("//SerialNumber/text()").Value

                Dim objTemp As Object
                Dim XmlSerializer As System.Xml.Serialization.XmlSerializer

                ' This inner Try gives the contact and time section its own False result. Its
                ' Finally clears the locals even when a Return runs.
                Try
                    xnNode = doc.SelectSingleNode("//GeneralContact")
                    If Not xnNode Is Nothing Then
                        ' Deserialize is given the element's OuterXml, so this element must be the
                        ' root name that XmlSerializer expects for the type. If it is not,
                        ' Deserialize throws and the inner Catch returns False.
                        XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.DetailInfo.CGeneralContact))
                        objTemp = XmlSerializer.Deserialize(New System.IO.StringReader(xnNode.OuterXml))
                        ' objTemp is typed as Object, and this assignment relies on implicit
                        ' late-bound conversion to the property's type.
                        DeviceGeneralInfo.GeneralContact = objTemp
                    End If

                    xnNode = doc.SelectSingleNode("//UserContact")
                    If Not xnNode Is Nothing Then
                        XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.DetailInfo.CUserContanct))
                        objTemp = XmlSerializer.Deserialize(New System.IO.StringReader(xnNode.OuterXml))
                        DeviceGeneralInfo.UserContanct = objTemp
                    End If

                    xnNode = doc.SelectSingleNode("//Time")
                    If Not xnNode Is Nothing Then
                        ' Once Time exists, all six of these parts are required; a missing one
                        ' throws partway through. The values are written into the Time object that
                        ' DeviceGeneralInfo already holds, and no new object is created here.
                        DeviceGeneralInfo.Time.Hour = doc.SelectSingleNode("//Time/Hour/text()").Value
                        DeviceGeneralInfo.Time.Minute = doc.SelectSingleNode("//Time/Minute/text()").Value
                        DeviceGeneralInfo.Time.Second = doc.SelectSingleNode("//Time/Second/text()").Value
                        DeviceGeneralInfo.Time.Year = doc.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = doc.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = doc.SelectSingleNode("//Time/Day/text()").Value

                        ' Each TimeZone2 part is optional, and its text node is tested before use,
                        ' so an empty or missing part leaves the old value in place.
                        xnNode = doc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                        If Not xnNode Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.GmtDirection = xnNode.Value
                        End If

                        xnNode = doc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                        If Not xnNode Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Hour = xnNode.Value
                        End If

                        xnNode = doc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                        If Not xnNode Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Minute = xnNode.Value
                        End If

                    End If

                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    XmlSerializer = Nothing
                    objTemp = Nothing
                    xnNode = Nothing
                End Try

            Catch ex As Exception
                xnNode = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "SetFwVersion"
        ''' <summary>
        ''' SetFwVersion
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceGeneralInfo"></param>
        Public Shared Function SetFwVersion( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef DeviceGeneralInfo As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

            ' At least one Version element must exist anywhere in the message. The list itself is
            ' rebuilt only from Version elements directly under a VersionList, each deserialized
            ' separately. A Version outside any VersionList passes the check but still leaves an
            ' empty collection.
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim xnNode As System.Xml.XmlNode
            Dim objTemp As Object
            Dim XmlSerializer As System.Xml.Serialization.XmlSerializer

            Try
                xnNode = doc.SelectSingleNode("//Version")
                If xnNode Is Nothing Then
                    Return False
                End If

                Dim xnListNode As System.Xml.XmlNodeList
                Dim xnNodeChild As Xml.XmlNode
                Dim version As Device.AdminSetting.DetailInfo.CVersion

                xnListNode = doc.SelectNodes("//VersionList/Version")

                DeviceGeneralInfo.VersionList = Nothing
                ' The old list is discarded before the loop starts. If deserialization fails
                ' partway, the result is False and the new list holds only the versions that came
                ' before the failing one.
                DeviceGeneralInfo.VersionList = New Device.AdminSetting.DetailInfo.CVersionCollection

                For Each xnNodeChild In xnListNode
                    version = New Device.AdminSetting.DetailInfo.CVersion

                    ' A new serializer for the same type is built on every pass; each Version
                    ' element's OuterXml is deserialized on its own.
                    XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.DetailInfo.CVersion))
                    objTemp = XmlSerializer.Deserialize(New System.IO.StringReader(xnNodeChild.OuterXml))
                    version = objTemp
                    DeviceGeneralInfo.VersionList.Add(version)
                Next

                Return True
            Catch ex As Exception
                Return False
            Finally
                xnNode = Nothing
                objTemp = Nothing
                XmlSerializer = Nothing
            End Try

        End Function
#End Region

        ''' <summary>
        ''' SetSensorColorSpace
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceDetailInfo"></param>
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceDetailInfo As Device.AdminSetting.CDeviceDetailInfo) As Boolean

            ' Copies the text of the first ColorSpace element into the sensor settings. If the
            ' element is missing, the result is False. If it is present but empty, Value throws
            ' and the Catch also returns False.
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim xnNode As System.Xml.XmlNode

            Try
                xnNode = doc.SelectSingleNode("//ColorSpace")
                If xnNode Is Nothing Then
                    Return False
                End If
                DeviceDetailInfo.Sensor.ColorSpace = doc.SelectSingleNode("//ColorSpace/text()").Value

                Return True
            Catch ex As Exception
                xnNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' All reads are relative to the first WebDavSetting element, and ".//" matches at any
        ''' depth below it. Enable must have text, or the call returns False. CertificationCharSet
        ''' and TimeOut are always passed to isNullStr, even when absent. The proxy and verification
        ''' fields are assigned only when their element exists.
        ''' </summary>
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim xnNode As System.Xml.XmlNode
            Try
                xnNode = doc.SelectSingleNode("//WebDavSetting")
                If xnNode Is Nothing Then
                    Return False
                End If
                ' Enable is read under WebDavSetting only.
                DeviceNetworkSetting.WebDav.Enable = xnNode.SelectSingleNode(".//Enable/text()").Value

                ' These two lines have no presence check, so the properties are overwritten with
                ' whatever isNullStr returns, even when the node is Nothing.
                DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(xnNode.SelectSingleNode(".//CertificationCharSet/text()"))
                DeviceNetworkSetting.WebDav.TimeOut = isNullStr(xnNode.SelectSingleNode(".//TimeOut/text()"))

                ' Password and PasswordEnable are tested on their text node, so an empty element
                ' leaves the old value. The fields below are tested on the element, so an empty
                ' element still passes Nothing to isNullStr.
                If xnNode.SelectSingleNode(".//Proxy/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(xnNode.SelectSingleNode(".//Proxy/Password/text()"))
                End If


                If xnNode.SelectSingleNode(".//Proxy/PasswordEnable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(xnNode.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
                End If

                ' PortNo, ServerAddress and UserName are looked up under a Proxy element anywhere
                ' below WebDavSetting, not only a direct child.
                If xnNode.SelectSingleNode(".//Proxy/PortNo") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(xnNode.SelectSingleNode(".//Proxy/PortNo/text()"))
                End If

                If xnNode.SelectSingleNode(".//Proxy/ServerAddress") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(xnNode.SelectSingleNode(".//Proxy/ServerAddress/text()"))
                End If

                If xnNode.SelectSingleNode(".//Proxy/UserName") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(xnNode.SelectSingleNode(".//Proxy/UserName/text()"))
                End If

                ' ChunkSend follows the element-presence rule, so an empty ChunkSend element still
                ' causes an assignment.
                If xnNode.SelectSingleNode(".//ChunkSend") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(xnNode.SelectSingleNode(".//ChunkSend/text()"))
                End If

                ' The VerificationStrength fields are each tested on their element, so an empty
                ' element still causes an assignment.
                If xnNode.SelectSingleNode(".//VerificationStrength/ExpirationDate") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = isNullStr(xnNode.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))
                End If

                If xnNode.SelectSingleNode(".//VerificationStrength/CN") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(xnNode.SelectSingleNode(".//VerificationStrength/CN/text()"))
                End If

                If xnNode.SelectSingleNode(".//VerificationStrength/KeyDirections") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = isNullStr(xnNode.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
                End If
                If xnNode.SelectSingleNode(".//VerificationStrength/Chain") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(xnNode.SelectSingleNode(".//VerificationStrength/Chain/text()"))
                End If

                If xnNode.SelectSingleNode(".//VerificationStrength/LapseConfirmation") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = isNullStr(xnNode.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
                End If

                ' True means Enable was read and none of the reads threw. Any field that was
                ' absent keeps the value it had before the call.
                Return True
            Catch ex As Exception
                xnNode = Nothing
                Return False
            End Try
        End Function

        Public Shared Function SetDeviceNetworkSetting_Appletalk(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Replaces the AppleTalk settings with an object deserialized from the first AppleTalk
            ' element. There is no Try here: a missing element makes xnNode Nothing, so OuterXml
            ' throws to the caller, and so does any serializer error.
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim xnNode As System.Xml.XmlNode
            xnNode = doc.SelectSingleNode("//AppleTalk")
            Dim objTemp As Object
            Dim XmlSerializer As System.Xml.Serialization.XmlSerializer
            XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CAppleTalk))
            objTemp = XmlSerializer.Deserialize(New System.IO.StringReader(xnNode.OuterXml))
            ' False is returned only when Deserialize itself yields Nothing; every other failure
            ' is an exception.
            If objTemp IsNot Nothing Then
                DeviceNetworkSetting.AppleTalk = objTemp
                Return True
            End If
            Return False
        End Function

        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Replaces the Bonjour settings with the first Bonjour element, deserialized as a
            ' whole. A missing element or a serializer error throws to the caller rather than
            ' returning False.
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim xnNode As System.Xml.XmlNode
            xnNode = doc.SelectSingleNode("//Bonjour")
            Dim objTemp As Object
            Dim XmlSerializer As System.Xml.Serialization.XmlSerializer
            XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CBonjour))
            objTemp = XmlSerializer.Deserialize(New System.IO.StringReader(xnNode.OuterXml))
            If objTemp IsNot Nothing Then
                ' The whole object is swapped in, so any Bonjour field missing from the XML takes
                ' whatever value the deserializer leaves in it, not the earlier value.
                DeviceNetworkSetting.Bonjour = objTemp
                Return True
            End If
            Return False
        End Function


        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Reads the Filtering element into the IPFiltering property. The element name differs
            ' from the property and type names, so its root name must be the one XmlSerializer
            ' expects for CIPFiltering.
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim xnNode As System.Xml.XmlNode
            xnNode = doc.SelectSingleNode("//Filtering")
            Dim objTemp As Object
            Dim XmlSerializer As System.Xml.Serialization.XmlSerializer
            XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CIPFiltering))
            ' If no Filtering element exists, xnNode is Nothing and this line throws to the
            ' caller.
            objTemp = XmlSerializer.Deserialize(New System.IO.StringReader(xnNode.OuterXml))
            If objTemp IsNot Nothing Then
                DeviceNetworkSetting.IPFiltering = objTemp
                Return True
            End If
            Return False
        End Function

        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Replaces the FtpClient settings with the first FtpClient element, deserialized as a
            ' whole. Errors are not caught here, so a missing element throws instead of returning
            ' False.
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim xnNode As System.Xml.XmlNode
            xnNode = doc.SelectSingleNode("//FtpClient")
            Dim objTemp As Object
            Dim XmlSerializer As System.Xml.Serialization.XmlSerializer
            XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CFtpClient))
            objTemp = XmlSerializer.Deserialize(New System.IO.StringReader(xnNode.OuterXml))
            If objTemp IsNot Nothing Then
                DeviceNetworkSetting.FtpClient = objTemp
                Return True
            End If
            Return False
        End Function

        Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Same pattern for the Ftpd element. The result is True whenever Deserialize returns
            ' an object, and a missing element throws before any result is produced.
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim xnNode As System.Xml.XmlNode
            xnNode = doc.SelectSingleNode("//Ftpd")
            Dim objTemp As Object
            Dim XmlSerializer As System.Xml.Serialization.XmlSerializer
            XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CFtpd))
            objTemp = XmlSerializer.Deserialize(New System.IO.StringReader(xnNode.OuterXml))
            If objTemp IsNot Nothing Then
                ' Assigning a whole new object replaces the previous Ftpd settings entirely rather
                ' than merging fields into them.
                DeviceNetworkSetting.Ftpd = objTemp
                Return True
            End If
            Return False
        End Function


        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Same pattern for the Ipp element. Deserialization errors and a missing element both
            ' reach the caller as exceptions, since this function has no Catch.
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsMgr As System.Xml.XmlNamespaceManager
            nsMgr = New System.Xml.XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim xnNode As System.Xml.XmlNode
            xnNode = doc.SelectSingleNode("//Ipp")
            Dim objTemp As Object
            Dim XmlSerializer As System.Xml.Serialization.XmlSerializer
            XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CIpp))
            objTemp = XmlSerializer.Deserialize(New System.IO.StringReader(xnNode.OuterXml))
            If objTemp IsNot Nothing Then
                ' The new object replaces the previous Ipp settings outright, so fields missing
                ' from the XML keep the deserializer's values.
                DeviceNetworkSetting.Ipp = objTemp
                Return True
            End If
            Return False
        End Function
    End Class
End Namespace
