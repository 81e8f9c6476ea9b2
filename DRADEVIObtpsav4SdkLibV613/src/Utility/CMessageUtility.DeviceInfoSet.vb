' Turns device response XML strings into the SDK's data objects: counter lists for users and
' tracks, general device information, firmware versions, sensor color space and an audit-log
' status string. Each method loads the message into a new XmlDocument with external resolution
' turned off, finds elements with unprefixed XPath, and writes the values straight into the
' objects the caller passes in. The two counter methods use a Hashtable built by the caller that
' maps each AuthNo or TrackID string to an index in the matching collection, so that table must be
' filled from the same collection before the call. Failures inside the Try blocks become 0, False
' or an empty string, but a message that is not well-formed XML throws from LoadXml to the caller.
' Values written before a failure or an early return are not undone.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Admin
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Base
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AddressBook
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.SecurityPolicy
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Button
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Counter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Counter.Parameter.StandardCounter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Utility

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Set User Counter
        ''' </summary>
        Public Shared Function SetUserCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef userLst As DataObjectV613.Device.UserAuth.CUserInfoCollection, ByVal htuserList As Hashtable) As Integer
            'create the document from the message
            Dim response As New XmlDocument
            Dim nsReq As XmlNamespaceManager
            Dim xNodeAuthCounterList As XmlNode
            Dim xNodeAuth As XmlNode
            Dim xNodeTotalCounterList As XmlNode
            Dim xNodeCopyCounterList As XmlNode
            Dim xNodePrintCounterList As XmlNode
            Dim xNodeScanfaxCounterList As XmlNode
            Dim xNodeTotalCounterData As XmlNode
            Dim xNodeOtherCounterList As XmlNode
            Dim xNodeCounter As XmlNode
            Dim j As Integer
            Dim isFound As Boolean
            Dim pos As Integer
            Dim xAuthList As XmlNodeList
            Dim tmpCounter As CTypeCounter
            Dim strAuthNo As String
            ' Clearing the resolver stops LoadXml from fetching external DTDs or entities. LoadXml
            ' sits outside the Try, so malformed XML reaches the caller as an XmlException instead
            ' of a 0 result.
            response.XmlResolver = Nothing
            response.LoadXml(xmlMessage)

            nsReq = New XmlNamespaceManager(response.NameTable)
            nsReq.AddNamespace("m", MessageNamespace)
            Try
                ' This only checks that an AuthCounterList exists somewhere in the document; a
                ' message without one returns 0 before any user is touched.
                xNodeAuthCounterList = response.SelectSingleNode("//AuthCounterList")
                If (xNodeAuthCounterList Is Nothing) Then
                    Return 0
                End If

                ' Collects AuthCounter children from every AuthCounterList in the document, in
                ' document order; the size of this node list is the value returned on success.
                xAuthList = response.SelectNodes("//AuthCounterList/AuthCounter")

                ' Each AuthCounter is handled on its own, so if two carry the same AuthNo, the
                ' later one's lists replace the ones the earlier one wrote.
                For Each xNodeAuth In xAuthList
                    ' The AuthNo is read from this AuthCounter itself. An AuthCounter without an AuthNo
                    ' element throws here and the Catch returns 0.
                    strAuthNo = xNodeAuth.SelectSingleNode("AuthNo", nsReq).InnerText
                    isFound = False
                    ' htuserList is expected to map each AuthNo string to an index in userLst.
                    ' Keys are compared as strings, so "7" and "07" are different users. An
                    ' AuthCounter whose AuthNo is not a key is skipped but still counted in the
                    ' return value.
                    isFound = htuserList.Contains(strAuthNo)

                    If (isFound) Then
                        ' A stored value that cannot be converted to Integer throws here, and the
                        ' whole call then returns 0.
                        pos = CType(htuserList.Item(strAuthNo), Integer)

                        'Total Counter list
                        With userLst.Item(pos).AuthCounter
                            xNodeTotalCounterList = xNodeAuth.SelectSingleNode("TotalCounterList")
                            If (xNodeTotalCounterList IsNot Nothing) Then
                                ' The user's list is replaced rather than merged, so counters from
                                ' an earlier call are dropped whenever this AuthCounter has this list.
                                .TotalCounterList = Nothing
                                .TotalCounterList = New CTypeCounterCollection
                                xNodeCounter = xNodeTotalCounterList
                                j = 0
                                ' Walks every child node of the list element, not only counter
                                ' elements; children without a Type element, such as comments or
                                ' text, are skipped. A child that has Type but no Count throws a
                                ' NullReferenceException, which ends the whole call with 0.
                                For Each xChild As XmlNode In xNodeCounter
                                    If (xChild.SelectSingleNode("Type") Is Nothing) Then
                                        Continue For
                                    End If

                                    tmpCounter = New CTypeCounter
                                    ' For example, a child holding Type "A4" and Count "120"
                                    ' becomes a CTypeCounter with CounterType "A4" and Count
                                    ' "120"; both are taken as the raw element text, with no
                                    ' numeric parsing here.
                                    tmpCounter.CounterType = xChild.SelectSingleNode("Type").InnerText
                                    tmpCounter.Count = xChild.SelectSingleNode("Count").InnerText
                                    .TotalCounterList.Add(tmpCounter)
                                    j = j + 1
                                Next
                            End If

                            'Copy Counter List
                            xNodeCopyCounterList = xNodeAuth.SelectSingleNode("CopyCounterList")
                            ' This follows the same replace-then-fill pattern as the total list:
                            ' an empty CopyCounterList element leaves the user with an empty
                            ' collection, while a missing one keeps the earlier collection.
                            If (xNodeCopyCounterList IsNot Nothing) Then
                                .CopyCounterList = Nothing
                                .CopyCounterList = New CTypeCounterCollection
                                xNodeCounter = xNodeCopyCounterList
                                j = 0
                                For Each xChild As XmlNode In xNodeCounter
                                    If (xChild.SelectSingleNode("Type") Is Nothing) Then
                                        Continue For
                                    End If

                                    tmpCounter = New CTypeCounter
                                    tmpCounter.CounterType = xChild.SelectSingleNode("Type").InnerText
                                    tmpCounter.Count = xChild.SelectSingleNode("Count").InnerText
                                    .CopyCounterList.Add(tmpCounter)
                                    j = j + 1
                                Next
                            End If

                            'Print Counter List
                            xNodePrintCounterList = xNodeAuth.SelectSingleNode("PrintCounterList")
                            If (xNodePrintCounterList IsNot Nothing) Then
                                .PrintCounterList = Nothing
                                .PrintCounterList = New CTypeCounterCollection
                                xNodeCounter = xNodePrintCounterList
                                j = 0
                                For Each xChild As XmlNode In xNodeCounter
                                    If (xChild.SelectSingleNode("Type") Is Nothing) Then
                                        Continue For
                                    End If

                                    tmpCounter = New CTypeCounter
                                    tmpCounter.CounterType = xChild.SelectSingleNode("Type").InnerText
                                    tmpCounter.Count = xChild.SelectSingleNode("Count").InnerText
                                    .PrintCounterList.Add(tmpCounter)
                                    j = j + 1
                                Next
                            End If

                            'ScanFax Counter List
                            xNodeScanfaxCounterList = xNodeAuth.SelectSingleNode("ScanFaxCounterList")
                            ' The element name is ScanFaxCounterList with a capital F; XPath names
                            ' are case-sensitive, so differently cased markup is not matched and
                            ' the old list stays.
                            If (xNodeScanfaxCounterList IsNot Nothing) Then
                                .ScanFaxCounterList = Nothing
                                .ScanFaxCounterList = New CTypeCounterCollection
                                xNodeCounter = xNodeScanfaxCounterList
                                j = 0
                                For Each xChild As XmlNode In xNodeCounter
                                    If (xChild.SelectSingleNode("Type") Is Nothing) Then
                                        Continue For
                                    End If

                                    tmpCounter = New CTypeCounter
                                    tmpCounter.CounterType = xChild.SelectSingleNode("Type").InnerText
                                    tmpCounter.Count = xChild.SelectSingleNode("Count").InnerText
                                    .ScanFaxCounterList.Add(tmpCounter)
                                    j = j + 1
                                Next
                            End If

                            'Total Counter Data - Nin1TotalRate
                            xNodeTotalCounterData = xNodeAuth.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                            ' Unlike the lists, TotalCounterData is not recreated. Only
                            ' Nin1TotalRate and DuplexTotalRate are overwritten, each only when
                            ' its element exists, and the existing object keeps any other values.
                            If Not (xNodeTotalCounterData Is Nothing) Then
                                .TotalCounterData.Nin1TotalRate = xNodeTotalCounterData.InnerText
                            End If

                            '(OPTION) Total Counter Data - DuplexTotalRate
                            xNodeTotalCounterData = xNodeAuth.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                            If Not (xNodeTotalCounterData Is Nothing) Then
                                .TotalCounterData.DuplexTotalRate = xNodeTotalCounterData.InnerText
                            End If

                            'Other Counter List
                            xNodeOtherCounterList = xNodeAuth.SelectSingleNode("OtherCounterList")
                            ' Users read OtherCounterList, whereas SetTrackCounter reads
                            ' OtherTrackCounterList; apart from how the key is read, that element
                            ' name is the only difference between the two methods.
                            If (xNodeOtherCounterList IsNot Nothing) Then
                                .OtherCounterList = Nothing
                                .OtherCounterList = New CTypeCounterCollection
                                xNodeCounter = xNodeOtherCounterList
                                j = 0
                                For Each xChild As XmlNode In xNodeCounter
                                    If (xChild.SelectSingleNode("Type") Is Nothing) Then
                                        Continue For
                                    End If

                                    tmpCounter = New CTypeCounter
                                    tmpCounter.CounterType = xChild.SelectSingleNode("Type").InnerText
                                    tmpCounter.Count = xChild.SelectSingleNode("Count").InnerText
                                    .OtherCounterList.Add(tmpCounter)
                                    j = j + 1
                                Next
                            End If
                        End With
                    End If
                Next
                ' Returns the number of AuthCounter elements seen, not the number of users
                ' updated. With three AuthCounter elements of which one matches, the result is 3.
                Return xAuthList.Count
            Catch ex As Exception
                ' Any failure stops processing at the current AuthCounter. Users processed before
                ' it keep their new lists, and 0 is returned, the same result as a message with no
                ' AuthCounterList.
                xNodeAuthCounterList = Nothing
            End Try

            Return 0
        End Function


        ''' <summary>
        ''' Set Track Counter
        ''' </summary>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef trackLst As DataObjectV613.Device.UserAuth.CTrackInfoCollection, ByVal htTrackList As Hashtable) As Integer
            'create the document from the message
            Dim response As New XmlDocument
            Dim nsReq As XmlNamespaceManager
            Dim xNodeTrackCounterList As XmlNode
            Dim xNodeTrack As XmlNode
            Dim xNodeTotalCounterList As XmlNode
            Dim xNodeCopyCounterList As XmlNode
            Dim xNodePrintCounterList As XmlNode
            Dim xNodeScanfaxCounterList As XmlNode
            Dim xNodeTotalCounterData As XmlNode
            Dim xNodeOtherTrackCounterList As XmlNode
            Dim xNodeCounter As XmlNode
            Dim i As Integer
            Dim j As Integer
            Dim isFound As Boolean

            Dim pos As Integer
            Dim xTrackNodeList As XmlNodeList
            Dim tmpCounter As CTypeCounter
            Dim strTrackID As String
            ' As in SetUserCounter, external resolution is off, and a malformed message throws
            ' from LoadXml before the Try is entered.
            response.XmlResolver = Nothing
            response.LoadXml(xmlMessage)

            nsReq = New XmlNamespaceManager(response.NameTable)
            nsReq.AddNamespace("m", MessageNamespace)
            Try
                ' A message with no TrackCounterList anywhere returns 0 without touching trackLst.
                xNodeTrackCounterList = response.SelectSingleNode("//TrackCounterList")

                If (xNodeTrackCounterList Is Nothing) Then
                    Return 0
                End If

                i = 0
                ' Gathers TrackCounter elements under every TrackCounterList, in document order;
                ' the size of this list is the success result.
                xTrackNodeList = response.SelectNodes("//TrackCounterList/TrackCounter")
                For Each xNodeTrack In xTrackNodeList
                    ' The path is relative, so xNodeTrack reads only its own TrackID. A TrackCounter
                    ' without TrackID text gives "" and is skipped.
                    strTrackID = If(xNodeTrack.SelectSingleNode("TrackID/text()", nsReq) Is Nothing, "", xNodeTrack.SelectSingleNode("TrackID/text()", nsReq).Value)
                    isFound = False
                    ' htTrackList must map TrackID strings to indexes in trackLst. TrackIDs that
                    ' are not keys are skipped but still counted in the returned total.
                    isFound = htTrackList.Contains(strTrackID)

                    If (isFound) Then
                        ' If the stored value is not convertible to Integer this throws, and the
                        ' call ends with 0.
                        pos = CType(htTrackList.Item(strTrackID), Integer)
                        'Total Counter list
                        With trackLst.Item(pos).TrackCounter
                            ' Each list below is replaced only when its element is present in this
                            ' TrackCounter; an empty element yields an empty collection.
                            xNodeTotalCounterList = xNodeTrack.SelectSingleNode("TotalCounterList")
                            If (xNodeTotalCounterList IsNot Nothing) Then
                                .TotalCounterList = Nothing
                                .TotalCounterList = New CTypeCounterCollection
                                xNodeCounter = xNodeTotalCounterList
                                j = 0
                                ' Children without Type are skipped. A child with Type but no
                                ' Count throws, and the whole call returns 0.
                                For Each xChild As XmlNode In xNodeCounter
                                    If (xChild.SelectSingleNode("Type") Is Nothing) Then
                                        Continue For
                                    End If

                                    tmpCounter = New CTypeCounter
                                    tmpCounter.CounterType = xChild.SelectSingleNode("Type").InnerText
                                    tmpCounter.Count = xChild.SelectSingleNode("Count").InnerText
                                    .TotalCounterList.Add(tmpCounter)
                                    j = j + 1
                                Next
                            End If

                            'Copy Counter List
                            xNodeCopyCounterList = xNodeTrack.SelectSingleNode("CopyCounterList")
                            If (xNodeCopyCounterList IsNot Nothing) Then
                                .CopyCounterList = Nothing
                                .CopyCounterList = New CTypeCounterCollection
                                xNodeCounter = xNodeCopyCounterList
                                j = 0
                                For Each xChild As XmlNode In xNodeCounter
                                    If (xChild.SelectSingleNode("Type") Is Nothing) Then
                                        Continue For
                                    End If

                                    tmpCounter = New CTypeCounter
                                    tmpCounter.CounterType = xChild.SelectSingleNode("Type").InnerText
                                    tmpCounter.Count = xChild.SelectSingleNode("Count").InnerText
                                    .CopyCounterList.Add(tmpCounter)
                                    j = j + 1
                                Next
                            End If

                            'Print Counter List
                            xNodePrintCounterList = xNodeTrack.SelectSingleNode("PrintCounterList")
                            If (xNodePrintCounterList IsNot Nothing) Then
                                .PrintCounterList = Nothing
                                .PrintCounterList = New CTypeCounterCollection
                                xNodeCounter = xNodePrintCounterList
                                j = 0
                                For Each xChild As XmlNode In xNodeCounter
                                    If (xChild.SelectSingleNode("Type") Is Nothing) Then
                                        Continue For
                                    End If

                                    tmpCounter = New CTypeCounter
                                    tmpCounter.CounterType = xChild.SelectSingleNode("Type").InnerText
                                    tmpCounter.Count = xChild.SelectSingleNode("Count").InnerText
                                    .PrintCounterList.Add(tmpCounter)
                                    j = j + 1
                                Next
                            End If

                            'ScanFax Counter List
                            xNodeScanfaxCounterList = xNodeTrack.SelectSingleNode("ScanFaxCounterList")
                            If (xNodeScanfaxCounterList IsNot Nothing) Then
                                .ScanFaxCounterList = Nothing
                                .ScanFaxCounterList = New CTypeCounterCollection
                                xNodeCounter = xNodeScanfaxCounterList
                                j = 0
                                For Each xChild As XmlNode In xNodeCounter
                                    If (xChild.SelectSingleNode("Type") Is Nothing) Then
                                        Continue For
                                    End If

                                    tmpCounter = New CTypeCounter
                                    tmpCounter.CounterType = xChild.SelectSingleNode("Type").InnerText
                                    tmpCounter.Count = xChild.SelectSingleNode("Count").InnerText
                                    .ScanFaxCounterList.Add(tmpCounter)
                                    j = j + 1
                                Next
                            End If

                            'Total Counter Data - Nin1TotalRate
                            xNodeTotalCounterData = xNodeTrack.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                            ' TotalCounterData keeps its object; only the two rate fields found in
                            ' the message are overwritten.
                            If Not (xNodeTotalCounterData Is Nothing) Then
                                .TotalCounterData.Nin1TotalRate = xNodeTotalCounterData.InnerText
                            End If

                            '(OPTION) Total Counter Data - DuplexTotalRate
                            xNodeTotalCounterData = xNodeTrack.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                            If Not (xNodeTotalCounterData Is Nothing) Then
                                .TotalCounterData.DuplexTotalRate = xNodeTotalCounterData.InnerText
                            End If

                            'Other Counter List
                            xNodeOtherTrackCounterList = xNodeTrack.SelectSingleNode("OtherTrackCounterList")
                            If (xNodeOtherTrackCounterList IsNot Nothing) Then
                                .OtherTrackCounterList = Nothing
                                .OtherTrackCounterList = New CTypeCounterCollection
                                xNodeCounter = xNodeOtherTrackCounterList
                                j = 0
                                For Each xChild As XmlNode In xNodeCounter
                                    If (xChild.SelectSingleNode("Type") Is Nothing) Then
                                        Continue For
                                    End If

                                    tmpCounter = New CTypeCounter
                                    tmpCounter.CounterType = xChild.SelectSingleNode("Type").InnerText
                                    tmpCounter.Count = xChild.SelectSingleNode("Count").InnerText
                                    .OtherTrackCounterList.Add(tmpCounter)
                                    j = j + 1
                                Next
                            End If
                        End With
                    End If
                    i = i + 1
                Next
                ' Counts every TrackCounter element, whether or not its TrackID matched.
                Return xTrackNodeList.Count
            Catch ex As Exception
                ' Track entries updated before the failure keep their changes, and 0 is returned.
                xNodeTrackCounterList = Nothing
            End Try


            Return 0
        End Function


        ''' <summary>
        ''' Check status of LOS
        ''' </summary>
        Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            'create the document from the message
            Dim response As New XmlDocument
            Dim nsReq As XmlNamespaceManager
            Dim xNodeStatus As XmlNode
            response.XmlResolver = Nothing
            response.LoadXml(xmlMessage)

            nsReq = New XmlNamespaceManager(response.NameTable)
            nsReq.AddNamespace("m", MessageNamespace)

            Try
                ' Reads the first text node of the first AuditLog element in document order. If
                ' AuditLog is missing or has no text, this selects Nothing and reading Value
                ' throws, so both cases come back as an empty string that cannot be told apart
                ' from an empty status.
                xNodeStatus = response.SelectSingleNode("//AuditLog/text()")
                Return xNodeStatus.Value
            Catch ex As Exception
                xNodeStatus = Nothing
                Return ""
            End Try
        End Function


        ''' <summary>
        ''' Set value for MarketArea to DeviceGeneralInfo object
        ''' </summary>
        Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean
            'create the document from the message
            Dim response As New XmlDocument
            Dim nsReq As XmlNamespaceManager
            Dim objNode As XmlNode
            response.XmlResolver = Nothing
            response.LoadXml(xmlMessage)

            nsReq = New XmlNamespaceManager(response.NameTable)
            nsReq.AddNamespace("m", MessageNamespace)

            Try
                ' MarketArea and MarketArea2 are both required and either one missing returns
                ' False. When only MarketArea2 is missing, MarketArea has already been written.
                objNode = response.SelectSingleNode("//MarketArea")
                If (objNode Is Nothing) Then
                    Return False
                End If
                ' If the element exists but has no text, text() selects nothing, so reading Value
                ' throws and the Catch returns False.
                DeviceGeneralInfo.MarketArea = response.SelectSingleNode("//MarketArea/text()").Value

                objNode = response.SelectSingleNode("//MarketArea2")
                If (objNode Is Nothing) Then
                    Return False
                End If
                DeviceGeneralInfo.MarketArea2 = response.SelectSingleNode("//MarketArea2/text()").Value


                ' FaxMarketArea is optional. When it is absent the value is set to "JP", replacing
                ' any earlier value.
                objNode = response.SelectSingleNode("//FaxMarketArea")
                If objNode Is Nothing Then
                    DeviceGeneralInfo.FaxMarketArea = "JP"
                Else
                    DeviceGeneralInfo.FaxMarketArea = response.SelectSingleNode("//FaxMarketArea/text()").Value
                End If

                objNode = response.SelectSingleNode("//Type8K")
                ' When Type8K is absent nothing is written, so the object keeps the value it held
                ' before; Type16K and Fls below follow the same rule.
                If objNode Is Nothing Then

                Else
                    DeviceGeneralInfo.Type8K = response.SelectSingleNode("//Type8K/text()").Value
                End If


                objNode = response.SelectSingleNode("//Type16K")
                If objNode Is Nothing Then

                Else
                    DeviceGeneralInfo.Type16K = response.SelectSingleNode("//Type16K/text()").Value
                End If


                objNode = response.SelectSingleNode("//Fls")
                If objNode Is Nothing Then

                Else
                    DeviceGeneralInfo.Fls = response.SelectSingleNode("//Fls/text()").Value
                End If


                ' True means both market areas were read; the optional fields may or may not have
                ' been present.
                Return True
            Catch ex As Exception
                objNode = Nothing
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Set value for ProductName to DeviceGeneralInfo object
        ''' </summary>
        Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean
            'create the document from the message
            Dim response As New XmlDocument
            Dim nsReq As XmlNamespaceManager
            Dim objNode As XmlNode
            Dim myObject As Object
            Dim mySerializer As XmlSerializer
            response.XmlResolver = Nothing
            response.LoadXml(xmlMessage)

            nsReq = New XmlNamespaceManager(response.NameTable)
            nsReq.AddNamespace("m", MessageNamespace)

            Try
                ' ProductName, ProductID, Oem, ExternalIfMode and SerialNumber are required and
                ' are checked in that order. A missing one returns False, and the fields read
                ' before it stay set on DeviceGeneralInfo.
                objNode = response.SelectSingleNode("//ProductName")
                If (objNode Is Nothing) Then
                    Return False
                End If
                DeviceGeneralInfo.ProductName = response.SelectSingleNode("//ProductName/text()").Value

                objNode = response.SelectSingleNode("//ProductID")
                If (objNode Is Nothing) Then
                    Return False
                End If
                DeviceGeneralInfo.ProductID = response.SelectSingleNode("//ProductID/text()").Value

                ' DeviceID is optional. Unlike the required fields, a DeviceID element with no
                ' text is stored as "" and does not throw.
                objNode = response.SelectSingleNode("//DeviceID")
                If (Not objNode Is Nothing) Then
                    If (response.SelectSingleNode("//DeviceID/text()") Is Nothing) Then
                        DeviceGeneralInfo.DeviceID = ""
                    Else
                        DeviceGeneralInfo.DeviceID = response.SelectSingleNode("//DeviceID/text()").Value
                    End If
                End If

                objNode = response.SelectSingleNode("//Oem")
                If (objNode Is Nothing) Then
                    Return False
                End If
                DeviceGeneralInfo.Oem = response.SelectSingleNode("//Oem/text()").Value

                objNode = response.SelectSingleNode("//ExternalIfMode")
                If (objNode Is Nothing) Then
                    Return False
                End If
                DeviceGeneralInfo.ExternalIfMode = response.SelectSingleNode("//ExternalIfMode/text()").Value

                objNode = response.SelectSingleNode("//SerialNumber")
                If (objNode Is Nothing) Then
                    Return False
                End If
                DeviceGeneralInfo.SerialNumber = response.SelectSingleNode("//SerialNumber/text()").Value

                ' The nested Try covers the optional sections. A failure here still returns False,
                ' but by this point every required field has been stored.
                Try
                    '-- Add GeneralContact
                    objNode = response.SelectSingleNode("//GeneralContact")
                    If (objNode IsNot Nothing) Then
                        ' XmlSerializer builds the object from the element's own OuterXml, so its
                        ' root name must match what CGeneralContact's serialization expects; a
                        ' mismatch throws InvalidOperationException and the method returns False.
                        mySerializer = New XmlSerializer(GetType(CGeneralContact))
                        myObject = mySerializer.Deserialize(New StringReader(objNode.OuterXml))
                        DeviceGeneralInfo.GeneralContact = DirectCast(myObject, CGeneralContact)
                    End If

                    '-- Add UserContact
                    objNode = response.SelectSingleNode("//UserContact")
                    If (objNode IsNot Nothing) Then
                        ' The type and property are spelled CUserContanct and UserContanct, while
                        ' the XML element read is UserContact.
                        mySerializer = New XmlSerializer(GetType(CUserContanct))
                        myObject = mySerializer.Deserialize(New StringReader(objNode.OuterXml))
                        DeviceGeneralInfo.UserContanct = DirectCast(myObject, CUserContanct)
                    End If

                    '-- Add Time
                    objNode = response.SelectSingleNode("//Time")
                    If (objNode IsNot Nothing) Then
                        ' Once a Time element exists, Hour, Minute, Second, Year, Month and Day
                        ' are all required; a missing or empty one throws and returns False, and
                        ' some Time fields may already be set. Each path searches the whole
                        ' document, not only the Time node found above.
                        DeviceGeneralInfo.Time.Hour = response.SelectSingleNode("//Time/Hour/text()").Value
                        DeviceGeneralInfo.Time.Minute = response.SelectSingleNode("//Time/Minute/text()").Value
                        DeviceGeneralInfo.Time.Second = response.SelectSingleNode("//Time/Second/text()").Value
                        DeviceGeneralInfo.Time.Year = response.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = response.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = response.SelectSingleNode("//Time/Day/text()").Value

                        ' The three TimeZone2 parts are optional; a part that is absent leaves its
                        ' existing value.
                        objNode = response.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                        If (Not objNode Is Nothing) Then
                            DeviceGeneralInfo.Time.TimeZone2.GmtDirection = objNode.Value
                        End If

                        objNode = response.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                        If (Not objNode Is Nothing) Then
                            DeviceGeneralInfo.Time.TimeZone2.Hour = objNode.Value
                        End If

                        objNode = response.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                        If (Not objNode Is Nothing) Then
                            DeviceGeneralInfo.Time.TimeZone2.Minute = objNode.Value
                        End If
                    End If

                    ' Reaching this point means all required fields, and any optional sections
                    ' present, were stored.
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    mySerializer = Nothing
                    myObject = Nothing
                    objNode = Nothing
                End Try

            Catch ex As Exception
                objNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' set Fw Version
        ''' </summary>
        Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean
            'create the document from the message
            Dim response As New XmlDocument
            Dim nsReq As XmlNamespaceManager
            Dim objNode As XmlNode
            Dim myObject As Object
            Dim tmpDevVersion As CVersion
            Dim xVersionNodeList As XmlNodeList
            Dim mySerializer As XmlSerializer
            response.XmlResolver = Nothing
            response.LoadXml(xmlMessage)

            nsReq = New XmlNamespaceManager(response.NameTable)
            nsReq.AddNamespace("m", MessageNamespace)

            Try
                ' The presence test looks for a Version element anywhere, but the list below is
                ' built only from Version elements directly under a VersionList. If the only
                ' Version sits elsewhere, VersionList becomes an empty collection and True is
                ' returned.
                objNode = response.SelectSingleNode("//Version")
                If (objNode Is Nothing) Then
                    Return False
                End If

                xVersionNodeList = response.SelectNodes("//VersionList/Version")
                ' The old collection is dropped before parsing. If a deserialization fails
                ' part-way, VersionList holds only the versions read so far and the method returns
                ' False.
                DeviceGeneralInfo.VersionList = Nothing
                DeviceGeneralInfo.VersionList = New CVersionCollection
                For Each xNode As XmlNode In xVersionNodeList
                    tmpDevVersion = New CVersion
                    mySerializer = New XmlSerializer(GetType(CVersion))
                    ' Each Version element is deserialized on its own from its OuterXml, so its
                    ' markup must match CVersion's XML serialization mapping.
                    myObject = mySerializer.Deserialize(New StringReader(xNode.OuterXml))
                    tmpDevVersion = DirectCast(myObject, CVersion)
                    DeviceGeneralInfo.VersionList.Add(tmpDevVersion)
                Next

                Return True
            Catch ex As Exception
                Return False
            Finally
                objNode = Nothing
                myObject = Nothing
                mySerializer = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Set Sensor Color Space
        ''' </summary>
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceDetailInfo As CDeviceDetailInfo) As Boolean
            'create the document from the message
            Dim response As New XmlDocument
            Dim nsReq As XmlNamespaceManager

            Dim objNode As XmlNode
            response.XmlResolver = Nothing
            response.LoadXml(xmlMessage)

            nsReq = New XmlNamespaceManager(response.NameTable)
            nsReq.AddNamespace("m", MessageNamespace)

            Try
                ' Only the first ColorSpace element in the document is read, wherever it sits. A
                ' ColorSpace with no text throws on Value, and the method returns False.
                objNode = response.SelectSingleNode("//ColorSpace")
                If (objNode Is Nothing) Then
                    Return False
                End If
                DeviceDetailInfo.Sensor.ColorSpace = response.SelectSingleNode("//ColorSpace/text()").Value

                Return True
            Catch ex As Exception
                objNode = Nothing
                Return False
            End Try
        End Function

    End Class
End Namespace
