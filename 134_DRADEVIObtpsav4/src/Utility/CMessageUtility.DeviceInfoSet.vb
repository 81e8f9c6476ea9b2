' Parses device reply XML and copies values into caller-supplied objects: per-user and per-track
' counter lists, the audit log status, market area, product and general info, firmware versions
' and the sensor color space. Each method loads the string into a new XmlDocument outside its Try,
' so malformed XML raises to the caller. It then finds elements by unprefixed name anywhere in the
' document (//), so the registered "m" prefix never affects which nodes match. Results come back
' as a count, a Boolean or "" for GetLosStatus, and exceptions inside the Try are swallowed.
' Fields are written as they are parsed, so a 0 or False result may follow partial changes.
Imports System.Collections
Imports System.Xml
Imports System.Xml.Serialization

Imports System.IO


Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Print
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.CommonParam
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Print

Namespace Utility
Partial Public Class CMessageUtility

#Region "Set Counter to User"

    ''' <summary>
    ''' Updates the counters of users listed in htuserList, which maps an AuthNo string to an index
    ''' into userLst; AuthCounter entries with an unknown AuthNo are skipped. Returns the number of
    ''' AuthCounter elements, matched or not, or 0 when there is no AuthCounterList or a step
    ''' throws. Example: three AuthCounter elements, two with known AuthNo values, update two users
    ''' and return 3.
    ''' </summary>
    Public Shared Function SetUserCounter(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String, _
                                              ByRef userLst As Device.UserAuth.CUserInfoCollection, _
                                              ByVal htuserList As Hashtable) As Integer
        Dim doc As New XmlDocument()
        ' LoadXml sits outside the Try, so a malformed message raises from this method instead of
        ' returning 0.
        doc.LoadXml(xmlMessage)

        Dim node As XmlNode
        Dim NodeList As XmlNodeList
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Try

            ' Without an AuthCounterList anywhere in the message, the method returns 0 and leaves
            ' userLst untouched.
            node = doc.SelectSingleNode("//AuthCounterList")
            If node Is Nothing Then
                Return 0
            End If
            ' Collects the AuthCounter children of every AuthCounterList in document order; an
            ' empty list yields a count of 0.
            NodeList = doc.SelectNodes("//AuthCounterList/AuthCounter")
            For Each xn As XmlNode In NodeList
                ' The AuthNo is read from xn itself. An empty AuthNo gives "" and matches no user.
                ' An AuthCounter without an AuthNo element throws here and ends the method with 0.
                Dim AuthNo As String = xn.SelectSingleNode("AuthNo", nsmgr).InnerText
                If htuserList.Contains(AuthNo) = True Then
                    ' The hashtable value goes through CInt and indexes userLst; an index out of
                    ' range throws, and the Catch returns 0 after earlier users were already
                    ' updated.
                    Dim userIndex As Integer = CInt(htuserList(AuthNo))
                    Dim AuthCounter As Device.UserAuth.Parameter.CAuthCounter = userLst.Item(userIndex).AuthCounter

                    Dim TypeCounter As Device.UserAuth.Parameter.CTypeCounter
                    ' This presence test covers the current AuthCounter. If it has a
                    ' TotalCounterList, the list is rebuilt for the matched user.
                    node = xn.SelectSingleNode("TotalCounterList")
                    If Not node Is Nothing Then

                        ' A present list element replaces the old list wholesale, even with no
                        ' entries. An empty TotalCounterList leaves an empty collection, while a
                        ' missing one keeps the previous values.
                        AuthCounter.TotalCounterList = Nothing
                        AuthCounter.TotalCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' The TotalCounterList is taken from the current AuthCounter.
                        Dim TotalNodeList As XmlNode = node
                        Dim j As Integer = 0
                        ' For Each over an XmlNode walks its child nodes; children without a Type
                        ' element are skipped, so only Type/Count pairs become entries, in
                        ' document order.
                        For Each xnToal As XmlNode In TotalNodeList
                            If Not xnToal.SelectSingleNode("Type") Is Nothing Then
                                TypeCounter = New Device.UserAuth.Parameter.CTypeCounter()
                                TypeCounter.CounterType = xnToal.SelectSingleNode("Type").InnerText
                                ' Count is read without a presence check. An entry with Type but
                                ' no Count throws, and the Catch returns 0 with this user's lists
                                ' partly rebuilt.
                                TypeCounter.Count = xnToal.SelectSingleNode("Count").InnerText
                                AuthCounter.TotalCounterList.Add(TypeCounter)
                                j += 1
                            End If
                        Next
                    End If

                    ' The copy, print, scan/fax and other lists follow the same rule as the total
                    ' list: replaced when the element exists, kept when it does not.
                    node = xn.SelectSingleNode("CopyCounterList")
                    If Not node Is Nothing Then

                        AuthCounter.CopyCounterList = Nothing
                        AuthCounter.CopyCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                        Dim TotalNodeList As XmlNode = node
                        Dim j As Integer = 0
                        For Each xnToal As XmlNode In TotalNodeList
                            If Not xnToal.SelectSingleNode("Type") Is Nothing Then
                                TypeCounter = New Device.UserAuth.Parameter.CTypeCounter()
                                TypeCounter.CounterType = xnToal.SelectSingleNode("Type").InnerText
                                TypeCounter.Count = xnToal.SelectSingleNode("Count").InnerText
                                AuthCounter.CopyCounterList.Add(TypeCounter)
                                j += 1
                            End If
                        Next
                    End If

                    node = xn.SelectSingleNode("PrintCounterList")
                    If Not node Is Nothing Then
                        AuthCounter.PrintCounterList = Nothing
                        AuthCounter.PrintCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                        Dim TotalNodeList As XmlNode = node
                        Dim j As Integer = 0
                        For Each xnToal As XmlNode In TotalNodeList
                            If Not xnToal.SelectSingleNode("Type") Is Nothing Then
                                TypeCounter = New Device.UserAuth.Parameter.CTypeCounter()
                                TypeCounter.CounterType = xnToal.SelectSingleNode("Type").InnerText
                                TypeCounter.Count = xnToal.SelectSingleNode("Count").InnerText
                                AuthCounter.PrintCounterList.Add(TypeCounter)
                                j += 1
                            End If
                        Next
                    End If

                    node = xn.SelectSingleNode("ScanFaxCounterList")
                    If Not node Is Nothing Then
                        AuthCounter.ScanFaxCounterList = Nothing
                        AuthCounter.ScanFaxCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                        Dim TotalNodeList As XmlNode = node
                        Dim j As Integer = 0
                        For Each xnToal As XmlNode In TotalNodeList
                            If Not xnToal.SelectSingleNode("Type") Is Nothing Then
                                TypeCounter = New Device.UserAuth.Parameter.CTypeCounter()
                                TypeCounter.CounterType = xnToal.SelectSingleNode("Type").InnerText
                                TypeCounter.Count = xnToal.SelectSingleNode("Count").InnerText
                                AuthCounter.ScanFaxCounterList.Add(TypeCounter)
                                j += 1
                            End If
                        Next
                    End If

                    ' Each rate is set on its own, only when its element exists; an absent rate
                    ' keeps its old value rather than being cleared.
                    node = xn.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                    If Not node Is Nothing Then
                        AuthCounter.TotalCounterData.Nin1TotalRate = node.InnerText
                    End If

                    node = xn.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                    If Not node Is Nothing Then
                        AuthCounter.TotalCounterData.DuplexTotalRate = node.InnerText
                    End If

                    node = xn.SelectSingleNode("OtherCounterList")
                    If Not node Is Nothing Then
                        AuthCounter.OtherCounterList = Nothing
                        AuthCounter.OtherCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                        Dim TotalNodeList As XmlNode = node
                        Dim j As Integer = 0
                        For Each xnToal As XmlNode In TotalNodeList
                            If Not xnToal.SelectSingleNode("Type") Is Nothing Then
                                TypeCounter = New Device.UserAuth.Parameter.CTypeCounter()
                                TypeCounter.CounterType = xnToal.SelectSingleNode("Type").InnerText
                                TypeCounter.Count = xnToal.SelectSingleNode("Count").InnerText
                                AuthCounter.OtherCounterList.Add(TypeCounter)
                                j += 1
                            End If
                        Next
                    End If
                    AuthCounter = Nothing
                End If
            Next
            ' This counts every AuthCounter element in the message, not just the users that were
            ' matched and updated.
            Return NodeList.Count
        Catch ex As Exception
            ' Any exception in the loop ends here and the method returns 0; changes made before
            ' the failure are not undone.
            node = Nothing
        End Try
        Return 0
    End Function

#End Region
#Region "Set Counter to Track"

    ''' <summary>
    ''' Works like SetUserCounter, keyed on TrackID. htTrackList maps a TrackID string to an index
    ''' into trackLst, and the method returns the number of TrackCounter elements, matched or not,
    ''' or 0 on a missing TrackCounterList or an exception.
    ''' </summary>
    Public Shared Function SetTrackCounter(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String, _
                                               ByRef trackLst As Device.UserAuth.CTrackInfoCollection, _
                                                ByVal htTrackList As Hashtable) As Integer
        Dim doc As New XmlDocument()
        ' As in the user version, malformed XML raises from LoadXml instead of producing 0.
        doc.LoadXml(xmlMessage)

        Dim node As XmlNode
        Dim NodeList As XmlNodeList
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Try

            ' Without a TrackCounterList anywhere in the message, the method returns 0 without
            ' touching trackLst.
            node = doc.SelectSingleNode("//TrackCounterList")
            If node Is Nothing Then
                Return 0
            End If
            NodeList = doc.SelectNodes("//TrackCounterList/TrackCounter")
            For Each xn As XmlNode In NodeList
                ' The path is relative, so xn reads only its own TrackID. A TrackCounter
                ' without TrackID text gives "" and is skipped.
                Dim TrackKey As String = If(xn.SelectSingleNode("TrackID/text()", nsmgr) Is Nothing, "", xn.SelectSingleNode("TrackID/text()", nsmgr).Value)
                If htTrackList.Contains(TrackKey) = True Then
                    ' A stored index outside trackLst throws, and the Catch returns 0 after
                    ' earlier tracks were already updated.
                    Dim trackIndex As Integer = CInt(htTrackList(TrackKey))
                    Dim TrackCounter As Device.UserAuth.Parameter.CTrackCounter = trackLst.Item(trackIndex).TrackCounter

                    Dim TypeCounter As Device.UserAuth.Parameter.CTypeCounter
                    node = xn.SelectSingleNode("TotalCounterList")
                    If Not node Is Nothing Then

                        ' Present lists are replaced wholesale, an empty element gives an empty
                        ' collection, and a missing element keeps the previous list.
                        TrackCounter.TotalCounterList = Nothing
                        TrackCounter.TotalCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                        Dim TotalNodeList As XmlNode = node
                        Dim j As Integer = 0
                        For Each xnToal As XmlNode In TotalNodeList
                            If Not xnToal.SelectSingleNode("Type") Is Nothing Then
                                TypeCounter = New Device.UserAuth.Parameter.CTypeCounter()
                                TypeCounter.CounterType = xnToal.SelectSingleNode("Type").InnerText
                                ' An entry with Type but no Count throws here and ends the whole
                                ' method with 0.
                                TypeCounter.Count = xnToal.SelectSingleNode("Count").InnerText
                                TrackCounter.TotalCounterList.Add(TypeCounter)
                                j += 1
                            End If
                        Next
                    End If

                    node = xn.SelectSingleNode("CopyCounterList")
                    If Not node Is Nothing Then

                        TrackCounter.CopyCounterList = Nothing
                        TrackCounter.CopyCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                        Dim TotalNodeList As XmlNode = node
                        Dim j As Integer = 0
                        For Each xnToal As XmlNode In TotalNodeList
                            If Not xnToal.SelectSingleNode("Type") Is Nothing Then
                                TypeCounter = New Device.UserAuth.Parameter.CTypeCounter()
                                TypeCounter.CounterType = xnToal.SelectSingleNode("Type").InnerText
                                TypeCounter.Count = xnToal.SelectSingleNode("Count").InnerText
                                TrackCounter.CopyCounterList.Add(TypeCounter)
                                j += 1
                            End If
                        Next
                    End If

                    node = xn.SelectSingleNode("PrintCounterList")
                    If Not node Is Nothing Then
                        TrackCounter.PrintCounterList = Nothing
                        TrackCounter.PrintCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                        Dim TotalNodeList As XmlNode = node
                        Dim j As Integer = 0
                        For Each xnToal As XmlNode In TotalNodeList
                            If Not xnToal.SelectSingleNode("Type") Is Nothing Then
                                TypeCounter = New Device.UserAuth.Parameter.CTypeCounter()
                                TypeCounter.CounterType = xnToal.SelectSingleNode("Type").InnerText
                                TypeCounter.Count = xnToal.SelectSingleNode("Count").InnerText
                                TrackCounter.PrintCounterList.Add(TypeCounter)
                                j += 1
                            End If
                        Next
                    End If

                    node = xn.SelectSingleNode("ScanFaxCounterList")
                    If Not node Is Nothing Then
                        TrackCounter.ScanFaxCounterList = Nothing
                        TrackCounter.ScanFaxCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                        Dim TotalNodeList As XmlNode = node
                        Dim j As Integer = 0
                        For Each xnToal As XmlNode In TotalNodeList
                            If Not xnToal.SelectSingleNode("Type") Is Nothing Then
                                TypeCounter = New Device.UserAuth.Parameter.CTypeCounter()
                                TypeCounter.CounterType = xnToal.SelectSingleNode("Type").InnerText
                                TypeCounter.Count = xnToal.SelectSingleNode("Count").InnerText
                                TrackCounter.ScanFaxCounterList.Add(TypeCounter)
                                j += 1
                            End If
                        Next
                    End If

                    ' The rates are only overwritten when their elements exist.
                    node = xn.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                    If Not node Is Nothing Then
                        TrackCounter.TotalCounterData.Nin1TotalRate = node.InnerText
                    End If

                    node = xn.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                    If Not node Is Nothing Then
                        TrackCounter.TotalCounterData.DuplexTotalRate = node.InnerText
                    End If

                    ' Unlike the user counters, the extra list for tracks comes from
                    ' OtherTrackCounterList; an OtherCounterList element under a TrackCounter is
                    ' not read.
                    node = xn.SelectSingleNode("OtherTrackCounterList")
                    If Not node Is Nothing Then
                        TrackCounter.OtherTrackCounterList = Nothing
                        TrackCounter.OtherTrackCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                        Dim TotalNodeList As XmlNode = node
                        Dim j As Integer = 0
                        For Each xnToal As XmlNode In TotalNodeList
                            If Not xnToal.SelectSingleNode("Type") Is Nothing Then
                                TypeCounter = New Device.UserAuth.Parameter.CTypeCounter()
                                TypeCounter.CounterType = xnToal.SelectSingleNode("Type").InnerText
                                TypeCounter.Count = xnToal.SelectSingleNode("Count").InnerText
                                TrackCounter.OtherTrackCounterList.Add(TypeCounter)
                                j += 1
                            End If
                        Next
                    End If
                    TrackCounter = Nothing
                End If
            Next
            ' Returns the count of all TrackCounter elements, including those whose TrackID was
            ' not in htTrackList.
            Return NodeList.Count
        Catch ex As Exception
            node = Nothing
        End Try
        Return 0
    End Function

#End Region

#Region "LosStatusRead"

    ''' <summary>
    ''' Returns the text of the first AuditLog element anywhere in the message. A missing or empty
    ''' AuditLog gives Nothing from SelectSingleNode, the Value access throws, and the Catch returns
    ''' "". Malformed XML still raises from LoadXml.
    ''' </summary>
    Public Shared Function GetLosStatus(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String) As String
        Dim doc As New XmlDocument()
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim LosStatus As String
        Try
            LosStatus = doc.SelectSingleNode("//AuditLog/text()").Value
            Return LosStatus
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Copies market-area fields into DeviceGeneralInfo. MarketArea and MarketArea2 are required,
    ''' and a missing one returns False. MarketArea is written first, so a missing MarketArea2
    ''' returns False with MarketArea already changed.
    ''' </summary>
    Public Shared Function SetMarketArea(ByVal xmlMessage As String, _
                                ByVal MessageNamespace As String, _
                                ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean

        Dim doc As New XmlDocument()
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            If doc.SelectSingleNode("//MarketArea") Is Nothing Then
                Return False
            End If
            ' A present but empty element has no text node, so Value throws and the Catch makes
            ' the method return False.
            DeviceGeneralInfo.MarketArea = doc.SelectSingleNode("//MarketArea/text()").Value

            If doc.SelectSingleNode("//MarketArea2") Is Nothing Then
                Return False
            End If
            DeviceGeneralInfo.MarketArea2 = doc.SelectSingleNode("//MarketArea2/text()").Value

            '2012.02.15 Fax機能対応 ---------->>>>>
            If doc.SelectSingleNode("//FaxMarketArea") Is Nothing Then
                ' A message without FaxMarketArea gets the default "JP". A present but empty
                ' FaxMarketArea throws and returns False instead.
                DeviceGeneralInfo.FaxMarketArea = "JP"
            Else
                DeviceGeneralInfo.FaxMarketArea = doc.SelectSingleNode("//FaxMarketArea/text()").Value
            End If
            '2012.02.15 Fax機能対応 ----------<<<<<

            If Not doc.SelectSingleNode("//Type8K") Is Nothing Then
                ' Type8K, Type16K and Fls are optional and keep their previous values when absent.
                ' If present but empty, they throw and the method returns False after the earlier
                ' fields were set.
                DeviceGeneralInfo.Type8K = doc.SelectSingleNode("//Type8K/text()").Value
            End If
            If Not doc.SelectSingleNode("//Type16K") Is Nothing Then
                DeviceGeneralInfo.Type16K = doc.SelectSingleNode("//Type16K/text()").Value
            End If
            If Not doc.SelectSingleNode("//Fls") Is Nothing Then
                DeviceGeneralInfo.Fls = doc.SelectSingleNode("//Fls/text()").Value
            End If
            Return True
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Fills identity and general settings. ProductName, ProductID, Oem, ExternalIfMode and
    ''' SerialNumber are required, checked in that order, and the first missing one returns False
    ''' with the fields before it already written. DeviceID and KernelVersion are optional. Contacts
    ''' and time are parsed in an inner Try whose failures also return False.
    ''' </summary>
    Public Shared Function SetProductName(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean

        Dim doc As New XmlDocument()
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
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
            If Not node Is Nothing Then
                ' A DeviceID element with no text sets DeviceID to "" rather than throwing, unlike
                ' the required fields.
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

            '2011.11.15 ＰＳＲ２対応KM-7085 ---------->>>>>
            node = doc.SelectSingleNode("//KernelVersion")
            ' Only the element is checked here, so an empty KernelVersion element throws and the
            ' outer Catch returns False.
            If Not node Is Nothing Then
                DeviceGeneralInfo.KernelVersion = doc.SelectSingleNode("//KernelVersion/text()").Value
            End If
            '2011.11.15 ＰＳＲ２対応KM-7085 ----------<<<<<

            Dim obj As Object
            ' The inner Try covers contact and time parsing. Its Catch returns False, and its
            ' Finally clears the locals on every exit, including the Return True.
            Try
                'GeneralContact
                node = doc.SelectSingleNode("//GeneralContact")
                If Not node Is Nothing Then
                    Dim xs2 As XmlSerializer = New XmlSerializer(GetType(CGeneralContact))
                    ' The whole GeneralContact element, tag included, is handed to XmlSerializer,
                    ' so it must be readable as a serialized CGeneralContact; otherwise
                    ' Deserialize throws and the method returns False.
                    obj = xs2.Deserialize(New StringReader(node.OuterXml))
                    DeviceGeneralInfo.GeneralContact = CType(obj, CGeneralContact)
                End If

                'UserContanct
                node = doc.SelectSingleNode("//UserContact")
                If Not node Is Nothing Then
                    ' The UserContact element is deserialized the same way and stored in the
                    ' UserContanct property.
                    Dim xs2 As XmlSerializer = New XmlSerializer(GetType(CUserContanct))
                    obj = xs2.Deserialize(New StringReader(node.OuterXml))
                    DeviceGeneralInfo.UserContanct = CType(obj, CUserContanct)
                End If

                'Time
                node = doc.SelectSingleNode("//Time")
                If Not node Is Nothing Then
                    ' When Time exists, all six date and time children are required. A missing or
                    ' empty one throws and returns False with the time fields before it already
                    ' set.
                    DeviceGeneralInfo.Time.Hour = doc.SelectSingleNode("//Time/Hour/text()").Value
                    DeviceGeneralInfo.Time.Minute = doc.SelectSingleNode("//Time/Minute/text()").Value
                    DeviceGeneralInfo.Time.Second = doc.SelectSingleNode("//Time/Second/text()").Value

                    DeviceGeneralInfo.Time.Year = doc.SelectSingleNode("//Time/Year/text()").Value
                    DeviceGeneralInfo.Time.Month = doc.SelectSingleNode("//Time/Month/text()").Value
                    DeviceGeneralInfo.Time.Day = doc.SelectSingleNode("//Time/Day/text()").Value

                    '2009/05/13 Hammock Req-00007　日時設定改善.
                    node = doc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                    ' Each TimeZone2 part is set only when it has text; missing parts keep their
                    ' previous values and do not cause False.
                    If Not node Is Nothing Then
                        DeviceGeneralInfo.Time.TimeZone2.GmtDirection = node.Value
                    End If
                    node = doc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                    If Not node Is Nothing Then
                        DeviceGeneralInfo.Time.TimeZone2.Hour = node.Value
                    End If
                    node = doc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                    If Not node Is Nothing Then
                        DeviceGeneralInfo.Time.TimeZone2.Minute = node.Value
                    End If
                End If

                ' True is returned even when GeneralContact, UserContact and Time are all absent,
                ' since they are optional.
                Return True
            Catch ex As Exception
                Return False
            Finally
                obj = Nothing
                node = Nothing
            End Try

        Catch ex As Exception
            node = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds DeviceGeneralInfo.VersionList from the Version elements under any VersionList.
    ''' Without any Version element it returns False and keeps the old list.
    ''' </summary>
    Public Shared Function SetFwVersion(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceGeneralInfo As CDeviceGeneralInfo) As Boolean

        Dim doc As New XmlDocument()
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            ' The guard accepts a Version anywhere, so a Version outside any VersionList passes
            ' it; the list then ends up empty and True is returned.
            If doc.SelectSingleNode("//Version") Is Nothing Then
                Return False
            End If
            Dim versionNodes As XmlNodeList = doc.SelectNodes("//VersionList/Version")
            ' The old list is dropped before any element is parsed, so a later failure leaves a
            ' partly filled list rather than the previous one.
            DeviceGeneralInfo.VersionList = Nothing
            DeviceGeneralInfo.VersionList = New CVersionCollection()
            For Each xn As XmlNode In versionNodes
                Dim version As New CVersion()
                Dim ser As New XmlSerializer(GetType(CVersion))
                ' Each Version element is deserialized from its own OuterXml with a new
                ' serializer. Example: with three Version elements where the second fails, the
                ' list holds only the first and the method returns False.
                version = CType(ser.Deserialize(New StringReader(xn.OuterXml)), CVersion)
                DeviceGeneralInfo.VersionList.Add(version)
            Next
            Return True
        Catch ex As Exception
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Sets Sensor.ColorSpace from the first ColorSpace element anywhere. A missing element returns
    ''' False with no change, and a present but empty one throws in the Value access and also
    ''' returns False.
    ''' </summary>
    Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, _
                                       ByVal MessageNamespace As String, _
                                       ByRef DeviceDetailInfo As CDeviceDetailInfo) As Boolean

        Dim doc As New XmlDocument()
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            If doc.SelectSingleNode("//ColorSpace") Is Nothing Then
                Return False
            End If
            DeviceDetailInfo.Sensor.ColorSpace = doc.SelectSingleNode("//ColorSpace/text()").Value
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
End Namespace
