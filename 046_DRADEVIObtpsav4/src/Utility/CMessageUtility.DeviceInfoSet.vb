' Copies values from device XML messages into the application's data objects: per-user and
' per-track counter lists, audit log text, market area, product identity, firmware versions and
' sensor color space. Each method parses its own message string into a fresh XmlDocument, so the
' methods share no state and can be called in any order. A malformed string throws from LoadXml
' before each method's Try block and reaches the caller. Inside the Try, lookups use document-wide
' paths that take the first matching element, and any exception becomes a failure result: 0, an
' empty string or False. Fields are written one by one as they are read, so a failure partway
' leaves the earlier fields already updated in the target object.
Imports DRADEVIO.bt.psa.v4.BaseLibrary.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth

Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Updates the AuthCounter of each user in userLst whose AuthNo appears in the message.
        ''' htuserList maps an AuthNo string to that user's index in userLst, and AuthCounter
        ''' entries whose AuthNo is not a key are read but not applied. Returns the number of
        ''' AuthCounter elements in the message, matched or not, or 0 when there is no
        ''' AuthCounterList or a step throws. Example: three AuthCounter elements, two of them
        ''' known, update two users and return 3.
        ''' </summary>
        Public Shared Function SetUserCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef userLst As DataObjectV69.Device.UserAuth.CUserInfoCollection _
                                              , ByVal htuserList As Hashtable) As Integer
            Dim doc As New Xml.XmlDocument
            ' LoadXml runs outside the Try, so malformed XML reaches the caller as an exception
            ' instead of a result of 0.
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)



            Dim targetnodes As Xml.XmlNode
            Try
                targetnodes = doc.SelectSingleNode("//AuthCounterList")
                ' With no AuthCounterList anywhere in the document there is nothing to apply.
                If targetnodes Is Nothing Then Return 0

                ' Every AuthCounter under any AuthCounterList is visited in document order. If two
                ' AuthCounters carry the same AuthNo, the same user is updated twice and the later
                ' element's lists win.
                Dim xnl As Xml.XmlNodeList = doc.SelectNodes("//AuthCounterList/AuthCounter")
                For Each xn As Xml.XmlNode In xnl
                    ' The AuthNo is read from this AuthCounter itself.
                    ' An AuthCounter without an AuthNo element throws here and the method returns 0.
                    Dim authID = xn.SelectSingleNode("AuthNo", nsmgr).InnerText
                    Dim exist As Boolean = False
                    ' The lookup uses the exact AuthNo text as the key, including its case and any
                    ' surrounding whitespace.
                    exist = htuserList.Contains(authID)
                    If exist Then
                        ' The stored value is converted with CInt and used as the index into
                        ' userLst. A value that cannot convert, or an index outside the
                        ' collection, throws and the method returns 0.
                        Dim authIndex = CInt(htuserList.Item(authID))

                        ' authcounter refers to the counter object held by the user, so the
                        ' assignments below change userLst's data in place.
                        Dim authcounter As Parameter.CAuthCounter = userLst(authIndex).AuthCounter

                        'Total
                        targetnodes = xn.SelectSingleNode("TotalCounterList")
                        ' This check is made on the current AuthCounter, not on the whole
                        ' document.
                        If targetnodes IsNot Nothing Then
                            ' The old list is replaced by a new one, so a list present in the
                            ' message overwrites all previous entries. A list absent from the
                            ' message leaves the old entries as they were.
                            authcounter.TotalCounterList = Nothing
                            authcounter.TotalCounterList = New Parameter.CTypeCounterCollection
                            ' The TotalCounterList is taken from the current AuthCounter.
                            Dim itemnodes As Xml.XmlNode = targetnodes
                            Dim iItems As Integer = 0
                            ' Iterating an XmlNode walks its child nodes. Children without a Type
                            ' element, such as whitespace or comment nodes, are skipped.
                            For Each nodePart As Xml.XmlNode In itemnodes
                                If nodePart.SelectSingleNode("Type") Is Nothing Then Continue For
                                Dim totalcounter As New Parameter.CTypeCounter
                                totalcounter.CounterType = nodePart.SelectSingleNode("Type").InnerText
                                ' A child that has Type but no Count throws here. The catch then
                                ' returns 0, while users and lists handled earlier stay updated.
                                totalcounter.Count = nodePart.SelectSingleNode("Count").InnerText

                                authcounter.TotalCounterList.Add(totalcounter)
                                iItems += 1
                            Next
                        End If
                        'Copy
                        targetnodes = xn.SelectSingleNode("CopyCounterList")
                        ' The Copy, Print, ScanFax and Other lists follow the same
                        ' replace-and-fill steps as the Total list.
                        If targetnodes IsNot Nothing Then
                            authcounter.CopyCounterList = Nothing
                            authcounter.CopyCounterList = New Parameter.CTypeCounterCollection
                            Dim itemnodes As Xml.XmlNode = targetnodes
                            Dim iItems As Integer = 0
                            For Each nodePart As Xml.XmlNode In itemnodes
                                If nodePart.SelectSingleNode("Type") Is Nothing Then Continue For
                                Dim totalcounter As New Parameter.CTypeCounter
                                totalcounter.CounterType = nodePart.SelectSingleNode("Type").InnerText
                                totalcounter.Count = nodePart.SelectSingleNode("Count").InnerText

                                authcounter.CopyCounterList.Add(totalcounter)
                                iItems += 1
                            Next
                        End If
                        'Print
                        targetnodes = xn.SelectSingleNode("PrintCounterList")
                        If targetnodes IsNot Nothing Then
                            authcounter.PrintCounterList = Nothing
                            authcounter.PrintCounterList = New Parameter.CTypeCounterCollection
                            Dim itemnodes As Xml.XmlNode = targetnodes
                            Dim iItems As Integer = 0
                            For Each nodePart As Xml.XmlNode In itemnodes
                                If nodePart.SelectSingleNode("Type") Is Nothing Then Continue For
                                Dim totalcounter As New Parameter.CTypeCounter
                                totalcounter.CounterType = nodePart.SelectSingleNode("Type").InnerText
                                totalcounter.Count = nodePart.SelectSingleNode("Count").InnerText

                                authcounter.PrintCounterList.Add(totalcounter)
                                iItems += 1
                            Next
                        End If
                        'Scan/Fax
                        targetnodes = xn.SelectSingleNode("ScanFaxCounterList")
                        If targetnodes IsNot Nothing Then
                            authcounter.ScanFaxCounterList = Nothing
                            authcounter.ScanFaxCounterList = New Parameter.CTypeCounterCollection
                            Dim itemnodes As Xml.XmlNode = targetnodes
                            Dim iItems As Integer = 0
                            For Each nodePart As Xml.XmlNode In itemnodes
                                If nodePart.SelectSingleNode("Type") Is Nothing Then Continue For
                                Dim totalcounter As New Parameter.CTypeCounter
                                totalcounter.CounterType = nodePart.SelectSingleNode("Type").InnerText
                                totalcounter.Count = nodePart.SelectSingleNode("Count").InnerText

                                authcounter.ScanFaxCounterList.Add(totalcounter)
                                iItems += 1
                            Next
                        End If

                        'Nin1TotalRate
                        targetnodes = xn.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                        If targetnodes IsNot Nothing Then
                            ' Only the two rate values are written, into the TotalCounterData
                            ' object that already exists. A missing rate element keeps the old
                            ' value.
                            authcounter.TotalCounterData.Nin1TotalRate = targetnodes.InnerText
                        End If

                        'DuplexTotalRate
                        targetnodes = xn.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                        If targetnodes IsNot Nothing Then
                            authcounter.TotalCounterData.DuplexTotalRate = targetnodes.InnerText
                        End If

                        'OtherCounter
                        targetnodes = xn.SelectSingleNode("OtherCounterList")
                        If targetnodes IsNot Nothing Then
                            authcounter.OtherCounterList = Nothing
                            authcounter.OtherCounterList = New Parameter.CTypeCounterCollection
                            Dim itemnodes As Xml.XmlNode = targetnodes
                            Dim iItems As Integer = 0
                            For Each nodePart As Xml.XmlNode In itemnodes
                                If nodePart.SelectSingleNode("Type") Is Nothing Then Continue For
                                Dim totalcounter As New Parameter.CTypeCounter
                                totalcounter.CounterType = nodePart.SelectSingleNode("Type").InnerText
                                totalcounter.Count = nodePart.SelectSingleNode("Count").InnerText

                                authcounter.OtherCounterList.Add(totalcounter)
                                iItems += 1
                            Next
                        End If

                        authcounter = Nothing
                    End If
                Next
                ' xnl.Count includes AuthCounters that were skipped because their AuthNo was not
                ' in htuserList.
                Return xnl.Count
            Catch ex As Exception
                targetnodes = Nothing
                ' Any exception gives 0, the same value returned when the message has no
                ' AuthCounterList.
                Return 0
            End Try

        End Function
        ''' <summary>
        ''' Does for track counters what SetUserCounter does for users. htTrackList maps a TrackID
        ''' string to an index in trackLst, and each matched TrackCounter has the lists found in the
        ''' message replaced. The result is the number of TrackCounter elements, or 0 when the list
        ''' is absent or an error occurs.
        ''' </summary>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef trackLst As DataObjectV69.Device.UserAuth.CTrackInfoCollection _
                                              , ByVal htTrackList As Hashtable) As Integer
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)



            Dim targetnodes As Xml.XmlNode
            Try
                targetnodes = doc.SelectSingleNode("//TrackCounterList")
                If targetnodes Is Nothing Then Return 0

                Dim iCounts As Integer = 0
                ' Same document-order walk as for users, so a repeated TrackID is applied again
                ' and its later lists win.
                Dim xnl As Xml.XmlNodeList = doc.SelectNodes("//TrackCounterList/TrackCounter")
                For Each xn As Xml.XmlNode In xnl
                    ' The path is relative, so xn reads only its own TrackID. A TrackCounter
                    ' without TrackID text gives "" and is skipped.
                    Dim trackID = If(xn.SelectSingleNode("TrackID/text()", nsmgr) Is Nothing, "", xn.SelectSingleNode("TrackID/text()", nsmgr).Value)
                    Dim exist As Boolean = False
                    exist = htTrackList.Contains(trackID)
                    If exist Then
                        ' CInt converts the stored index. A value that cannot convert, or one
                        ' outside trackLst, throws and the method returns 0.
                        Dim trackIndex = CInt(htTrackList.Item(trackID))

                        ' The TrackCounter object of the track entry is modified in place, not
                        ' copied.
                        Dim trackcounter As Parameter.CTrackCounter = trackLst.Item(trackIndex).TrackCounter

                        'Total
                        targetnodes = xn.SelectSingleNode("TotalCounterList")
                        If targetnodes IsNot Nothing Then
                            ' This list is replaced only when the message carries it; otherwise
                            ' the old entries stay.
                            trackcounter.TotalCounterList = Nothing
                            trackcounter.TotalCounterList = New Parameter.CTypeCounterCollection
                            ' The list is taken from the current TrackCounter.
                            Dim itemnodes As Xml.XmlNode = targetnodes
                            Dim iItems As Integer = 0
                            For Each nodePart As Xml.XmlNode In itemnodes
                                If nodePart.SelectSingleNode("Type") Is Nothing Then Continue For
                                Dim totalcounter As New Parameter.CTypeCounter
                                totalcounter.CounterType = nodePart.SelectSingleNode("Type").InnerText
                                totalcounter.Count = nodePart.SelectSingleNode("Count").InnerText

                                trackcounter.TotalCounterList.Add(totalcounter)
                                iItems += 1
                            Next
                        End If
                        'Copy
                        targetnodes = xn.SelectSingleNode("CopyCounterList")
                        If targetnodes IsNot Nothing Then
                            trackcounter.CopyCounterList = Nothing
                            trackcounter.CopyCounterList = New Parameter.CTypeCounterCollection
                            Dim itemnodes As Xml.XmlNode = targetnodes
                            Dim iItems As Integer = 0
                            For Each nodePart As Xml.XmlNode In itemnodes
                                If nodePart.SelectSingleNode("Type") Is Nothing Then Continue For
                                Dim totalcounter As New Parameter.CTypeCounter
                                totalcounter.CounterType = nodePart.SelectSingleNode("Type").InnerText
                                totalcounter.Count = nodePart.SelectSingleNode("Count").InnerText

                                trackcounter.CopyCounterList.Add(totalcounter)
                                iItems += 1
                            Next
                        End If
                        'Print
                        targetnodes = xn.SelectSingleNode("PrintCounterList")
                        If targetnodes IsNot Nothing Then
                            trackcounter.PrintCounterList = Nothing
                            trackcounter.PrintCounterList = New Parameter.CTypeCounterCollection
                            Dim itemnodes As Xml.XmlNode = targetnodes
                            Dim iItems As Integer = 0
                            For Each nodePart As Xml.XmlNode In itemnodes
                                If nodePart.SelectSingleNode("Type") Is Nothing Then Continue For
                                Dim totalcounter As New Parameter.CTypeCounter
                                totalcounter.CounterType = nodePart.SelectSingleNode("Type").InnerText
                                totalcounter.Count = nodePart.SelectSingleNode("Count").InnerText

                                trackcounter.PrintCounterList.Add(totalcounter)
                                iItems += 1
                            Next
                        End If
                        'Scan/Fax
                        targetnodes = xn.SelectSingleNode("ScanFaxCounterList")
                        If targetnodes IsNot Nothing Then
                            trackcounter.ScanFaxCounterList = Nothing
                            trackcounter.ScanFaxCounterList = New Parameter.CTypeCounterCollection
                            Dim itemnodes As Xml.XmlNode = targetnodes
                            Dim iItems As Integer = 0
                            For Each nodePart As Xml.XmlNode In itemnodes
                                If nodePart.SelectSingleNode("Type") Is Nothing Then Continue For
                                Dim totalcounter As New Parameter.CTypeCounter
                                totalcounter.CounterType = nodePart.SelectSingleNode("Type").InnerText
                                totalcounter.Count = nodePart.SelectSingleNode("Count").InnerText

                                trackcounter.ScanFaxCounterList.Add(totalcounter)
                                iItems += 1
                            Next
                        End If

                        'Nin1TotalRate
                        targetnodes = xn.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                        If targetnodes IsNot Nothing Then
                            ' The rates are written into the existing TotalCounterData object
                            ' rather than into a new one.
                            trackcounter.TotalCounterData.Nin1TotalRate = targetnodes.InnerText
                        End If

                        'DuplexTotalRate
                        targetnodes = xn.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                        If targetnodes IsNot Nothing Then
                            trackcounter.TotalCounterData.DuplexTotalRate = targetnodes.InnerText
                        End If

                        'OtherTrackCounter
                        targetnodes = xn.SelectSingleNode("OtherTrackCounterList")
                        ' For tracks, the last list is read from OtherTrackCounterList and stored
                        ' in the property of the same name.
                        If targetnodes IsNot Nothing Then
                            trackcounter.OtherTrackCounterList = Nothing
                            trackcounter.OtherTrackCounterList = New Parameter.CTypeCounterCollection
                            Dim itemnodes As Xml.XmlNode = targetnodes
                            Dim iItems As Integer = 0
                            For Each nodePart As Xml.XmlNode In itemnodes
                                If nodePart.SelectSingleNode("Type") Is Nothing Then Continue For
                                Dim totalcounter As New Parameter.CTypeCounter
                                totalcounter.CounterType = nodePart.SelectSingleNode("Type").InnerText
                                totalcounter.Count = nodePart.SelectSingleNode("Count").InnerText

                                trackcounter.OtherTrackCounterList.Add(totalcounter)
                                iItems += 1
                            Next
                        End If

                        trackcounter = Nothing
                    End If
                    iCounts += 1
                Next
                ' The count includes TrackCounters whose TrackID is missing or not in htTrackList.
                Return xnl.Count
            Catch ex As Exception
                targetnodes = Nothing
                Return 0
            End Try

        End Function


        ''' <summary>
        ''' Returns the text of the first AuditLog element in the message. If the element is absent
        ''' or has no text node, reading Value from Nothing throws. The catch then returns an empty
        ''' string, so both cases look the same to the caller.
        ''' </summary>
        Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim targetnodes As Xml.XmlNode

            Try
                targetnodes = doc.SelectSingleNode("//AuditLog/text()")
                Return targetnodes.Value
            Catch ex As Exception
                targetnodes = Nothing
                Return ""
            End Try
        End Function


        ''' <summary>
        ''' Fills the market-area fields of DeviceGeneralInfo. MarketArea and MarketArea2 are
        ''' required: if either element is missing the method returns False. Because MarketArea is
        ''' written first, a missing MarketArea2 still leaves MarketArea updated. FaxMarketArea
        ''' falls back to a fixed default, while Type8K, Type16K and Fls are optional and keep their
        ''' previous values when absent.
        ''' </summary>
        Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DataObjectV69.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim targetnodes As Xml.XmlNode

            Try
                targetnodes = doc.SelectSingleNode("//MarketArea")
                If targetnodes Is Nothing Then Return False
                ' The element check above does not cover an empty element. With no text node,
                ' Value throws and the catch returns False.
                DeviceGeneralInfo.MarketArea = doc.SelectSingleNode("//MarketArea/text()").Value

                targetnodes = doc.SelectSingleNode("//MarketArea2")
                If targetnodes Is Nothing Then Return False
                DeviceGeneralInfo.MarketArea2 = doc.SelectSingleNode("//MarketArea2/text()").Value

                targetnodes = doc.SelectSingleNode("//FaxMarketArea")
                If targetnodes Is Nothing Then
                    ' A message without FaxMarketArea sets "JP" instead of keeping the previous
                    ' value.
                    DeviceGeneralInfo.FaxMarketArea = "JP"
                Else
                    DeviceGeneralInfo.FaxMarketArea = doc.SelectSingleNode("//FaxMarketArea/text()").Value
                End If

                targetnodes = doc.SelectSingleNode("//Type8K")
                ' The empty Then branch leaves Type8K unchanged when the element is missing.
                ' Type16K and Fls below work the same way.
                If targetnodes Is Nothing Then
                Else
                    DeviceGeneralInfo.Type8K = doc.SelectSingleNode("//Type8K/text()").Value

                End If

                targetnodes = doc.SelectSingleNode("//Type16K")
                If targetnodes Is Nothing Then
                Else
                    DeviceGeneralInfo.Type16K = doc.SelectSingleNode("//Type16K/text()").Value
                End If

                targetnodes = doc.SelectSingleNode("//Fls")
                If targetnodes Is Nothing Then
                Else
                    DeviceGeneralInfo.Fls = doc.SelectSingleNode("//Fls/text()").Value
                End If

                ' True means both required market areas were found; each optional field may or may
                ' not have been written.
                Return True

            Catch ex As Exception
                targetnodes = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Copies identity fields, contacts and the device clock from the message into
        ''' DeviceGeneralInfo. ProductName, ProductID, Oem, ExternalIfMode and SerialNumber are
        ''' required, and a missing one returns False at once with the fields before it already
        ''' written; DeviceID is optional. The second half runs in its own Try, so failures in
        ''' contact or time parsing also return False, and its Finally clears the local references.
        ''' </summary>
        Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DataObjectV69.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim targetnodes As Xml.XmlNode
            Dim obj As Object
            Dim xs As Xml.Serialization.XmlSerializer

            Try
                'ProductName
                targetnodes = doc.SelectSingleNode("//ProductName")
                If targetnodes Is Nothing Then Return False
                DeviceGeneralInfo.ProductName = doc.SelectSingleNode("//ProductName/text()").Value

                'ProductID
                targetnodes = doc.SelectSingleNode("//ProductID")
                If targetnodes Is Nothing Then Return False
                DeviceGeneralInfo.ProductID = doc.SelectSingleNode("//ProductID/text()").Value

                'DeviceID
                targetnodes = doc.SelectSingleNode("//DeviceID")
                If targetnodes IsNot Nothing Then
                    ' A DeviceID element with no text sets an empty string, while a missing
                    ' DeviceID element leaves the property unchanged.
                    If doc.SelectSingleNode("//DeviceID/text()") Is Nothing Then
                        DeviceGeneralInfo.DeviceID = ""
                    Else
                        DeviceGeneralInfo.DeviceID = doc.SelectSingleNode("//DeviceID/text()").Value
                    End If
                End If

                'Oem
                targetnodes = doc.SelectSingleNode("//Oem")
                If targetnodes Is Nothing Then Return False
                DeviceGeneralInfo.Oem = doc.SelectSingleNode("//Oem/text()").Value

                'ExternalIfMode
                targetnodes = doc.SelectSingleNode("//ExternalIfMode")
                If targetnodes Is Nothing Then Return False
                DeviceGeneralInfo.ExternalIfMode = doc.SelectSingleNode("//ExternalIfMode/text()").Value

                'SerialNumber
                targetnodes = doc.SelectSingleNode("//SerialNumber")
                If targetnodes Is Nothing Then Return False
                DeviceGeneralInfo.SerialNumber = doc.SelectSingleNode("//SerialNumber/text()").Value


                ' From here on, failures are caught by the inner handler, which returns False
                ' after its Finally runs. The outer handler only sees errors from the required
                ' fields above.
                Try
                    'GeneralContact
                    targetnodes = doc.SelectSingleNode("//GeneralContact")
                    If targetnodes IsNot Nothing Then
                        ' The whole GeneralContact element, tag included, is passed to
                        ' XmlSerializer. If its shape does not match what the serializer expects
                        ' for CGeneralContact, Deserialize throws and the method returns False.
                        xs = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.DetailInfo.CGeneralContact))
                        obj = xs.Deserialize(New System.IO.StringReader(targetnodes.OuterXml))
                        ' The deserialized object replaces the previous GeneralContact instance
                        ' instead of updating its members.
                        DeviceGeneralInfo.GeneralContact = DirectCast(obj, DataObjectV69.Device.AdminSetting.DetailInfo.CGeneralContact)

                    End If

                    targetnodes = doc.SelectSingleNode("//UserContact")
                    If targetnodes IsNot Nothing Then
                        ' UserContact is read the same way and stored in the UserContanct
                        ' property.
                        xs = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.DetailInfo.CUserContanct))
                        obj = xs.Deserialize(New System.IO.StringReader(targetnodes.OuterXml))
                        DeviceGeneralInfo.UserContanct = DirectCast(obj, DataObjectV69.Device.AdminSetting.DetailInfo.CUserContanct)

                    End If

                    targetnodes = doc.SelectSingleNode("//Time")
                    If targetnodes IsNot Nothing Then
                        ' When Time is present, all six date and time parts must have text, or
                        ' reading Value from Nothing throws. The parts are written one at a time,
                        ' so a missing Minute still leaves Hour updated.
                        DeviceGeneralInfo.Time.Hour = doc.SelectSingleNode("//Time/Hour/text()").Value
                        DeviceGeneralInfo.Time.Minute = doc.SelectSingleNode("//Time/Minute/text()").Value
                        DeviceGeneralInfo.Time.Second = doc.SelectSingleNode("//Time/Second/text()").Value

                        DeviceGeneralInfo.Time.Year = doc.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = doc.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = doc.SelectSingleNode("//Time/Day/text()").Value
                        ''Time addtion
                        targetnodes = doc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                        If Not targetnodes Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.GmtDirection = targetnodes.Value
                        End If
                        targetnodes = doc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                        If Not targetnodes Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Hour = targetnodes.Value
                        End If
                        targetnodes = doc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                        If Not targetnodes Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Minute = targetnodes.Value
                        End If
                    End If

                    ' Reached only when every required field was found; contacts and Time are
                    ' written only when present.
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    ' This Finally runs on both the True and the False return of the inner block.
                    xs = Nothing
                    obj = Nothing
                    targetnodes = Nothing
                End Try

            Catch ex As Exception
                targetnodes = Nothing

                Return False
            End Try

        End Function


        ''' <summary>
        ''' Rebuilds DeviceGeneralInfo.VersionList from the VersionList/Version elements of the
        ''' message, deserializing each one with XmlSerializer. Returns False when no Version
        ''' element exists anywhere or when deserialization throws.
        ''' </summary>
        Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DataObjectV69.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim targetnodes As Xml.XmlNode
            Dim xn As Xml.XmlNodeList
            Dim copyObj As Object
            Dim ver As DataObjectV69.Device.AdminSetting.DetailInfo.CVersion
            Dim xs As Xml.Serialization.XmlSerializer
            Try
                'VersionList
                targetnodes = doc.SelectSingleNode("//Version")
                ' This check matches a Version element at any depth, while the loop below reads
                ' only Version elements whose parent is VersionList. A message whose Version
                ' elements sit elsewhere passes the check, yields an empty list and returns True.
                If targetnodes Is Nothing Then Return False


                xn = doc.SelectNodes("//VersionList/Version")
                ' The list is replaced before any element is read. A failure midway therefore
                ' leaves a list holding only the versions added before the exception.
                DeviceGeneralInfo.VersionList = Nothing
                DeviceGeneralInfo.VersionList = New DataObjectV69.Device.AdminSetting.DetailInfo.CVersionCollection
                For Each node As Xml.XmlNode In xn
                    ver = New DataObjectV69.Device.AdminSetting.DetailInfo.CVersion
                    xs = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.DetailInfo.CVersion))
                    ' Each Version element's OuterXml is parsed on its own, so every CVersion in
                    ' the list is a separate object.
                    copyObj = xs.Deserialize(New System.IO.StringReader(node.OuterXml))
                    ver = DirectCast(copyObj, DataObjectV69.Device.AdminSetting.DetailInfo.CVersion)

                    DeviceGeneralInfo.VersionList.Add(ver)
                Next
                Return True

            Catch ex As Exception
                Return False
            Finally
                ' The Finally clears these locals after either outcome.
                targetnodes = Nothing
                copyObj = Nothing
                xs = Nothing
            End Try

        End Function



        ''' <summary>
        ''' Sets Sensor.ColorSpace on DeviceDetailInfo from the first ColorSpace element. Returns
        ''' False when the element is missing, when it has no text so that Value on Nothing throws,
        ''' or when Sensor is Nothing; otherwise it returns True.
        ''' </summary>
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceDetailInfo As DataObjectV69.Device.AdminSetting.CDeviceDetailInfo) As Boolean
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim targetnodes As Xml.XmlNode

            Try
                targetnodes = doc.SelectSingleNode("//ColorSpace")
                If targetnodes Is Nothing Then Return False
                DeviceDetailInfo.Sensor.ColorSpace = doc.SelectSingleNode("//ColorSpace/text()").Value

                Return True

            Catch ex As Exception
                targetnodes = Nothing
                Return False

            End Try

        End Function

    End Class

End Namespace
