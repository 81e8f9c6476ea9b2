' Parses device reply messages, each passed in as an XML string, and copies chosen values into
' data objects the caller passes by reference. The functions return a success flag, a count or a
' string. Every function loads its own XmlDocument and queries elements by unprefixed name, mostly
' with a leading //, so the first match anywhere in the document wins. Single values are read from
' text nodes. Larger blocks, such as contacts, versions and network protocol settings, are built
' by XmlSerializer from the element's own markup. Most functions return False on a missing
' required element or an exception, and any fields assigned before the failure stay assigned.
Imports System.Xml
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting

Namespace Utility
Partial Public Class CMessageUtility


#Region "UserAuth"
    ''' <summary>
    ''' Fills the Total, Copy, Print and ScanFax counter lists of entries already held in trackLst.
    ''' htTrackList maps each TrackID string in the message to an index in trackLst. Counters whose
    ''' TrackID is not a key are skipped but still counted. For example, with three TrackCounter
    ''' elements of which two IDs are known, two entries are updated and 3 is returned. The result
    ''' is 0 when there is no TrackCounterList, when it has no TrackCounter children, or when any
    ''' exception occurs. Updates made before an exception stay in place.
    ''' </summary>
    Public Shared Function SetTrackCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef trackLst As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByVal htTrackList As Hashtable) As Integer


        Dim isHashtable As Boolean
        Dim trackListCount As Integer

        Dim xmlDoc As New XmlDocument
        ' With no resolver, external DTDs or entities named in the message are not fetched while
        ' loading.
        xmlDoc.XmlResolver = Nothing
        ' LoadXml sits outside the Try here and in every other function, so malformed XML throws
        ' to the caller instead of producing the method's failure value.
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlTCList As XmlNode

        Try
            ' Only presence is tested here. The counters are gathered again by the path below, so
            ' a TrackCounterList without TrackCounter children ends with a count of 0.
            xmlTCList = xmlDoc.SelectSingleNode("//TrackCounterList") '1
            If xmlTCList Is Nothing Then
                Return 0 'objを作れないのでnothingとしてcount=0で返す
            Else
                Dim Cnt As Integer
                Cnt = 0

                ' This path matches TrackCounter children of every TrackCounterList in the
                ' document, not only the first one found above.
                Dim xmlNodeTCList As XmlNodeList = xmlDoc.SelectNodes("//TrackCounterList/TrackCounter")

                ' Cnt counts every TrackCounter in document order and serves as an index into a node
                ' list built from the whole document. The leading // in the TrackID query
                ' searches from the document root, not from xmlTC, so Item(Cnt) pairs this counter
                ' with the Cnt-th TrackID. The TotalCounterList, CopyCounterList, PrintCounterList
                ' and ScanFaxCounterList below are read from xmlTC itself. For example, with three
                ' TrackCounter elements, the second one reads TrackID item 1.
                For Each xmlTC As XmlNode In xmlNodeTCList
                    '１対１で取得する
                    Dim TrackIDStr As String = If(xmlTC.SelectSingleNode("TrackID/text()", nsmgr) Is Nothing, "", xmlTC.SelectSingleNode("TrackID/text()", nsmgr).Value)
                    Dim intTrackID As Integer = 0
                    isHashtable = False

                    ' TrackIDStr comes from this counter's own TrackID child. When that child is
                    ' absent, the fallback string is looked up like any other key. Only a key
                    ' equal to that exact string is found.
                    isHashtable = htTrackList.Contains(TrackIDStr)

                    If isHashtable = True Then
                        ' The stored value is converted to Integer implicitly. A value that cannot
                        ' convert, or an index trackLst rejects, throws, and the Catch turns that
                        ' into a return of 0.
                        intTrackID = htTrackList.Item(TrackIDStr)
                        Dim objTC As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackCounter = trackLst(intTrackID).TrackCounter
                        ' This existence test covers only this TrackCounter. If it has a
                        ' TotalCounterList, this counter's list is cleared and rebuilt. Otherwise
                        ' its previous list is left as it was. The Copy, Print and ScanFax lists
                        ' below follow the same rule.
                        xmlTCList = xmlTC.SelectSingleNode("TotalCounterList")
                        If Not xmlTCList Is Nothing Then
                            ' The list is replaced, not merged. Entries from an earlier call are
                            ' dropped only when the message carries this list for this counter.
                            objTC.TotalCounterList = Nothing
                            objTC.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection

                            Dim xmlTCListtmp As XmlNode = xmlTCList '1
                            'ヘッダーがなくてもあるものを順番に追加する


                            Dim objTypeCntTmp As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

                            Dim cntCounterList As Integer = 0
                            ' Enumerating the list node walks its direct children. Any child
                            ' without a Type element, including whitespace or comment nodes, is
                            ' skipped. A child that has Type but no Count throws, which ends the
                            ' whole method with 0 after earlier counters were already rebuilt.
                            For Each xmlTCTypeList As XmlNode In xmlTCListtmp
                                Dim strType As XmlNode = xmlTCTypeList.SelectSingleNode("Type")
                                If strType Is Nothing Then
                                Else
                                    objTypeCntTmp = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
                                    objTypeCntTmp.CounterType = xmlTCTypeList.SelectSingleNode("Type").InnerText
                                    objTypeCntTmp.Count = xmlTCTypeList.SelectSingleNode("Count").InnerText
                                    objTC.TotalCounterList.Add(objTypeCntTmp)
                                    cntCounterList = cntCounterList + 1
                                End If

                            Next
                        End If

                        xmlTCList = xmlTC.SelectSingleNode("CopyCounterList")
                        If Not xmlTCList Is Nothing Then
                            objTC.CopyCounterList = Nothing
                            objTC.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection

                            Dim xmlTCListtmp As XmlNode = xmlTCList '1
                            'ヘッダーがなくてもあるものを順番に追加する

                            Dim objTypeCntTmp As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

                            Dim cntCounterList As Integer = 0
                            For Each xmlTCTypeList As XmlNode In xmlTCListtmp
                                Dim strType As XmlNode = xmlTCTypeList.SelectSingleNode("Type")
                                If strType Is Nothing Then
                                Else
                                    objTypeCntTmp = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
                                    objTypeCntTmp.CounterType = xmlTCTypeList.SelectSingleNode("Type").InnerText
                                    objTypeCntTmp.Count = xmlTCTypeList.SelectSingleNode("Count").InnerText
                                    objTC.CopyCounterList.Add(objTypeCntTmp)
                                    cntCounterList = cntCounterList + 1
                                End If

                            Next
                        End If

                        xmlTCList = xmlTC.SelectSingleNode("PrintCounterList")
                        If Not xmlTCList Is Nothing Then
                            objTC.PrintCounterList = Nothing
                            objTC.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection

                            Dim xmlTCListtmp As XmlNode = xmlTCList '1
                            'ヘッダーがなくてもあるものを順番に追加する

                            Dim objTypeCntTmp As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

                            Dim cntCounterList As Integer = 0
                            For Each xmlTCTypeList As XmlNode In xmlTCListtmp
                                Dim strType As XmlNode = xmlTCTypeList.SelectSingleNode("Type")
                                If strType Is Nothing Then
                                Else
                                    objTypeCntTmp = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
                                    objTypeCntTmp.CounterType = xmlTCTypeList.SelectSingleNode("Type").InnerText
                                    objTypeCntTmp.Count = xmlTCTypeList.SelectSingleNode("Count").InnerText
                                    objTC.PrintCounterList.Add(objTypeCntTmp)
                                    cntCounterList = cntCounterList + 1
                                End If

                            Next
                        End If

                        xmlTCList = xmlTC.SelectSingleNode("ScanFaxCounterList")
                        If Not xmlTCList Is Nothing Then
                            objTC.ScanFaxCounterList = Nothing
                            objTC.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection

                            Dim xmlTCListtmp As XmlNode = xmlTCList '1
                            'ヘッダーがなくてもあるものを順番に追加する

                            Dim objTypeCntTmp As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

                            Dim cntCounterList As Integer = 0
                            For Each xmlTCTypeList As XmlNode In xmlTCListtmp
                                Dim strType As XmlNode = xmlTCTypeList.SelectSingleNode("Type")
                                If strType Is Nothing Then
                                Else
                                    objTypeCntTmp = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
                                    objTypeCntTmp.CounterType = xmlTCTypeList.SelectSingleNode("Type").InnerText
                                    objTypeCntTmp.Count = xmlTCTypeList.SelectSingleNode("Count").InnerText
                                    objTC.ScanFaxCounterList.Add(objTypeCntTmp)
                                    cntCounterList = cntCounterList + 1
                                End If

                            Next
                        End If

                        objTC = Nothing

                    End If

                    Cnt = Cnt + 1
                Next

                ' Every TrackCounter element is counted, matched or not, so this can exceed the
                ' number of trackLst entries actually updated.
                trackListCount = xmlNodeTCList.Count
            End If

        Catch ex As Exception
            xmlTCList = Nothing
            Return 0
        End Try
        Return trackListCount
    End Function
#End Region


#Region "LogList"
    ''' <summary>
    ''' Returns the text of the first AuditLog element anywhere in the message. A missing element
    ''' and an element with no text child both make SelectSingleNode return Nothing, and reading
    ''' Value then throws. Either case therefore yields an empty string.
    ''' </summary>
    Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim result As String
        Dim xmlTC As XmlNode
        Try
            xmlTC = xmlDoc.SelectSingleNode("//AuditLog/text()")
            result = xmlTC.Value
        Catch ex As Exception
            xmlTC = Nothing
            Return ""
        End Try

        Return result
    End Function

#End Region

#Region "DeviceInfo"
    ''' <summary>
    ''' Requires a MarketArea element and returns False without touching DeviceGeneralInfo when it
    ''' is absent. FaxMarketArea falls back to "JP" when missing. Type8K, Type16K and Fls keep their
    ''' previous values when missing. An element that is present but empty has no text node, so
    ''' reading Value throws and the method returns False, keeping the fields set so far.
    ''' </summary>
    Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlErrorXML As XmlNode
        Try
            'check if exists
            xmlErrorXML = xmlDoc.SelectSingleNode("//MarketArea")
            If xmlErrorXML Is Nothing Then
                Return False
            End If

            DeviceGeneralInfo.MarketArea = xmlDoc.SelectSingleNode("//MarketArea/text()").Value

            xmlErrorXML = xmlDoc.SelectSingleNode("//FaxMarketArea")
            If xmlErrorXML Is Nothing Then
                DeviceGeneralInfo.FaxMarketArea = "JP"
            Else
                DeviceGeneralInfo.FaxMarketArea = xmlDoc.SelectSingleNode("//FaxMarketArea/text()").Value
            End If

            xmlErrorXML = xmlDoc.SelectSingleNode("//Type8K")
            If xmlErrorXML Is Nothing Then

            Else
                DeviceGeneralInfo.Type8K = xmlDoc.SelectSingleNode("//Type8K/text()").Value
            End If
            xmlErrorXML = xmlDoc.SelectSingleNode("//Type16K")
            If xmlErrorXML Is Nothing Then

            Else
                DeviceGeneralInfo.Type16K = xmlDoc.SelectSingleNode("//Type16K/text()").Value
            End If
            xmlErrorXML = xmlDoc.SelectSingleNode("//Fls")
            If xmlErrorXML Is Nothing Then

            Else
                DeviceGeneralInfo.Fls = xmlDoc.SelectSingleNode("//Fls/text()").Value
            End If

            Return True
        Catch ex As Exception
            xmlErrorXML = Nothing
        End Try
        ' Reached only through the Catch, since every path through the Try returns.
        Return False
    End Function

    ''' <summary>
    ''' Copies product identity, contact blocks and the device clock into DeviceGeneralInfo.
    ''' ProductName, ProductID, Oem, ExternalIfMode and SerialNumber are required and are checked in
    ''' that order. A missing one returns False with the earlier ones already assigned. DeviceID is
    ''' optional; when its element exists but has no text, it becomes an empty string.
    ''' </summary>
    Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

        Dim ret As Object
        Dim oSerializer As Serialization.XmlSerializer

        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlErrorXML As XmlNode
        Try

            'check if exists
            xmlErrorXML = xmlDoc.SelectSingleNode("//ProductName")
            If xmlErrorXML Is Nothing Then
                Return False
            End If
            DeviceGeneralInfo.ProductName = xmlDoc.SelectSingleNode("//ProductName/text()").Value

            xmlErrorXML = xmlDoc.SelectSingleNode("//ProductID")
            If xmlErrorXML Is Nothing Then
                Return False
            End If
            DeviceGeneralInfo.ProductID = xmlDoc.SelectSingleNode("//ProductID/text()").Value

            xmlErrorXML = xmlDoc.SelectSingleNode("//DeviceID")
            If Not xmlErrorXML Is Nothing Then
                If xmlDoc.SelectSingleNode("//DeviceID/text()") Is Nothing Then
                    DeviceGeneralInfo.DeviceID = ""
                Else
                    DeviceGeneralInfo.DeviceID = xmlDoc.SelectSingleNode("//DeviceID/text()").Value
                End If

            End If

            xmlErrorXML = xmlDoc.SelectSingleNode("//Oem")
            If xmlErrorXML Is Nothing Then
                Return False
            End If
            DeviceGeneralInfo.Oem = xmlDoc.SelectSingleNode("//Oem/text()").Value

            xmlErrorXML = xmlDoc.SelectSingleNode("//ExternalIfMode")
            If xmlErrorXML Is Nothing Then
                Return False
            End If
            DeviceGeneralInfo.ExternalIfMode = xmlDoc.SelectSingleNode("//ExternalIfMode/text()").Value


            xmlErrorXML = xmlDoc.SelectSingleNode("//SerialNumber")
            If xmlErrorXML Is Nothing Then
                Return False
            End If
            DeviceGeneralInfo.SerialNumber = xmlDoc.SelectSingleNode("//SerialNumber/text()").Value

            ' Errors in the optional blocks below are caught by this inner handler. It returns
            ' False after all required fields have already been set.
            Try
                xmlErrorXML = xmlDoc.SelectSingleNode("//GeneralContact")
                If Not xmlErrorXML Is Nothing Then
                    oSerializer = New Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CGeneralContact))
                    ' The serializer reads the element's markup as a standalone document. Its root
                    ' must be one the CGeneralContact serialization accepts, or Deserialize throws
                    ' and the method returns False.
                    ret = oSerializer.Deserialize(New StringReader(xmlErrorXML.OuterXml))
                    DeviceGeneralInfo.GeneralContact = CType(ret, DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CGeneralContact)
                End If


                xmlErrorXML = xmlDoc.SelectSingleNode("//UserContact")
                If Not xmlErrorXML Is Nothing Then
                    ' Same approach as the general contact, targeting the CUserContanct type and
                    ' the UserContanct property.
                    oSerializer = New Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CUserContanct))
                    ret = oSerializer.Deserialize(New StringReader(xmlErrorXML.OuterXml))
                    DeviceGeneralInfo.UserContanct = CType(ret, DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CUserContanct)
                End If

                xmlErrorXML = xmlDoc.SelectSingleNode("//Time")
                If Not xmlErrorXML Is Nothing Then
                    ' Once a Time element exists, all six parts from Hour through Day must have
                    ' text, and DeviceGeneralInfo.Time must already be an object. Otherwise the
                    ' assignment throws and the method returns False, keeping the parts already
                    ' set.
                    DeviceGeneralInfo.Time.Hour = xmlDoc.SelectSingleNode("//Time/Hour/text()").Value
                    DeviceGeneralInfo.Time.Minute = xmlDoc.SelectSingleNode("//Time/Minute/text()").Value
                    DeviceGeneralInfo.Time.Second = xmlDoc.SelectSingleNode("//Time/Second/text()").Value
                    DeviceGeneralInfo.Time.Year = xmlDoc.SelectSingleNode("//Time/Year/text()").Value
                    DeviceGeneralInfo.Time.Month = xmlDoc.SelectSingleNode("//Time/Month/text()").Value
                    DeviceGeneralInfo.Time.Day = xmlDoc.SelectSingleNode("//Time/Day/text()").Value

                    ' Each TimeZone2 part is assigned only when its text exists and otherwise
                    ' keeps its previous value. Time.TimeZone2 must already be an object for these
                    ' assignments.
                    xmlErrorXML = xmlDoc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                    If Not xmlErrorXML Is Nothing Then
                        DeviceGeneralInfo.Time.TimeZone2.GmtDirection = xmlErrorXML.Value
                    End If
                    xmlErrorXML = xmlDoc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                    If Not xmlErrorXML Is Nothing Then
                        DeviceGeneralInfo.Time.TimeZone2.Hour = xmlErrorXML.Value
                    End If
                    xmlErrorXML = xmlDoc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                    If Not xmlErrorXML Is Nothing Then
                        DeviceGeneralInfo.Time.TimeZone2.Minute = xmlErrorXML.Value
                    End If


                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                oSerializer = Nothing
                ret = Nothing
                xmlErrorXML = Nothing
            End Try

        Catch ex As Exception
            xmlErrorXML = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds DeviceGeneralInfo.VersionList from every Version element under a VersionList. The
    ''' presence test accepts a Version element anywhere, so a Version outside any VersionList gives
    ''' True with an empty list. The old list is replaced before any element is deserialized. A
    ''' failure part-way returns False and leaves a list holding only the versions read so far.
    ''' </summary>
    Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

        Dim ret As Object
        Dim oSerializer As Serialization.XmlSerializer

        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlErrorXML As XmlNode
        Try

            'check if exists
            xmlErrorXML = xmlDoc.SelectSingleNode("//Version")
            If xmlErrorXML Is Nothing Then
                Return False
            End If
            Dim xmlVersionList As XmlNodeList = xmlDoc.SelectNodes("//VersionList/Version")

            DeviceGeneralInfo.VersionList = Nothing
            DeviceGeneralInfo.VersionList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CVersionCollection
            Dim objVersion As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CVersion

            For Each xmlVersion As XmlNode In xmlVersionList
                objVersion = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CVersion
                ' A new serializer is built on each pass, and each Version element is deserialized
                ' from its own markup into a CVersion.
                oSerializer = New Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CVersion))
                ret = oSerializer.Deserialize(New StringReader(xmlVersion.OuterXml))
                objVersion = CType(ret, DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.CVersion)
                DeviceGeneralInfo.VersionList.Add(objVersion)
            Next

            Return True
        Catch ex As Exception
            Return False
        Finally
            xmlErrorXML = Nothing
            ret = Nothing
            oSerializer = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Sets Sensor.ColorSpace from the first ColorSpace element. Returns False when that element is
    ''' missing, and also when it is empty or DeviceDetailInfo.Sensor is Nothing, because those
    ''' cases throw before the assignment.
    ''' </summary>
    Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceDetailInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.CDeviceDetailInfo) As Boolean

        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlErrorXML As XmlNode
        Try
            'check if exists
            xmlErrorXML = xmlDoc.SelectSingleNode("//ColorSpace")
            If xmlErrorXML Is Nothing Then
                Return False
            End If

            DeviceDetailInfo.Sensor.ColorSpace = xmlDoc.SelectSingleNode("//ColorSpace/text()").Value

            Return True
        Catch ex As Exception
            xmlErrorXML = Nothing
            Return False
        End Try

    End Function
#End Region

#Region "Network"

    ''' <summary>
    ''' Copies WebDAV settings from the first WebDavSetting element, searching only its descendants.
    ''' WebDav and its Proxy and VerificationStrength members must already be objects.
    ''' CertificationCharSet and TimeOut are assigned through isNullStr whenever the method gets
    ''' that far, even if their elements are absent. Each Proxy, ChunkSend and VerificationStrength
    ''' field is assigned only when its text exists, and otherwise keeps its old value.
    ''' </summary>
    Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlErrorXML As XmlNode
        Try

            'check if exists
            xmlErrorXML = xmlDoc.SelectSingleNode("//WebDavSetting")
            If xmlErrorXML Is Nothing Then
                Return False
            End If

            ' Value is read directly, so a WebDavSetting without Enable text throws and returns
            ' False before any other WebDav field changes.
            DeviceNetworkSetting.WebDav.Enable = xmlErrorXML.SelectSingleNode(".//Enable/text()").Value

            DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(xmlErrorXML.SelectSingleNode(".//CertificationCharSet/text()"))
            DeviceNetworkSetting.WebDav.TimeOut = isNullStr(xmlErrorXML.SelectSingleNode(".//TimeOut/text()"))

            ' These paths are read under WebDavSetting only.
            If xmlErrorXML.SelectSingleNode(".//Proxy/Password/text()") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(xmlErrorXML.SelectSingleNode(".//Proxy/Password/text()"))
            End If
            If xmlErrorXML.SelectSingleNode(".//Proxy/PasswordEnable/text()") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(xmlErrorXML.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
            End If
            If xmlErrorXML.SelectSingleNode(".//Proxy/PortNo/text()") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(xmlErrorXML.SelectSingleNode(".//Proxy/PortNo/text()"))
            End If
            If xmlErrorXML.SelectSingleNode(".//Proxy/ServerAddress/text()") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(xmlErrorXML.SelectSingleNode(".//Proxy/ServerAddress/text()"))
            End If
            If xmlErrorXML.SelectSingleNode(".//Proxy/UserName/text()") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(xmlErrorXML.SelectSingleNode(".//Proxy/UserName/text()"))
            End If


            ' ChunkSend follows the same presence rule as the Proxy fields, so an older value
            ' survives a message without it.
            If xmlErrorXML.SelectSingleNode(".//ChunkSend/text()") IsNot Nothing Then
                '対応ファーム情報がないが、とりあえず入れておく
                DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(xmlErrorXML.SelectSingleNode(".//ChunkSend/text()"))
            End If
            If xmlErrorXML.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = isNullStr(xmlErrorXML.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))
            End If
            If xmlErrorXML.SelectSingleNode(".//VerificationStrength/CN/text()") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(xmlErrorXML.SelectSingleNode(".//VerificationStrength/CN/text()"))
            End If
            If xmlErrorXML.SelectSingleNode(".//VerificationStrength/KeyDirections/text()") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = isNullStr(xmlErrorXML.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
            End If
            If xmlErrorXML.SelectSingleNode(".//VerificationStrength/Chain/text()") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(xmlErrorXML.SelectSingleNode(".//VerificationStrength/Chain/text()"))
            End If
            If xmlErrorXML.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = isNullStr(xmlErrorXML.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
            End If

            Return True
        Catch ex As Exception
            xmlErrorXML = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Replaces DeviceNetworkSetting.AppleTalk with an object deserialized from the first AppleTalk
    ''' element. There is no exception handling here. A missing element leaves xmlErrorXML as
    ''' Nothing, and reading OuterXml throws to the caller, as does a serializer error. False is
    ''' returned only when Deserialize yields Nothing.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Appletalk(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlErrorXML As XmlNode = xmlDoc.SelectSingleNode("//AppleTalk")
        ' The CAppleTalk type decides which root element name and child mappings the serializer
        ' accepts; markup it cannot map raises an exception from Deserialize.
        Dim oSerializer As New Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CAppleTalk))
        Dim ret As Object = oSerializer.Deserialize(New StringReader(xmlErrorXML.OuterXml))

        If Nothing IsNot ret Then
            DeviceNetworkSetting.AppleTalk = CType(ret, DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CAppleTalk)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same pattern as the AppleTalk setter, for the Bonjour element and property. The whole
    ''' sub-object is replaced rather than merged, and a missing element throws to the caller.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlErrorXML As XmlNode = xmlDoc.SelectSingleNode("//Bonjour")
        Dim oSerializer As New Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CBonjour))
        Dim ret As Object = oSerializer.Deserialize(New StringReader(xmlErrorXML.OuterXml))

        If Nothing IsNot ret Then
            DeviceNetworkSetting.Bonjour = CType(ret, DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CBonjour)
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' Reads the element named Filtering but stores the result in the IPFiltering property as a
    ''' CIPFiltering. As with the other network setters, a missing element or serializer error
    ''' throws to the caller.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlErrorXML As XmlNode = xmlDoc.SelectSingleNode("//Filtering")
        Dim oSerializer As New Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering))
        Dim ret As Object = oSerializer.Deserialize(New StringReader(xmlErrorXML.OuterXml))


        If Nothing IsNot ret Then
            DeviceNetworkSetting.IPFiltering = CType(ret, DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Replaces DeviceNetworkSetting.FtpClient from the first FtpClient element; the path matches
    ''' that name exactly, so it never picks up the Ftpd element read by the next function.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlErrorXML As XmlNode = xmlDoc.SelectSingleNode("//FtpClient")
        Dim oSerializer As New Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CFtpClient))
        Dim ret As Object = oSerializer.Deserialize(New StringReader(xmlErrorXML.OuterXml))

        If Nothing IsNot ret Then
            DeviceNetworkSetting.FtpClient = CType(ret, DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CFtpClient)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Replaces DeviceNetworkSetting.Ftpd from the first Ftpd element, with the same
    ''' throw-on-missing behaviour as the other network setters.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlErrorXML As XmlNode = xmlDoc.SelectSingleNode("//Ftpd")
        Dim oSerializer As New Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CFtpd))
        Dim ret As Object = oSerializer.Deserialize(New StringReader(xmlErrorXML.OuterXml))

        If Nothing IsNot ret Then
            DeviceNetworkSetting.Ftpd = CType(ret, DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CFtpd)
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Replaces DeviceNetworkSetting.Ipp from the first Ipp element. A missing element or
    ''' unreadable markup throws to the caller rather than returning False.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlErrorXML As XmlNode = xmlDoc.SelectSingleNode("//Ipp")
        Dim oSerializer As New Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIpp))
        Dim ret As Object = oSerializer.Deserialize(New StringReader(xmlErrorXML.OuterXml))

        If Nothing IsNot ret Then
            DeviceNetworkSetting.Ipp = CType(ret, DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIpp)
            Return True
        End If
        Return False
    End Function

#End Region

End Class
End Namespace
