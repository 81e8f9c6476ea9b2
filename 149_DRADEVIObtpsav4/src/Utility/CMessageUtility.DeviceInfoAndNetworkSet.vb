' Parses device response XML strings and copies the values it finds into the data objects the
' caller passes in: track counters, an audit-log status string, general device info, the version
' list, the sensor color space and several network settings. Each method loads its own
' XmlDocument, finds elements by name anywhere in it with "//" paths, and writes only the
' properties whose elements it finds. The methods share no state and need no call order. Lookup
' failures inside a Try become 0, "" or False, and properties already written stay written.
' Malformed XML from LoadXml, and every failure in the network-setting deserializers, reach the
' caller.
Namespace Utility
    Partial Public Class CMessageUtility


#Region "Public Method"

        ''' <summary>
        ''' トラックマネージメントデータの設定
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="trackLst">trackLst</param>
        ''' <param name="htTrackList">再構築したhash</param>
        ''' <returns>Integer</returns>
        ''' <remarks></remarks>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef trackLst As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal htTrackList As Hashtable) As Integer
            Dim xmlDoc As New System.Xml.XmlDocument()
            ' Clearing the resolver keeps the load from fetching external DTDs or entities named
            ' in the message.
            xmlDoc.XmlResolver = Nothing
            ' LoadXml runs before the Try, so malformed XML raises an XmlException to the caller
            ' instead of returning 0.
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            ' The paths in this method carry no prefix, so they match elements that are in no
            ' namespace; the "m" binding is not used by them.
            namespaceManager.AddNamespace("m", MessageNamespace)

            'TrackCounterListノードを取得します。
            Dim node As System.Xml.XmlNode

            Try
                ' The first TrackCounterList anywhere in the document acts only as a gate. If
                ' there is none, the method returns 0 and trackLst is not touched.
                node = xmlDoc.SelectSingleNode("//TrackCounterList")

                If node Is Nothing Then
                    Return 0
                End If

                Dim intTrackListIndex As Integer = 0
                Dim syaIndex As Integer

                ' This path collects the TrackCounter children of every TrackCounterList in the
                ' document, in document order, not only those of the list found above.
                Dim nodes As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//TrackCounterList/TrackCounter")
                For Each trackXml As System.Xml.XmlNode In nodes

                    ' The path is relative, so trackXml reads only its own TrackID. A TrackCounter
                    ' without TrackID text gives "" and is skipped.
                    Dim TrackID As String = If(trackXml.SelectSingleNode("TrackID/text()", namespaceManager) Is Nothing, "", trackXml.SelectSingleNode("TrackID/text()", namespaceManager).Value)
                    Dim bolExist As Boolean = False

                    ' htTrackList maps a TrackID to the position of its CTrackInfo in trackLst.
                    ' IDs absent from the table are passed over without error. For example, with
                    ' TrackIDs A and B and only A mapped to 2, only item 2 is updated, yet the
                    ' result is still 2.
                    bolExist = htTrackList.Contains(TrackID)

                    If bolExist Then
                        Dim tmpIndex As Integer = htTrackList.Item(TrackID)

                        Dim wkCounter As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                        ' The four counter lists below are written through the TrackCounter of the
                        ' trackLst entry at the looked-up position.
                        wkCounter = DirectCast(trackLst.Item(tmpIndex), DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo).TrackCounter

                        Dim typeCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

                        ''1)TotalCounterListノードを取得します。
                        node = trackXml.SelectSingleNode("TotalCounterList")
                        ' The presence test looks only inside trackXml. When this TrackCounter does not
                        ' have the list, the existing list on the object is left as it was.
                        If node IsNot Nothing Then

                            '総合
                            wkCounter.TotalCounterList = Nothing
                            ' The list is replaced rather than merged. Counters held before the
                            ' call are dropped whenever the XML carries this list, even if the new
                            ' list ends up empty.
                            wkCounter.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()

                            ' The TotalCounterList is taken from this TrackCounter.
                            Dim syaTrackCounterNode As System.Xml.XmlNode = trackXml.SelectSingleNode("TotalCounterList")

                            syaIndex = 0
                            ' Enumerating the node walks its child nodes, and each child that has
                            ' a Type element becomes one CTypeCounter. For example, children (Type
                            ' X, Count 5) and (no Type) give a one-entry list holding X with 5.
                            For Each syaTrackCounterXml As System.Xml.XmlNode In syaTrackCounterNode

                                If syaTrackCounterXml.SelectSingleNode("Type") Is Nothing Then
                                    'TypeCounter無し
                                Else

                                    typeCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()
                                    typeCounterInfo.CounterType = syaTrackCounterXml.SelectSingleNode("Type").InnerText
                                    ' A child that has Type but no Count element throws here. The
                                    ' Catch then makes the method return 0, while the tracks and
                                    ' lists filled before this point keep their new values.
                                    typeCounterInfo.Count = syaTrackCounterXml.SelectSingleNode("Count").InnerText

                                    wkCounter.TotalCounterList.Add(typeCounterInfo)
                                    syaIndex += 1
                                End If
                            Next

                        End If

                        ''2)CopyCounterListノードを取得します。
                        node = trackXml.SelectSingleNode("CopyCounterList")
                        If node IsNot Nothing Then

                            'コピー
                            wkCounter.CopyCounterList = Nothing
                            ' Copy counters follow the same replace-then-fill rule as the total
                            ' counters: present means rebuilt, absent means left as it was.
                            wkCounter.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()

                            Dim syaTrackCounterNode As System.Xml.XmlNode = trackXml.SelectSingleNode("CopyCounterList")

                            syaIndex = 0
                            For Each syaTrackCounterXml As System.Xml.XmlNode In syaTrackCounterNode

                                If syaTrackCounterXml.SelectSingleNode("Type") Is Nothing Then
                                    'TypeCounter無し
                                Else

                                    typeCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()
                                    typeCounterInfo.CounterType = syaTrackCounterXml.SelectSingleNode("Type").InnerText
                                    typeCounterInfo.Count = syaTrackCounterXml.SelectSingleNode("Count").InnerText

                                    wkCounter.CopyCounterList.Add(typeCounterInfo)
                                    syaIndex += 1
                                End If
                            Next

                        End If

                        ''3)PrintCounterListノードを取得します。
                        node = trackXml.SelectSingleNode("PrintCounterList")
                        If node IsNot Nothing Then

                            'プリント
                            wkCounter.PrintCounterList = Nothing
                            ' Print counters are rebuilt the same way; an exception in the total
                            ' or copy list of this track stops before this list is reached.
                            wkCounter.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()

                            Dim syaTrackCounterNode As System.Xml.XmlNode = trackXml.SelectSingleNode("PrintCounterList")

                            syaIndex = 0
                            For Each syaTrackCounterXml As System.Xml.XmlNode In syaTrackCounterNode

                                If syaTrackCounterXml.SelectSingleNode("Type") Is Nothing Then
                                    'TypeCounter無し
                                Else

                                    typeCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()
                                    typeCounterInfo.CounterType = syaTrackCounterXml.SelectSingleNode("Type").InnerText
                                    typeCounterInfo.Count = syaTrackCounterXml.SelectSingleNode("Count").InnerText

                                    wkCounter.PrintCounterList.Add(typeCounterInfo)
                                    syaIndex += 1
                                End If
                            Next

                        End If

                        ''4)ScanFaxCounterListノードを取得します。
                        node = trackXml.SelectSingleNode("ScanFaxCounterList")
                        If node IsNot Nothing Then

                            'スキャン・FAX
                            wkCounter.ScanFaxCounterList = Nothing
                            ' Scan/fax counters are filled last for each track, so a failure in
                            ' any earlier list of the same track leaves this list unchanged.
                            wkCounter.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()

                            Dim syaTrackCounterNode As System.Xml.XmlNode = trackXml.SelectSingleNode("ScanFaxCounterList")

                            syaIndex = 0
                            For Each syaTrackCounterXml As System.Xml.XmlNode In syaTrackCounterNode

                                If syaTrackCounterXml.SelectSingleNode("Type") Is Nothing Then
                                    'TypeCounter無し
                                Else

                                    typeCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()
                                    typeCounterInfo.CounterType = syaTrackCounterXml.SelectSingleNode("Type").InnerText
                                    typeCounterInfo.Count = syaTrackCounterXml.SelectSingleNode("Count").InnerText

                                    wkCounter.ScanFaxCounterList.Add(typeCounterInfo)
                                    syaIndex += 1
                                End If
                            Next

                        End If

                        ' Only the local variable is cleared here; nothing in trackLst is reset by
                        ' it.
                        wkCounter = Nothing

                    End If

                    intTrackListIndex += 1
                Next

                ' The result counts every TrackCounter element found, matched in htTrackList or
                ' not. It is not the number of tracks updated.
                Return nodes.Count

            Catch ex As Exception
                node = Nothing
            End Try

            ' Any caught failure ends here with 0, the same value as a message without
            ' TrackCounterList. Updates already made before the failure are not undone.
            Return 0
        End Function

        ''' <summary>
        ''' ステータスの取得
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Shared Function GetLosStatus( _
                ByVal xmlMessage As String, _
                ByVal MessageNamespace As String _
                ) As String

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            ' As in every method here, malformed XML throws from LoadXml outside the Try and
            ' reaches the caller rather than producing "".
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            'AuditLogノードを取得します。
            Dim node As System.Xml.XmlNode

            Try
                ' This reads the first text node of the first AuditLog element anywhere. A missing
                ' AuditLog, or one with no text, leaves node as Nothing, so reading Value throws
                ' and the Catch returns "".
                node = xmlDoc.SelectSingleNode("//AuditLog/text()")
                Return node.Value
            Catch ex As Exception
                node = Nothing
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' 機種地域の設定
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="DeviceGeneralInfo">DeviceGeneralInfo</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetMarketArea(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim node As System.Xml.XmlNode

            Try
                ' MarketArea and MarketArea2 are required. A missing MarketArea returns False
                ' before anything is written to DeviceGeneralInfo.
                node = xmlDoc.SelectSingleNode("//MarketArea")
                If node Is Nothing Then
                    Return False
                End If

                ' An empty MarketArea element has no text node, so Value is read from Nothing,
                ' which throws, and the Catch returns False.
                DeviceGeneralInfo.MarketArea = xmlDoc.SelectSingleNode("//MarketArea/text()").Value

                ' This check runs after MarketArea is stored, so a missing MarketArea2 returns
                ' False with MarketArea already changed.
                node = xmlDoc.SelectSingleNode("//MarketArea2")
                If node Is Nothing Then
                    Return False
                End If

                DeviceGeneralInfo.MarketArea2 = xmlDoc.SelectSingleNode("//MarketArea2/text()").Value

                node = xmlDoc.SelectSingleNode("//FaxMarketArea")
                ' An absent FaxMarketArea falls back to "JP". An element that is present but empty
                ' instead throws on the read below and makes the method return False.
                If node Is Nothing Then
                    DeviceGeneralInfo.FaxMarketArea = "JP"
                Else
                    DeviceGeneralInfo.FaxMarketArea = xmlDoc.SelectSingleNode("//FaxMarketArea/text()").Value
                End If

                ' Type8K, Type16K and Fls are optional. When an element is absent, the existing
                ' property value is kept; when it is present but empty, the read throws and the
                ' result is False.
                node = xmlDoc.SelectSingleNode("//Type8K")
                If node Is Nothing Then
                Else
                    DeviceGeneralInfo.Type8K = xmlDoc.SelectSingleNode("//Type8K/text()").Value
                End If

                node = xmlDoc.SelectSingleNode("//Type16K")
                If node Is Nothing Then
                Else
                    DeviceGeneralInfo.Type16K = xmlDoc.SelectSingleNode("//Type16K/text()").Value
                End If


                node = xmlDoc.SelectSingleNode("//Fls")
                If node Is Nothing Then
                Else
                    DeviceGeneralInfo.Fls = xmlDoc.SelectSingleNode("//Fls/text()").Value
                End If

                ' True means both required areas were read. The optional fields hold either the
                ' message values or their earlier values.
                Return True

            Catch ex As Exception
                node = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' 機種名の設定
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="DeviceGeneralInfo">DeviceGeneralInfo</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetProductName(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim node As System.Xml.XmlNode

            Try
                ' Required elements are checked in the order ProductName, ProductID, Oem,
                ' ExternalIfMode, SerialNumber. The first missing one returns False and keeps the
                ' properties set before it. For example, a message without Oem still updates
                ' ProductName, ProductID and DeviceID.
                node = xmlDoc.SelectSingleNode("//ProductName")
                If node Is Nothing Then
                    Return False
                End If


                DeviceGeneralInfo.ProductName = xmlDoc.SelectSingleNode("//ProductName/text()").Value

                node = xmlDoc.SelectSingleNode("//ProductID")
                If node Is Nothing Then
                    Return False
                End If

                DeviceGeneralInfo.ProductID = xmlDoc.SelectSingleNode("//ProductID/text()").Value

                'IQ-MMでは無い場合もあるので0件は許容
                node = xmlDoc.SelectSingleNode("//DeviceID")
                If node Is Nothing Then
                Else
                    ' An empty DeviceID element stores "" instead of throwing, unlike the required
                    ' fields, whose empty elements make the outer Catch return False.
                    If xmlDoc.SelectSingleNode("//DeviceID/text()") Is Nothing Then
                        DeviceGeneralInfo.DeviceID = ""
                    Else
                        DeviceGeneralInfo.DeviceID = xmlDoc.SelectSingleNode("//DeviceID/text()").Value
                    End If
                End If

                node = xmlDoc.SelectSingleNode("//Oem")
                If node Is Nothing Then
                    Return False
                End If

                DeviceGeneralInfo.Oem = xmlDoc.SelectSingleNode("//Oem/text()").Value

                node = xmlDoc.SelectSingleNode("//ExternalIfMode")
                If node Is Nothing Then
                    Return False
                End If

                DeviceGeneralInfo.ExternalIfMode = xmlDoc.SelectSingleNode("//ExternalIfMode/text()").Value

                node = xmlDoc.SelectSingleNode("//SerialNumber")
                If node Is Nothing Then
                    Return False
                End If

                DeviceGeneralInfo.SerialNumber = xmlDoc.SelectSingleNode("//SerialNumber/text()").Value
                ' ================================= 2014/04/02 ADD CPoint ↑ ===============================
                ' =Start 2016/06/09 PSA独自通信追加対応 ADD ============================================
                Dim obj As Object
                Dim serialize As System.Xml.Serialization.XmlSerializer
                ' The inner Try covers the optional contact and time blocks. Its Catch returns
                ' False after every required field has already been stored, and its Finally only
                ' clears the locals.
                Try
                    node = xmlDoc.SelectSingleNode("//GeneralContact")
                    If Not node Is Nothing Then
                        ' The serializer builds the object from the element's own markup. The
                        ' element's name and namespace must match the root the serializer expects
                        ' for this type, or Deserialize throws and the method returns False.
                        serialize = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.CGeneralContact))
                        obj = serialize.Deserialize(New System.IO.StringReader(node.OuterXml))

                        DeviceGeneralInfo.GeneralContact = obj
                    End If

                    node = xmlDoc.SelectSingleNode("//UserContact")
                    If Not node Is Nothing Then
                        ' This block is deserialized the same way as GeneralContact and
                        ' independently of it, so either contact block may appear alone.
                        serialize = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.CUserContanct))
                        obj = serialize.Deserialize(New System.IO.StringReader(node.OuterXml))

                        DeviceGeneralInfo.UserContanct = obj
                    End If

                    node = xmlDoc.SelectSingleNode("//Time")
                    If Not node Is Nothing Then

                        'ID_1221235
                        DeviceGeneralInfo.Time.Hour = xmlDoc.SelectSingleNode("//Time/Hour/text()").Value
                        ' Once a Time element exists, its Hour, Minute, Second, Year, Month and
                        ' Day are all required; a missing one throws and returns False. These
                        ' paths restart at the document root, so they read the first matching Time
                        ' anywhere. The Time object on DeviceGeneralInfo must already exist.
                        DeviceGeneralInfo.Time.Minute = xmlDoc.SelectSingleNode("//Time/Minute/text()").Value
                        DeviceGeneralInfo.Time.Second = xmlDoc.SelectSingleNode("//Time/Second/text()").Value
                        DeviceGeneralInfo.Time.Year = xmlDoc.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = xmlDoc.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = xmlDoc.SelectSingleNode("//Time/Day/text()").Value

                        ' The TimeZone2 fields are optional one by one. Each missing field keeps
                        ' its old value, and TimeZone2 itself must already exist on Time.
                        node = xmlDoc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                        If Not node Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.GmtDirection = node.Value
                        End If

                        node = xmlDoc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                        If Not node Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Hour = node.Value
                        End If

                        node = xmlDoc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                        If Not node Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Minute = node.Value
                        End If
                    End If
                    ' True here means every required field was read. Contact and time blocks
                    ' absent from the message leave their properties unchanged.
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    serialize = Nothing
                    obj = Nothing
                    node = Nothing
                End Try
                ' =End 2016/06/09 ==============================================================================
            Catch ex As Exception
                ' Only failures before the inner Try reach this Catch, for example an empty
                ' required element whose text node is missing.
                node = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Ver情報の設定
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="DeviceGeneralInfo">DeviceGeneralInfo</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetFwVersion(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean
            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim node As System.Xml.XmlNode
            Dim obj As Object
            Dim serialize As System.Xml.Serialization.XmlSerializer
            Try
                'MFPからVer情報が取得できない可能性もある
                node = xmlDoc.SelectSingleNode("//Version")
                If node Is Nothing Then
                    Return False
                End If

                Dim verObj As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.CVersion

                ' Only Version elements directly under a VersionList are collected. A Version
                ' found elsewhere passes the gate but gives an empty list and a True result.
                Dim nodes As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//VersionList/Version")
                DeviceGeneralInfo.VersionList = Nothing
                ' From here on, VersionList is rebuilt from scratch, so an earlier list is
                ' discarded even if no entry follows.
                DeviceGeneralInfo.VersionList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.CVersionCollection()

                For Each verXml As System.Xml.XmlNode In nodes
                    verObj = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.CVersion()

                    serialize = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.CVersion))
                    ' Each Version is deserialized from its own OuterXml with a serializer built
                    ' for that iteration. An element that does not fit CVersion throws, and the
                    ' method returns False.
                    obj = serialize.Deserialize(New System.IO.StringReader(verXml.OuterXml))

                    verObj = obj

                    ' Entries are added in document order. A failure partway keeps the entries
                    ' already added; for example, three Versions with the second malformed leave
                    ' one entry and return False.
                    DeviceGeneralInfo.VersionList.Add(verObj)
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally

                ' The Finally only clears locals; it does not restore VersionList after a failure.
                serialize = Nothing
                obj = Nothing
                node = Nothing
            End Try

        End Function

        ''' <summary>
        ''' 対応色数の設定（CDeviceDetailInfo）
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="DeviceDetailInfo">DeviceDetailInfo</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceDetailInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceDetailInfo) As Boolean
            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim node As System.Xml.XmlNode

            Try
                ' ColorSpace is found anywhere in the document. Without it, the method returns
                ' False and Sensor is untouched.
                node = xmlDoc.SelectSingleNode("//ColorSpace")
                If node Is Nothing Then
                    Return False
                End If

                ' The value goes into the Sensor object already on DeviceDetailInfo. If Sensor is
                ' Nothing, or ColorSpace is empty, the assignment throws and the Catch returns
                ' False.
                DeviceDetailInfo.Sensor.ColorSpace = xmlDoc.SelectSingleNode("//ColorSpace/text()").Value

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function


        ''' <summary>
        ''' WebDav情報の設定(enable、CertificationCharSet、TimeOut、Proxy、ChunkSend)
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode

            Try

                ' WebDavSetting is required. Without it, the method returns False and WebDav is
                ' untouched; the later lookups are all relative to this node.
                node = xmlDoc.SelectSingleNode("//WebDavSetting")

                If node Is Nothing Then
                    Return False
                End If

                ' Enable, CertificationCharSet and TimeOut are looked up under WebDavSetting only. An
                ' Enable element without text throws and returns False.
                DeviceNetworkSetting.WebDav.Enable = (node.SelectSingleNode(".//Enable/text()")).Value

                ' The ".//" paths match at any depth below WebDavSetting and take the first match
                ' in document order. These two values are assigned whether or not the element
                ' exists, and isNullStr then receives Nothing for a missing or empty element.
                DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(node.SelectSingleNode(".//CertificationCharSet/text()"))
                DeviceNetworkSetting.WebDav.TimeOut = isNullStr(node.SelectSingleNode(".//TimeOut/text()"))

                'Proxy、ChunkSendの存在チェック
                If Not node.SelectSingleNode(".//Proxy/Password/text()") Is Nothing Then
                    ' Password and PasswordEnable are tested on their text nodes, so an empty
                    ' element keeps the old value rather than passing Nothing to isNullStr.
                    DeviceNetworkSetting.WebDav.Proxy.Password = _
                        isNullStr(node.SelectSingleNode(".//Proxy/Password/text()"))
                End If

                If Not node.SelectSingleNode(".//Proxy/PasswordEnable/text()") Is Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = _
                        isNullStr(node.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
                End If

                If Not node.SelectSingleNode(".//Proxy/PortNo") Is Nothing Then
                    ' PortNo, ServerAddress, UserName and ChunkSend are tested on the element, not
                    ' its text. An empty element therefore still assigns, with Nothing passed to
                    ' isNullStr.
                    DeviceNetworkSetting.WebDav.Proxy.PortNo = _
                        isNullStr(node.SelectSingleNode(".//Proxy/PortNo/text()"))
                End If

                If Not node.SelectSingleNode(".//Proxy/ServerAddress") Is Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.ServerAddress = _
                        isNullStr(node.SelectSingleNode(".//Proxy/ServerAddress/text()"))
                End If

                If Not node.SelectSingleNode(".//Proxy/UserName") Is Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.UserName = _
                        isNullStr(node.SelectSingleNode(".//Proxy/UserName/text()"))
                End If

                If Not node.SelectSingleNode(".//ChunkSend") Is Nothing Then
                    DeviceNetworkSetting.WebDav.ChunkSend = _
                        isNullStr(node.SelectSingleNode(".//ChunkSend/text()"))
                End If

                'ExpirationDate
                If Not node.SelectSingleNode(".//VerificationStrength/ExpirationDate") Is Nothing Then
                    ' The VerificationStrength fields use the same element test. Present elements
                    ' are assigned, and absent ones keep their previous values.
                    DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = _
                        isNullStr(node.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))
                End If

                'CN
                If Not node.SelectSingleNode(".//VerificationStrength/CN") Is Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.CN = _
                        isNullStr(node.SelectSingleNode(".//VerificationStrength/CN/text()"))
                End If

                'KeyDirections
                If Not node.SelectSingleNode(".//VerificationStrength/KeyDirections") Is Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = _
                        isNullStr(node.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
                End If

                'Chain
                If Not node.SelectSingleNode(".//VerificationStrength/Chain") Is Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.Chain = _
                        isNullStr(node.SelectSingleNode(".//VerificationStrength/Chain/text()"))
                End If

                'LapseConfirmation
                If Not node.SelectSingleNode(".//VerificationStrength/LapseConfirmation") Is Nothing Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = _
                        isNullStr(node.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
                End If

                ' True means WebDavSetting and its Enable text were found. Every other field was
                ' either updated or left as it was.
                Return True

            Catch ex As Exception
                node = Nothing
                ' A failure after some assignments returns False, and those assignments stay on
                ' DeviceNetworkSetting.WebDav.
                Return False
            End Try

        End Function

        '2011/08/19 Appletalk設定  ADD START
        ''' <summary>
        ''' Appletalk設定 Add
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Appletalk(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode

            'AppleTalkノードを取得します。
            node = xmlDoc.SelectSingleNode("//AppleTalk")

            ' This method has no Try. A missing AppleTalk element leaves node as Nothing, so
            ' reading OuterXml throws NullReferenceException to the caller instead of returning
            ' False.
            Dim serialize As New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CAppleTalk))
            ' Deserialize throws InvalidOperationException when the element's name or content does
            ' not fit CAppleTalk, and that exception also reaches the caller.
            Dim obj As Object = serialize.Deserialize(New System.IO.StringReader(node.OuterXml))

            ' False comes only from Deserialize yielding Nothing. A result replaces the whole
            ' AppleTalk object rather than merging fields into it.
            If obj IsNot Nothing Then
                DeviceNetworkSetting.AppleTalk = obj
                Return True
            Else
                Return False
            End If

        End Function
        '2011/08/19 Appletalk設定  ADD END

        ''' <summary>
        ''' Bonjour設定 Add
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode

            'Bonjourノードを取得します。
            node = xmlDoc.SelectSingleNode("//Bonjour")

            ' This follows the AppleTalk pattern with no Try: a missing Bonjour element or markup
            ' that does not fit CBonjour raises to the caller.
            Dim serialize As New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CBonjour))
            Dim obj As Object = serialize.Deserialize(New System.IO.StringReader(node.OuterXml))

            If obj IsNot Nothing Then
                ' The deserialized object replaces DeviceNetworkSetting.Bonjour as a whole, so
                ' Bonjour fields absent from the element are not carried over from the old object.
                DeviceNetworkSetting.Bonjour = obj
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' IPフィルタリング設定 Add
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode

            'Filteringノードを取得します。
            node = xmlDoc.SelectSingleNode("//Filtering")

            ' The Filtering element is read into CIPFiltering. As above, a missing element or
            ' markup that does not fit raises instead of returning False.
            Dim serialize As New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering))
            Dim obj As Object = serialize.Deserialize(New System.IO.StringReader(node.OuterXml))

            If obj IsNot Nothing Then
                ' The result is stored in the IPFiltering property, replacing the previous object
                ' entirely.
                DeviceNetworkSetting.IPFiltering = obj
                Return True
            Else
                Return False
            End If

        End Function


        ''' <summary>
        ''' FTPクライアント設定 Add
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode

            'FtpClientノードを取得します。
            node = xmlDoc.SelectSingleNode("//FtpClient")

            ' The first FtpClient element anywhere is used. A missing one throws on OuterXml and
            ' reaches the caller.
            Dim serialize As New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CFtpClient))
            Dim obj As Object = serialize.Deserialize(New System.IO.StringReader(node.OuterXml))

            If obj IsNot Nothing Then
                ' The whole FtpClient object is replaced; False is returned only if Deserialize
                ' gives Nothing.
                DeviceNetworkSetting.FtpClient = obj
                Return True
            Else
                Return False
            End If

        End Function


        ''' <summary>
        ''' FTPサーバー設定 Add
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode

            'Ftpdノードを取得します。
            node = xmlDoc.SelectSingleNode("//Ftpd")

            ' The Ftpd element follows the same no-Try pattern: a missing element or markup that
            ' does not fit CFtpd throws to the caller.
            Dim serialize As New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CFtpd))
            Dim obj As Object = serialize.Deserialize(New System.IO.StringReader(node.OuterXml))

            If obj IsNot Nothing Then
                ' The deserialized object replaces Ftpd as a whole rather than updating individual
                ' fields.
                DeviceNetworkSetting.Ftpd = obj
                Return True
            Else
                Return False
            End If

        End Function


        ''' <summary>
        ''' IPP設定 Add
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="DeviceNetworkSetting">DeviceNetworkSetting</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim namespaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode

            'Ippノードを取得します。
            node = xmlDoc.SelectSingleNode("//Ipp")

            ' The Ipp element is deserialized into CIpp under the same rules: the first match
            ' anywhere, and any failure raised to the caller.
            Dim serialize As New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIpp))
            Dim obj As Object = serialize.Deserialize(New System.IO.StringReader(node.OuterXml))

            If obj IsNot Nothing Then
                ' The Ipp property is replaced by the new object, and True is returned whenever
                ' Deserialize yields one.
                DeviceNetworkSetting.Ipp = obj
                Return True
            Else
                Return False
            End If

        End Function

#End Region

    End Class

End Namespace
