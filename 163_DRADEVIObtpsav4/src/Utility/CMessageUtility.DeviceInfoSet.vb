' Parses device reply XML strings and copies selected values into the caller's device data
' objects: per-user and per-track counter lists, the audit log text, market area, product identity
' and clock, firmware versions and sensor color space. Each method loads its own XmlDocument from
' the message string, so the methods share no state and can be called in any order. A malformed
' string throws from LoadXml, which runs before each method's Try, so that error reaches the
' caller. Lookups use // paths, so the first matching element anywhere in the message is taken.
' Fields are written one at a time as they are read, so a method that returns False or 0 partway
' may already have changed some of the caller's fields.
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.DialogMessage.FramePut
Imports DRADEVIO.bt.psa.v4.DataObjectV71.DialogMessage.SetJobMode
Imports DRADEVIO.bt.psa.v4.DataObjectV71.DialogMessage.SetMediaMode
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Service.Finisher
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Service.UVBrush
Imports DRADEVIO.bt.psa.v4.DataObjectV71.SDK.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV71.Utility


Namespace Utility
Partial Public Class CMessageUtility
    ''' <summary>
    ''' Updates the counters of users already held in userLst from the AuthCounter elements of the
    ''' message. htuserList maps an AuthNo string to the position of that user in userLst.
    ''' AuthCounter elements whose AuthNo is not a key are read but not applied. The result is the
    ''' number of AuthCounter elements found, not the number applied: three elements with two known
    ''' AuthNo values returns 3. It returns 0 when no AuthCounterList exists, when the list has no
    ''' AuthCounter children, or when any step throws.
    ''' </summary>
    Public Shared Function SetUserCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef userLst As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal htuserList As Hashtable) As Integer
        Dim Doc As New Xml.XmlDocument
        Doc.LoadXml(xmlMessage)
        Dim Node As Xml.XmlNode
        Dim SubNode As Xml.XmlNode
        Dim NodeList As Xml.XmlNodeList
        Dim NsManager As New Xml.XmlNamespaceManager(Doc.NameTable)
        NsManager.AddNamespace("m", MessageNamespace)
        Try
            ' Without any AuthCounterList element there is nothing to read, so 0 is returned
            ' before any user is touched.
            Node = Doc.SelectSingleNode("//AuthCounterList")
            If Node Is Nothing Then
                Return 0
            End If
            ' The path collects AuthCounter children of every AuthCounterList in the message, in
            ' document order, and not only those of the first list found above.
            NodeList = Doc.SelectNodes("//AuthCounterList/AuthCounter")


            For Each Subnd As XmlNode In NodeList
                ' The AuthNo is read from Subnd itself. An AuthCounter without an AuthNo
                ' element throws here, and the method returns 0.
                Dim strKey As String = Subnd.SelectSingleNode("AuthNo", NsManager).InnerText
                ' Only keys already in htuserList are applied. Keys are compared as strings, so an
                ' AuthNo of "01" does not match a key stored as "1".
                If htuserList.Contains(strKey) Then
                    Dim nClock As Integer = CType(htuserList.Item(strKey), Integer)
                    Dim ATotalCounterType As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
                    ' The hashtable value, converted to Integer, selects the userLst entry whose
                    ' AuthCounter lists and rates are overwritten below. If this lookup throws,
                    ' the catch returns 0.
                    Dim AuthCounter As DataObjectV71.Device.UserAuth.Parameter.CAuthCounter = userLst.Item(nClock).AuthCounter

                    ' This test passes if this AuthCounter has the list, and the list read is its own.
                    Node = Subnd.SelectSingleNode("TotalCounterList")
                    ' A list element that is present replaces the whole collection, so counters
                    ' from an earlier read are dropped rather than merged. A list element that is
                    ' absent leaves the existing collection as it was.
                    If Not Node Is Nothing Then
                        AuthCounter.TotalCounterList = Nothing
                        AuthCounter.TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        SubNode = Node
                        Dim cntTmp2 As Integer = 0

                        For Each Subnode2 As XmlNode In SubNode.ChildNodes
                            ' Only children with a Type element become counters. For a list with
                            ' two such children and one comment, the new collection holds two
                            ' entries in document order.
                            If Not Subnode2.SelectSingleNode("Type") Is Nothing Then
                                ATotalCounterType = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

                                ATotalCounterType.CounterType = Subnode2.SelectSingleNode("Type").InnerText
                                ' Count is read with InnerText, so nested markup yields its joined
                                ' text. A Type without a sibling Count throws here, the catch
                                ' returns 0, and users handled before it keep their new values.
                                ATotalCounterType.Count = Subnode2.SelectSingleNode("Count").InnerText
                                AuthCounter.TotalCounterList.Add(ATotalCounterType)
                                cntTmp2 = cntTmp2 + 1
                            End If
                        Next
                    End If

                    ' Copy counters follow the same replace-or-keep rule as the total counters.
                    Node = Subnd.SelectSingleNode("CopyCounterList")
                    If Not Node Is Nothing Then
                        AuthCounter.CopyCounterList = Nothing
                        AuthCounter.CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        SubNode = Node
                        Dim cntTmp2 As Integer = 0

                        For Each Subnode2 As XmlNode In SubNode.ChildNodes
                            If Not Subnode2.SelectSingleNode("Type") Is Nothing Then
                                ATotalCounterType = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

                                ATotalCounterType.CounterType = Subnode2.SelectSingleNode("Type").InnerText
                                ATotalCounterType.Count = Subnode2.SelectSingleNode("Count").InnerText
                                AuthCounter.CopyCounterList.Add(ATotalCounterType)
                                cntTmp2 = cntTmp2 + 1
                            End If
                        Next
                    End If

                    ' Print counters follow the same rule: present replaces, absent keeps.
                    Node = Subnd.SelectSingleNode("PrintCounterList")
                    If Not Node Is Nothing Then
                        AuthCounter.PrintCounterList = Nothing
                        AuthCounter.PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        SubNode = Node
                        Dim cntTmp2 As Integer = 0

                        For Each Subnode2 As XmlNode In SubNode.ChildNodes
                            If Not Subnode2.SelectSingleNode("Type") Is Nothing Then
                                ATotalCounterType = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

                                ATotalCounterType.CounterType = Subnode2.SelectSingleNode("Type").InnerText
                                ATotalCounterType.Count = Subnode2.SelectSingleNode("Count").InnerText
                                AuthCounter.PrintCounterList.Add(ATotalCounterType)
                                cntTmp2 = cntTmp2 + 1
                            End If
                        Next
                    End If

                    ' Scan and fax counters follow the same rule: present replaces, absent keeps.
                    Node = Subnd.SelectSingleNode("ScanFaxCounterList")
                    If Not Node Is Nothing Then
                        AuthCounter.ScanFaxCounterList = Nothing
                        AuthCounter.ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        SubNode = Node
                        Dim cntTmp2 As Integer = 0

                        For Each Subnode2 As XmlNode In SubNode.ChildNodes
                            If Not Subnode2.SelectSingleNode("Type") Is Nothing Then
                                ATotalCounterType = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

                                ATotalCounterType.CounterType = Subnode2.SelectSingleNode("Type").InnerText
                                ATotalCounterType.Count = Subnode2.SelectSingleNode("Count").InnerText
                                AuthCounter.ScanFaxCounterList.Add(ATotalCounterType)
                                cntTmp2 = cntTmp2 + 1
                            End If
                        Next
                    End If

                    ' The two rates are single values under TotalCounterData, not lists. Each is
                    ' overwritten only when its own element exists, so one can change while the
                    ' other keeps its old value.
                    Node = Subnd.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                    If Not Node Is Nothing Then
                        AuthCounter.TotalCounterData.Nin1TotalRate = Node.InnerText
                    End If

                    Node = Subnd.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                    If Not Node Is Nothing Then
                        AuthCounter.TotalCounterData.DuplexTotalRate = Node.InnerText
                    End If


                    ' The remaining counters are read from OtherCounterList, with the same
                    ' replace-or-keep rule.
                    Node = Subnd.SelectSingleNode("OtherCounterList")
                    If Not Node Is Nothing Then
                        AuthCounter.OtherCounterList = Nothing
                        AuthCounter.OtherCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        SubNode = Node
                        Dim cntTmp2 As Integer = 0

                        For Each Subnode2 As XmlNode In SubNode.ChildNodes
                            If Not Subnode2.SelectSingleNode("Type") Is Nothing Then
                                ATotalCounterType = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

                                ATotalCounterType.CounterType = Subnode2.SelectSingleNode("Type").InnerText
                                ATotalCounterType.Count = Subnode2.SelectSingleNode("Count").InnerText
                                AuthCounter.OtherCounterList.Add(ATotalCounterType)
                                cntTmp2 = cntTmp2 + 1
                            End If
                        Next
                    End If

                    AuthCounter = Nothing
                End If
            Next

            ' Counts every AuthCounter element, whether or not its AuthNo matched.
            Return NodeList.Count
        Catch ex As Exception
            Node = Nothing
        End Try
        ' Reached only after an exception was caught. The exception itself is not passed to the
        ' caller.
        Return 0
    End Function


    ''' <summary>
    ''' Works like SetUserCounter for track entries. htTrackList maps a TrackID string to a position
    ''' in trackLst, and the matched entry's TrackCounter lists and rates are replaced from the
    ''' message. The differences are the key element, TrackID, which is read as a text node, and the
    ''' last list, which is OtherTrackCounterList. It likewise returns the count of all TrackCounter
    ''' elements, or 0 when the list is missing or any step throws.
    ''' </summary>
    Public Shared Function SetTrackCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef trackLst As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByVal htTrackList As Hashtable) As Integer
        Dim Doc As New Xml.XmlDocument
        Doc.LoadXml(xmlMessage)
        Dim Node As Xml.XmlNode
        Dim SubNode As Xml.XmlNode
        Dim NodeList As Xml.XmlNodeList
        Dim NsManager As New Xml.XmlNamespaceManager(Doc.NameTable)
        NsManager.AddNamespace("m", MessageNamespace)
        Try
            ' A missing TrackCounterList returns 0 before any track is changed.
            Node = Doc.SelectSingleNode("//TrackCounterList")
            If Node Is Nothing Then
                Return 0
            End If
            Dim cntTmp As Integer = 0
            NodeList = Doc.SelectNodes("//TrackCounterList/TrackCounter")
            For Each Subnd As XmlNode In NodeList
                ' The path is relative, so Subnd reads only its own TrackID. A TrackCounter
                ' without TrackID text gives "" and is skipped.
                Dim strKey As String = If(Subnd.SelectSingleNode("TrackID/text()", NsManager) Is Nothing, "", Subnd.SelectSingleNode("TrackID/text()", NsManager).Value)
                ' Keys are compared as strings, so a TrackID of "007" does not match a key stored
                ' as "7".
                If htTrackList.Contains(strKey) Then
                    Dim nClock As Integer = CType(htTrackList.Item(strKey), Integer)

                    Dim ATotalCounterType As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
                    ' The hashtable value, converted to Integer, picks the trackLst entry whose
                    ' TrackCounter is overwritten below.
                    Dim TrackCounter As DataObjectV71.Device.UserAuth.Parameter.CTrackCounter = trackLst.Item(nClock).TrackCounter

                    ' As for users, a present list element replaces the collection and an absent
                    ' one keeps it.
                    Node = Subnd.SelectSingleNode("TotalCounterList")
                    If Not Node Is Nothing Then
                        TrackCounter.TotalCounterList = Nothing
                        TrackCounter.TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        SubNode = Node
                        Dim cntTmp2 As Integer = 0

                        For Each Subnode2 As XmlNode In SubNode.ChildNodes
                            If Not Subnode2.SelectSingleNode("Type") Is Nothing Then
                                ATotalCounterType = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

                                ATotalCounterType.CounterType = Subnode2.SelectSingleNode("Type").InnerText
                                ' A Type without a sibling Count throws here. The method then
                                ' returns 0, with tracks handled earlier already updated.
                                ATotalCounterType.Count = Subnode2.SelectSingleNode("Count").InnerText
                                TrackCounter.TotalCounterList.Add(ATotalCounterType)
                                cntTmp2 = cntTmp2 + 1
                            End If
                        Next
                    End If

                    Node = Subnd.SelectSingleNode("CopyCounterList")
                    If Not Node Is Nothing Then
                        TrackCounter.CopyCounterList = Nothing
                        TrackCounter.CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        SubNode = Node
                        Dim cntTmp2 As Integer = 0

                        For Each Subnode2 As XmlNode In SubNode.ChildNodes
                            If Not Subnode2.SelectSingleNode("Type") Is Nothing Then
                                ATotalCounterType = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

                                ATotalCounterType.CounterType = Subnode2.SelectSingleNode("Type").InnerText
                                ATotalCounterType.Count = Subnode2.SelectSingleNode("Count").InnerText
                                TrackCounter.CopyCounterList.Add(ATotalCounterType)
                                cntTmp2 = cntTmp2 + 1
                            End If
                        Next
                    End If

                    Node = Subnd.SelectSingleNode("PrintCounterList")
                    If Not Node Is Nothing Then
                        TrackCounter.PrintCounterList = Nothing
                        TrackCounter.PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        SubNode = Node
                        Dim cntTmp2 As Integer = 0

                        For Each Subnode2 As XmlNode In SubNode.ChildNodes
                            If Not Subnode2.SelectSingleNode("Type") Is Nothing Then
                                ATotalCounterType = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

                                ATotalCounterType.CounterType = Subnode2.SelectSingleNode("Type").InnerText
                                ATotalCounterType.Count = Subnode2.SelectSingleNode("Count").InnerText
                                TrackCounter.PrintCounterList.Add(ATotalCounterType)
                                cntTmp2 = cntTmp2 + 1
                            End If
                        Next
                    End If

                    Node = Subnd.SelectSingleNode("ScanFaxCounterList")
                    If Not Node Is Nothing Then
                        TrackCounter.ScanFaxCounterList = Nothing
                        TrackCounter.ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        SubNode = Node
                        Dim cntTmp2 As Integer = 0

                        For Each Subnode2 As XmlNode In SubNode.ChildNodes
                            If Not Subnode2.SelectSingleNode("Type") Is Nothing Then
                                ATotalCounterType = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

                                ATotalCounterType.CounterType = Subnode2.SelectSingleNode("Type").InnerText
                                ATotalCounterType.Count = Subnode2.SelectSingleNode("Count").InnerText
                                TrackCounter.ScanFaxCounterList.Add(ATotalCounterType)
                                cntTmp2 = cntTmp2 + 1
                            End If
                        Next
                    End If

                    ' Each rate is taken only when its own element exists under TotalCounterData.
                    Node = Subnd.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                    If Not Node Is Nothing Then
                        TrackCounter.TotalCounterData.Nin1TotalRate = Node.InnerText
                    End If

                    Node = Subnd.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                    If Not Node Is Nothing Then
                        TrackCounter.TotalCounterData.DuplexTotalRate = Node.InnerText
                    End If

                    ' The last list is read only from OtherTrackCounterList. An OtherCounterList
                    ' element under a TrackCounter is ignored.
                    Node = Subnd.SelectSingleNode("OtherTrackCounterList")
                    If Not Node Is Nothing Then
                        TrackCounter.OtherTrackCounterList = Nothing
                        TrackCounter.OtherTrackCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        SubNode = Node
                        Dim cntTmp2 As Integer = 0

                        For Each Subnode2 As XmlNode In SubNode.ChildNodes
                            If Not Subnode2.SelectSingleNode("Type") Is Nothing Then
                                ATotalCounterType = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

                                ATotalCounterType.CounterType = Subnode2.SelectSingleNode("Type").InnerText
                                ATotalCounterType.Count = Subnode2.SelectSingleNode("Count").InnerText
                                TrackCounter.OtherTrackCounterList.Add(ATotalCounterType)
                                cntTmp2 = cntTmp2 + 1
                            End If
                        Next
                    End If

                    TrackCounter = Nothing
                End If
                cntTmp = cntTmp + 1
            Next
            ' Returns the number of TrackCounter elements, including those whose TrackID matched
            ' no entry.
            Return NodeList.Count
        Catch ex As Exception
            Node = Nothing
        End Try
        Return 0
    End Function


    ''' <summary>
    ''' Returns the text of the first AuditLog element in the message, or an empty string.
    ''' </summary>
    Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim Doc As New Xml.XmlDocument
        Doc.LoadXml(xmlMessage)
        Dim NsManager As New Xml.XmlNamespaceManager(Doc.NameTable)
        NsManager.AddNamespace("m", MessageNamespace)
        Try
            ' A missing AuditLog and an AuditLog with no text child both make SelectSingleNode
            ' return Nothing. The Value access then throws, and the catch turns either case into
            ' an empty string, so callers cannot tell the two apart.
            Return (Doc.SelectSingleNode("//AuditLog/text()").Value)
        Catch ex As Exception
            Return ("")
        End Try
    End Function


    ''' <summary>
    ''' Copies market area settings into DeviceGeneralInfo. It returns True only when MarketArea and
    ''' MarketArea2 are both present with text, and every optional value that is present also has
    ''' text.
    ''' </summary>
    Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DataObjectV71.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
        Dim Doc As New Xml.XmlDocument
        Doc.LoadXml(xmlMessage)
        Dim NsManager As New Xml.XmlNamespaceManager(Doc.NameTable)
        NsManager.AddNamespace("m", MessageNamespace)
        Try
            ' MarketArea is checked first, so a message without it changes nothing. The name test
            ' is exact, so a MarketArea2 element alone does not satisfy it.
            If Doc.SelectSingleNode("//MarketArea") Is Nothing Then
                Return False
            End If

            DeviceGeneralInfo.MarketArea = Doc.SelectSingleNode("//MarketArea/text()").Value

            ' MarketArea has already been written when this returns False, so a False result can
            ' still leave a changed MarketArea.
            If Doc.SelectSingleNode("//MarketArea2") Is Nothing Then
                Return False
            End If

            DeviceGeneralInfo.MarketArea2 = Doc.SelectSingleNode("//MarketArea2/text()").Value
            ' An absent FaxMarketArea is not an error: the field is set to the fixed code "JP"
            ' rather than left unchanged.
            If Doc.SelectSingleNode("//FaxMarketArea") Is Nothing Then
                DeviceGeneralInfo.FaxMarketArea = "JP"
            Else
                DeviceGeneralInfo.FaxMarketArea = Doc.SelectSingleNode("//FaxMarketArea/text()").Value
            End If
            ' Type8K, Type16K and Fls are optional and keep their old values when absent. An
            ' element present with no text throws, and the method returns False with the earlier
            ' fields already set.
            If Doc.SelectSingleNode("//Type8K") IsNot Nothing Then
                DeviceGeneralInfo.Type8K = Doc.SelectSingleNode("//Type8K/text()").Value
            End If
            If Doc.SelectSingleNode("//Type16K") IsNot Nothing Then
                DeviceGeneralInfo.Type16K = Doc.SelectSingleNode("//Type16K/text()").Value
            End If
            If Doc.SelectSingleNode("//Fls") IsNot Nothing Then
                DeviceGeneralInfo.Fls = Doc.SelectSingleNode("//Fls/text()").Value
            End If

            Return True
        Catch ex As Exception
        End Try
        ' Reached only when an exception was caught.
        Return False
    End Function


    ''' <summary>
    ''' Copies product identity, contacts and device clock into DeviceGeneralInfo. ProductName,
    ''' ProductID, Oem, ExternalIfMode and SerialNumber are required and checked in that order. The
    ''' first missing one returns False, with the fields before it already written. DeviceID and
    ''' KernelVersion may be absent.
    ''' </summary>
    Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DataObjectV71.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
        Dim Doc As New Xml.XmlDocument
        Doc.LoadXml(xmlMessage)
        Dim NsManager As New Xml.XmlNamespaceManager(Doc.NameTable)
        NsManager.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode

        Try
            node = Doc.SelectSingleNode("//ProductName")
            If node Is Nothing Then
                Return False
            End If
            DeviceGeneralInfo.ProductName = Doc.SelectSingleNode("//ProductName/text()").Value

            node = Doc.SelectSingleNode("//ProductID")
            If node Is Nothing Then
                Return False
            End If
            DeviceGeneralInfo.ProductID = Doc.SelectSingleNode("//ProductID/text()").Value

            node = Doc.SelectSingleNode("//DeviceID")
            If Not node Is Nothing Then
                ' An empty DeviceID element has no text node, so DeviceID is set to an empty
                ' string instead of throwing as the required fields would.
                If Doc.SelectSingleNode("//DeviceID/text()") Is Nothing Then
                    DeviceGeneralInfo.DeviceID = ""
                Else
                    DeviceGeneralInfo.DeviceID = Doc.SelectSingleNode("//DeviceID/text()").Value
                End If
            End If


            node = Doc.SelectSingleNode("//Oem")
            If node Is Nothing Then
                Return False
            End If
            DeviceGeneralInfo.Oem = Doc.SelectSingleNode("//Oem/text()").Value

            node = Doc.SelectSingleNode("//ExternalIfMode")
            If node Is Nothing Then
                Return False
            End If
            DeviceGeneralInfo.ExternalIfMode = Doc.SelectSingleNode("//ExternalIfMode/text()").Value

            node = Doc.SelectSingleNode("//SerialNumber")
            If node Is Nothing Then
                Return False
            End If
            DeviceGeneralInfo.SerialNumber = Doc.SelectSingleNode("//SerialNumber/text()").Value

            ' KernelVersion may be absent, but when it is present with no text the Value access
            ' throws and the outer catch returns False.
            node = Doc.SelectSingleNode("//KernelVersion")
            If Not node Is Nothing Then
                DeviceGeneralInfo.KernelVersion = Doc.SelectSingleNode("//KernelVersion/text()").Value
            End If

            Dim obj As Object
            ' The inner Try covers contacts and time. Any failure there returns False, while the
            ' identity fields above stay written.
            Try
                node = Doc.SelectSingleNode("//GeneralContact")
                If Not node Is Nothing Then
                    ' The whole GeneralContact element, tags included, is handed to XmlSerializer.
                    ' The new CGeneralContact it builds replaces the object held before. If the
                    ' serializer cannot map the element, it throws and False is returned.
                    Dim xmlSerial1 As New XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.DetailInfo.CGeneralContact))
                    obj = xmlSerial1.Deserialize(New StringReader(node.OuterXml))
                    DeviceGeneralInfo.GeneralContact = CType(obj, DataObjectV71.Device.AdminSetting.DetailInfo.CGeneralContact)
                End If

                node = Doc.SelectSingleNode("//UserContact")
                If Not node Is Nothing Then
                    ' UserContact is deserialized the same way, with its own serializer for
                    ' CUserContanct.
                    Dim xmlSerial2 As New XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.DetailInfo.CUserContanct))
                    obj = xmlSerial2.Deserialize(New StringReader(node.OuterXml))
                    DeviceGeneralInfo.UserContanct = CType(obj, DataObjectV71.Device.AdminSetting.DetailInfo.CUserContanct)
                End If

                ' When a Time element exists, Hour, Minute, Second, Year, Month and Day must all
                ' have text, and the first one missing throws and returns False. Each path starts
                ' with //Time, so with several Time elements each part comes from the first one in
                ' document order that has it.
                node = Doc.SelectSingleNode("//Time")
                If Not node Is Nothing Then
                    DeviceGeneralInfo.Time.Hour = Doc.SelectSingleNode("//Time/Hour/text()").Value
                    DeviceGeneralInfo.Time.Minute = Doc.SelectSingleNode("//Time/Minute/text()").Value
                    DeviceGeneralInfo.Time.Second = Doc.SelectSingleNode("//Time/Second/text()").Value
                    DeviceGeneralInfo.Time.Year = Doc.SelectSingleNode("//Time/Year/text()").Value
                    DeviceGeneralInfo.Time.Month = Doc.SelectSingleNode("//Time/Month/text()").Value
                    DeviceGeneralInfo.Time.Day = Doc.SelectSingleNode("//Time/Day/text()").Value
                    ' The TimeZone2 parts may be absent. Each is tested on its text node, so an
                    ' empty or missing element leaves that part unchanged.
                    node = Doc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                    If Not node Is Nothing Then
                        DeviceGeneralInfo.Time.TimeZone2.GmtDirection = Doc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()").Value
                    End If
                    node = Doc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                    If Not node Is Nothing Then
                        DeviceGeneralInfo.Time.TimeZone2.Hour = Doc.SelectSingleNode("//Time/TimeZone2/Hour/text()").Value
                    End If
                    node = Doc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                    If Not node Is Nothing Then
                        DeviceGeneralInfo.Time.TimeZone2.Minute = Doc.SelectSingleNode("//Time/TimeZone2/Minute/text()").Value
                    End If
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                obj = Nothing
                node = Nothing
            End Try

        Catch ex As Exception
            ' Reached when a required field exists but has no text, or when a present
            ' KernelVersion is empty.
            node = Nothing
            Return False
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Rebuilds DeviceGeneralInfo.VersionList from the Version elements inside VersionList. Each
    ''' one is deserialized whole with XmlSerializer into a CVersion, in document order. The guard
    ''' looks for a Version element anywhere, while the loop reads only those under a VersionList.
    ''' So a message whose Version elements all sit elsewhere ends with an empty list and True.
    ''' </summary>
    Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DataObjectV71.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
        Dim Doc As New Xml.XmlDocument
        Doc.LoadXml(xmlMessage)
        Dim NsManager As New Xml.XmlNamespaceManager(Doc.NameTable)
        NsManager.AddNamespace("m", MessageNamespace)
        Dim nodelist As XmlNodeList

        Try
            If Doc.SelectSingleNode("//Version") Is Nothing Then
                Return False
            End If

            nodelist = Doc.SelectNodes("//VersionList/Version")
            ' The old list is dropped before any element is read. A deserialization failure midway
            ' leaves only the versions read so far, and False is returned: with three Version
            ' elements where the second fails, the list holds one entry.
            DeviceGeneralInfo.VersionList = Nothing
            DeviceGeneralInfo.VersionList = New DataObjectV71.Device.AdminSetting.DetailInfo.CVersionCollection()
            For Each node As XmlNode In nodelist
                Dim Version As New DataObjectV71.Device.AdminSetting.DetailInfo.CVersion
                ' A serializer is built for each element, and each Deserialize call yields a fresh
                ' CVersion that is added to the list.
                Dim xmlSerial1 As New XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.DetailInfo.CVersion))
                Version = CType(xmlSerial1.Deserialize(New StringReader(node.OuterXml)), DataObjectV71.Device.AdminSetting.DetailInfo.CVersion)
                DeviceGeneralInfo.VersionList.Add(Version)
            Next


            Return True
        Catch ex As Exception
            Return False
        Finally

        End Try

        Return False
    End Function


    ''' <summary>
    ''' Sets the sensor color space on DeviceDetailInfo from the first ColorSpace element in the
    ''' message.
    ''' </summary>
    Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceDetailInfo As DataObjectV71.Device.AdminSetting.CDeviceDetailInfo) As Boolean
        Dim Doc As New Xml.XmlDocument
        Doc.LoadXml(xmlMessage)
        Dim NsManager As New Xml.XmlNamespaceManager(Doc.NameTable)
        NsManager.AddNamespace("m", MessageNamespace)
        Try
            If Doc.SelectSingleNode("//ColorSpace") Is Nothing Then
                Return False
            End If

            ' A ColorSpace element with no text has no text node, so Value throws. The catch
            ' returns False and leaves the old color space unchanged.
            DeviceDetailInfo.Sensor.ColorSpace = Doc.SelectSingleNode("//ColorSpace/text()").Value
            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

End Class
End Namespace
