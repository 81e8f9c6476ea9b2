' Parses device XML messages into the SDK's counter, consumable, licence-group, audit-log,
' address, abbreviation and box objects, with one shared method for each kind of message. Each
' method loads the string into a fresh XmlDocument with external resolution switched off,
' registers the caller's namespace under the prefix "m", and reads element text with XPath. List
' readers take one of three approaches: rebuild a target list (counters, consumables), add to a
' caller-owned list (licence groups, boxes), or overwrite matching entries in place
' (abbreviations). For each matched element, they hand its OuterXml to a per-item parser such as
' SetReferLicenceGroup, SetAbbr, SetBox or SetGroupAbbr. Most failures after loading are caught
' and reported as False, 0 or an empty string, but objects filled before the failure keep their
' new values.
Imports System.Xml
Imports System.Xml.XPath

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.DeviceCondition
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Job
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Option
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65

Imports DRADEVIO.bt.psa.v4.DataObjectV2
Imports DONE_V2 = DRADEVIO.bt.psa.v4.DataObjectV65.Job.DONE.DONE_V2.DONE_V2
Imports iRB1 = DRADEVIO.bt.psa.v4.DataObjectV65.Option.ThirdParty.iRB1.iRB1
Imports Yuragi1 = DRADEVIO.bt.psa.v4.DataObjectV65.Option.ThirdParty.Yuragi1.Yuragi1

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Rebuilds seven counter lists on CounterInfo from one message, in a fixed order: total, copy,
    ''' print, scan/fax, then the full-colour, black and double-colour paper-sheet lists. Each
    ''' section has its own Try, so the first failure returns False at once. Lists from earlier
    ''' sections stay rebuilt, the failing list holds only the entries added before the error, and
    ''' later lists keep whatever they held before the call. Returns True only when all seven
    ''' sections finish.
    ''' </summary>
    Public Shared Function SetCounter_Total(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef CounterInfo As CDeviceCounterInfo) As Boolean

        Dim xmlDocument As XmlDocument = New XmlDocument
        Dim deviceCounterInfoList As XmlNode
        Dim xmlTotalCounterInfoList As XmlNodeList
        Dim totalCounterInfo As Counter.Parameter.CTotalCounterInfo
        Dim xmlCopyCounterInfoList As XmlNodeList
        Dim copyCounterInfo As Counter.Parameter.CCopyCounterInfo
        Dim xmlPaperSheetCounterInfoList As XmlNodeList
        Dim PaperSheetCounterInfo As Counter.Parameter.CPaperSheetCounterInfo
        Dim xmlPrintCounterInfoList As XmlNodeList
        Dim printCounterInfo As Counter.Parameter.CPrintCounterInfo
        Dim xmlScanFaxCounterInfoList As XmlNodeList
        Dim ScanFaxCounterInfo As Counter.Parameter.CScanFaxCounterInfo
        Dim msg1 As String = ""
        Dim msg2 As String = ""
        Dim count As Integer = 0

        'Set Total Counter 
        xmlDocument.XmlResolver = Nothing
        ' LoadXml runs outside any Try, so malformed XML raises XmlException to the caller instead
        ' of returning False. Setting XmlResolver to Nothing first stops the document from
        ' fetching external DTDs or entities while loading.
        xmlDocument.LoadXml(xmlMessage)

        Dim xmlNameSpace As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        ' The "m" prefix is registered, but no XPath expression in this file uses a prefix. Under
        ' XPath 1.0, unprefixed names match only elements in no namespace, so MessageNamespace
        ' does not change what these queries find.
        xmlNameSpace.AddNamespace("m", MessageNamespace)

        Try
            count = 0
            ' Selects only TotalCounter elements under UserCounterInfo/TotalCounterList; the
            ' number found sets how many entries the loop creates.
            xmlTotalCounterInfoList = xmlDocument.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")

            CounterInfo.TotalCounterInfoList = Nothing
            ' The list is replaced rather than cleared, so entries from a previous call are not
            ' merged with the new ones.
            CounterInfo.TotalCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CTotalCounterInfoList

            For Each deviceCounterInfoList In xmlTotalCounterInfoList

                totalCounterInfo = New Counter.Parameter.CTotalCounterInfo

                ' The path starts with "//", so it is evaluated from the document root, not from
                ' the current TotalCounter node. It returns every TotalCounter Type text in the
                ' message, and count picks the one at this element's position: with elements A and
                ' B, the pass with count = 1 reads B's Type. If an element lacks a Type text,
                ' later items shift onto the wrong entry. When the list runs short, Item returns
                ' Nothing, .Value throws, and the method returns False.
                totalCounterInfo.Type = deviceCounterInfoList.SelectNodes("//TotalCounter/Type/text()", _
                                                                          xmlNameSpace).Item(count).Value
                ' Count is paired the same way, by position among all TotalCounter Count texts in
                ' the message.
                totalCounterInfo.Count = deviceCounterInfoList.SelectNodes("//TotalCounter/Count/text()", _
                                                                           xmlNameSpace).Item(count).Value
                CounterInfo.TotalCounterInfoList.Add(totalCounterInfo)
                count = count + 1
            Next
        Catch ex As Exception
            ' Returning here skips every later section, leaving the copy, print, scan/fax and
            ' paper-sheet lists as they were before the call.
            Return False
        End Try

        'Set Copy Counter 
        Try
            ' The same select, replace, pair-by-position pattern repeats for copy, print and
            ' scan/fax counters. count restarts at 0 so that positions index into each section's
            ' own Type and Count node lists.
            count = 0
            xmlCopyCounterInfoList = xmlDocument.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")

            CounterInfo.CopyCounterInfoList = Nothing
            CounterInfo.CopyCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CCopyCounterInfoList

            For Each deviceCounterInfoList In xmlCopyCounterInfoList

                copyCounterInfo = New Counter.Parameter.CCopyCounterInfo

                copyCounterInfo.Type = deviceCounterInfoList.SelectNodes("//CopyCounter/Type/text()", _
                                                                          xmlNameSpace).Item(count).Value
                copyCounterInfo.Count = deviceCounterInfoList.SelectNodes("//CopyCounter/Count/text()", _
                                                                           xmlNameSpace).Item(count).Value
                CounterInfo.CopyCounterInfoList.Add(copyCounterInfo)
                count = count + 1
            Next
        Catch ex As Exception
            deviceCounterInfoList = Nothing
            Return False
        End Try

        'Set Print Counter 
        Try
            count = 0
            xmlPrintCounterInfoList = xmlDocument.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")

            CounterInfo.PrintCounterInfoList = Nothing
            CounterInfo.PrintCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CPrintCounterInfoList

            For Each deviceCounterInfoList In xmlPrintCounterInfoList

                printCounterInfo = New Counter.Parameter.CPrintCounterInfo

                printCounterInfo.Type = deviceCounterInfoList.SelectNodes("//PrintCounter/Type/text()", _
                                                                          xmlNameSpace).Item(count).Value
                printCounterInfo.Count = deviceCounterInfoList.SelectNodes("//PrintCounter/Count/text()", _
                                                                           xmlNameSpace).Item(count).Value
                CounterInfo.PrintCounterInfoList.Add(printCounterInfo)
                count = count + 1
            Next
        Catch ex As Exception
            deviceCounterInfoList = Nothing
            Return False
        End Try

        'Set ScanFax Counter 
        Try
            count = 0
            xmlScanFaxCounterInfoList = xmlDocument.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")

            CounterInfo.ScanFaxCounterInfoList = Nothing
            CounterInfo.ScanFaxCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CScanFaxCounterInfoList

            For Each deviceCounterInfoList In xmlScanFaxCounterInfoList

                ScanFaxCounterInfo = New Counter.Parameter.CScanFaxCounterInfo

                ScanFaxCounterInfo.Type = deviceCounterInfoList.SelectNodes("//ScanFaxCounter/Type/text()", _
                                                                          xmlNameSpace).Item(count).Value
                ScanFaxCounterInfo.Count = deviceCounterInfoList.SelectNodes("//ScanFaxCounter/Count/text()", _
                                                                           xmlNameSpace).Item(count).Value
                CounterInfo.ScanFaxCounterInfoList.Add(ScanFaxCounterInfo)
                count = count + 1
            Next
        Catch ex As Exception
            deviceCounterInfoList = Nothing
            Return False
        End Try

        'Set PaperSheetInfo.FullColorCounterInfoList
        Try
            count = 0
            ' The three paper-sheet sections reuse xmlPaperSheetCounterInfoList and the
            ' CPaperSheetCounterInfo type, each selecting a different child list under
            ' PaperSheetCounter.
            xmlPaperSheetCounterInfoList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/FullColorCounterList/FullColorCounter")

            ' PaperSheetInfo itself is not created here. If it is Nothing, this assignment throws
            ' inside the Try and the method returns False with the first four lists already
            ' rebuilt.
            CounterInfo.PaperSheetInfo.FullColorCounterInfoList = Nothing
            CounterInfo.PaperSheetInfo.FullColorCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CPaperSheetInfoList

            For Each deviceCounterInfoList In xmlPaperSheetCounterInfoList

                PaperSheetCounterInfo = New Counter.Parameter.CPaperSheetCounterInfo

                ' //FullColorCounter matches FullColorCounter elements anywhere in the message, so
                ' positions line up with the selected list only when none appear elsewhere.
                PaperSheetCounterInfo.Type = deviceCounterInfoList.SelectNodes("//FullColorCounter/Type/text()", _
                                                                          xmlNameSpace).Item(count).Value
                PaperSheetCounterInfo.Count = deviceCounterInfoList.SelectNodes("//FullColorCounter/Count/text()", _
                                                                           xmlNameSpace).Item(count).Value
                CounterInfo.PaperSheetInfo.FullColorCounterInfoList.Add(PaperSheetCounterInfo)
                count = count + 1
            Next
        Catch ex As Exception
            deviceCounterInfoList = Nothing
            Return False
        End Try

        'Set PaperSheetInfo.BlackCounterInfoList
        Try
            count = 0
            xmlPaperSheetCounterInfoList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/BlackCounterList/BlackCounter")

            CounterInfo.PaperSheetInfo.BlackCounterInfoList = Nothing
            CounterInfo.PaperSheetInfo.BlackCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CPaperSheetInfoList

            For Each deviceCounterInfoList In xmlPaperSheetCounterInfoList

                PaperSheetCounterInfo = New Counter.Parameter.CPaperSheetCounterInfo

                PaperSheetCounterInfo.Type = deviceCounterInfoList.SelectNodes("//BlackCounter/Type/text()", _
                                                                          xmlNameSpace).Item(count).Value
                PaperSheetCounterInfo.Count = deviceCounterInfoList.SelectNodes("//BlackCounter/Count/text()", _
                                                                           xmlNameSpace).Item(count).Value
                CounterInfo.PaperSheetInfo.BlackCounterInfoList.Add(PaperSheetCounterInfo)
                count = count + 1
            Next
        Catch ex As Exception
            deviceCounterInfoList = Nothing
            Return False
        End Try

        'Set PaperSheetInfo.DoubleColorCounterInfoList
        Try
            count = 0
            xmlPaperSheetCounterInfoList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/DoubleColorCounterList/DoubleColorCounter")

            CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = Nothing
            CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CPaperSheetInfoList

            For Each deviceCounterInfoList In xmlPaperSheetCounterInfoList

                PaperSheetCounterInfo = New Counter.Parameter.CPaperSheetCounterInfo

                PaperSheetCounterInfo.Type = deviceCounterInfoList.SelectNodes("//DoubleColorCounter/Type/text()", _
                                                                          xmlNameSpace).Item(count).Value
                PaperSheetCounterInfo.Count = deviceCounterInfoList.SelectNodes("//DoubleColorCounter/Count/text()", _
                                                                           xmlNameSpace).Item(count).Value
                CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList.Add(PaperSheetCounterInfo)
                count = count + 1
            Next
        Catch ex As Exception
            deviceCounterInfoList = Nothing
            Return False
        End Try

        ' Reached only when all seven sections completed without an exception. A section with no
        ' elements just leaves its new list empty.
        Return True

    End Function

    ''' <summary>
    ''' Rebuilds CounterInfo.DetailCounterInfo.BySizeCounterInfoList from BySizeCounterInfo
    ''' elements, reading PaperType, Index, Count and SizeCode by position across the whole message,
    ''' as SetCounter_Total does. DetailCounterInfo must already exist. Any exception, including a
    ''' missing field text, returns False, leaving the list with the entries added so far.
    ''' </summary>
    Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef CounterInfo As CDeviceCounterInfo) As Boolean

        Dim xmlDocument As XmlDocument = New XmlDocument
        Dim deviceCounterInfoList As XmlNode
        Dim xmlBySizeCounterInfoList As XmlNodeList
        Dim BySizeCounterInfo As Counter.Parameter.CBySizeCounterInfo

        'Set BySize Counter 
        xmlDocument.XmlResolver = Nothing
        ' As in SetCounter_Total, malformed XML throws from here rather than returning False.
        xmlDocument.LoadXml(xmlMessage)

        Dim xmlNameSpace As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNameSpace.AddNamespace("m", MessageNamespace)

        Try
            ' count is the element's position; item count of each //BySizeCounterInfo/... node
            ' list is taken to belong to the same element.
            Dim count As Integer = 0
            xmlBySizeCounterInfoList = xmlDocument.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")

            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList

            For Each deviceCounterInfoList In xmlBySizeCounterInfoList

                BySizeCounterInfo = New Counter.Parameter.CBySizeCounterInfo

                BySizeCounterInfo.PaperType = deviceCounterInfoList.SelectNodes("//BySizeCounterInfo/PaperType/text()", _
                                                                          xmlNameSpace).Item(count).Value
                BySizeCounterInfo.Index = deviceCounterInfoList.SelectNodes("//BySizeCounterInfo/Index/text()", _
                                                                           xmlNameSpace).Item(count).Value
                BySizeCounterInfo.Count = deviceCounterInfoList.SelectNodes("//BySizeCounterInfo/Count/text()", _
                                                                           xmlNameSpace).Item(count).Value
                BySizeCounterInfo.SizeCode = deviceCounterInfoList.SelectNodes("//BySizeCounterInfo/SizeCode/text()", _
                                                                           xmlNameSpace).Item(count).Value
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(BySizeCounterInfo)
                count = count + 1
            Next

        Catch ex As Exception
            deviceCounterInfoList = Nothing
            Return False
        End Try

        ' Also True when the message has no BySizeCounterInfo elements, which leaves an empty
        ' list.
        Return True

    End Function
    ''' <summary>
    ''' Set Consumable List to the specified object.
    ''' </summary>
    ''' <param name="xmlMessage">The string of XmlMessage</param>
    ''' <param name="MessageNamespace">The string of "m"(it has an influence when the version is 'ver4.x')</param>
    ''' <param name="ConsumableList">The object of Consumable List infomation.</param>
    ''' <returns>Return the value (True if set, False if not set)</returns>
    Public Shared Function SetConsumableList(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String, _
                                             ByRef ConsumableList As CConsumableList) As Boolean

        Dim xmlDocument As XmlDocument = New XmlDocument
        Dim xmlNameSpace As XmlNamespaceManager
        Dim deviceCounterInfoList As XmlNode
        Dim xmlConsumableList As XmlNodeList

        Dim consumableInfo As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Comsumable.CConsumable

        Dim msg1 As String = ""
        Dim msg2 As String = ""

        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)

        xmlNameSpace = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNameSpace.AddNamespace("m", MessageNamespace)

        ' The caller's reference is cleared before parsing. If anything fails before the new list
        ' is created, the caller gets Nothing back; a later failure leaves a partly filled list.
        ConsumableList = Nothing

        Try
            Dim count As Integer = 0
            xmlConsumableList = xmlDocument.SelectNodes("//ConsumableList/Consumable")
            ConsumableList = Nothing
            ' A new CConsumableList replaces whatever the caller passed in, so earlier contents
            ' are not kept.
            ConsumableList = New CConsumableList
            For Each deviceCounterInfoList In xmlConsumableList

                consumableInfo = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Comsumable.CConsumable
                ' Unlike the counter readers, the selected node goes to isNullStr without .Value
                ' being read here; Item gives Nothing when the position is past the end. Positions
                ' still come from all Consumable elements in the message. If the second of three
                ' lacks Color, it receives the third one's Color and the third receives none.
                consumableInfo.Color = isNullStr(deviceCounterInfoList.SelectNodes("//Consumable/Color/text()", _
                                                                                   xmlNameSpace).Item(count))
                consumableInfo.Name = isNullStr(deviceCounterInfoList.SelectNodes("//Consumable/Name/text()", _
                                                                                   xmlNameSpace).Item(count))
                consumableInfo.Type = isNullStr(deviceCounterInfoList.SelectNodes("//Consumable/Type/text()", _
                                                                                   xmlNameSpace).Item(count))
                ' CurrentLevel, StartDate and EndForecast are not created in this method. If a new
                ' CConsumable leaves any of them Nothing, the assignment throws and the method
                ' returns False.
                consumableInfo.CurrentLevel.LevelPer = isNullStr(deviceCounterInfoList.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", _
                                                                                   xmlNameSpace).Item(count))
                consumableInfo.CurrentLevel.LevelState = isNullStr(deviceCounterInfoList.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", _
                                                                                   xmlNameSpace).Item(count))
                consumableInfo.StartDate.Year = isNullStr(deviceCounterInfoList.SelectNodes("//Consumable/StartDate/Year/text()", _
                                                                                   xmlNameSpace).Item(count))
                consumableInfo.StartDate.Month = isNullStr(deviceCounterInfoList.SelectNodes("//Consumable/StartDate/Month/text()", _
                                                                                   xmlNameSpace).Item(count))
                consumableInfo.StartDate.Day = isNullStr(deviceCounterInfoList.SelectNodes("//Consumable/StartDate/Day/text()", _
                                                                                   xmlNameSpace).Item(count))
                consumableInfo.EndForecast.Year = isNullStr(deviceCounterInfoList.SelectNodes("//Consumable/EndForecast/Year/text()", _
                                                                                   xmlNameSpace).Item(count))
                consumableInfo.EndForecast.Month = isNullStr(deviceCounterInfoList.SelectNodes("//Consumable/EndForecast/Month/text()", _
                                                                                   xmlNameSpace).Item(count))
                consumableInfo.EndForecast.Day = isNullStr(deviceCounterInfoList.SelectNodes("//Consumable/EndForecast/Day/text()", _
                                                                                   xmlNameSpace).Item(count))

                ' The list receives the result of Copy, not consumableInfo itself.
                ConsumableList.Add(consumableInfo.Copy)
                count += 1
            Next
            ' True whenever the loop finishes, including for a message with no Consumable
            ' elements, which gives an empty list.
            Return True
        Catch ex As Exception
            deviceCounterInfoList = Nothing
            Return False
        End Try
        End Function
    ''' <summary>read xml to set CReferLicenceSetting</summary>
    ''' <param name="xmlMessage">xml info</param>
    ''' <param name="MessageNamespace">namespace info</param>
    ''' <param name="ReferLicenceSetting">CReferLicenceSetting object need to set</param>
    ''' <returns>result (number of CReferLicenceGroup objects)</returns>
    Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef ReferLicenceSetting As DataObjectV65.Device.AdminSetting.Permanent.CReferLicenceSetting) As Integer
        'create Document
        Dim xmlDocument As New XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNameSpace As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNameSpace.AddNamespace("m", MessageNamespace)
        Dim xmlNodeList As XmlNodeList
        Dim xmlNode As XmlNode
        Dim i As Integer
        ' This check runs outside the Try, so a Nothing ReferLicenceSetting throws to the caller.
        ' A Nothing group list instead makes the method return 0 without selecting any groups.
        If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
            i = 0
            Return i
        End If
        Try
            'Select Refer License Group
            xmlNodeList = xmlDocument.SelectNodes("//ReferLicenceGroup")
            Dim referLicenceGroup As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
            ' Each ReferLicenceGroup element is reparsed alone from its OuterXml by
            ' SetReferLicenceGroup, so that method's "//" paths see only this one group and need
            ' no position index. Its Boolean result is not checked.
            For Each xmlNode In xmlNodeList
                referLicenceGroup = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                SetReferLicenceGroup(xmlNode.OuterXml, MessageNamespace, referLicenceGroup)
                ' Each group is added to the existing list, which this method never clears.
                ReferLicenceSetting.ReferLicenceGroupList.Add(referLicenceGroup.Copy)
            Next
            ' The result is the number of ReferLicenceGroup elements in the message. If the Catch
            ' runs, 0 is returned, but groups added before the exception remain in the list.
            i = xmlNodeList.Count
        Catch ex As Exception
            xmlNode = Nothing
            i = 0
        End Try
        Return i

    End Function

    ''' <summary>read xml to get Audit Log Status</summary>
    ''' <param name="xmlMessage">xml info</param>
    ''' <param name="MessageNamespace">namespace info</param>
    ''' <returns>result (Audit Log Status)</returns>
    Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String) As String
        'create Document
        Dim xmlDocument As New XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNameSpace As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNameSpace.AddNamespace("m", MessageNamespace)
        Dim xmlNodeList As XmlNodeList
        Dim xmlNode As XmlNode
        Try
            ' Two cases both give "". An absent AuditLog element is caught by the check below. For
            ' an AuditLog with no text child, SelectSingleNode returns Nothing, .Value throws
            ' NullReferenceException, and the Catch returns "". Otherwise the first text node of
            ' the first AuditLog is returned; nothing is stored anywhere.
            xmlNode = xmlDocument.SelectSingleNode("//LogStatus/AuditLog")
            If xmlNode Is Nothing Then
                Return ""
            End If
            Return xmlDocument.SelectSingleNode("//LogStatus/AuditLog/text()").Value
        Catch ex As Exception
            xmlNode = Nothing
            Return ""
        End Try

    End Function

    ''' <summary>read xml to set CReferLicenceGroup</summary>
    ''' <param name="xmlMessage">xml info</param>
    ''' <param name="MessageNamespace">namespace info</param>
    ''' <param name="ReferLicenceGroup">CReferLicenceGroup object need to set</param>
    ''' <returns>result</returns>
    Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef ReferLicenceGroup As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As Boolean
        'create Document
        Dim xmlDocument As New XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNameSpace As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNameSpace.AddNamespace("m", MessageNamespace)
        Dim xmlNode As XmlNode
        Try
            ' The message is expected to hold one ReferLicenceGroup element, as
            ' SetReferLicenceSetting passes it. If it holds several, each SelectSingleNode takes
            ' the first match in document order.
            xmlNode = xmlDocument.SelectSingleNode("//ReferLicenceGroup")
            If xmlNode Is Nothing Then
                Return False
            End If
            ' ReferGroupNo and ReferPossibleLevel are read without a Nothing check, so a missing
            ' text throws. The empty Catch swallows that exception and keeps any fields already
            ' assigned. ReferGroupName alone is optional and becomes "" when absent.
            ReferLicenceGroup.ReferGroupNo = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value
            If (xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") Is Nothing) Then
                ReferLicenceGroup.ReferGroupName = ""
            Else
                ReferLicenceGroup.ReferGroupName = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
            End If
            ' No Return statement runs past the check above, so the function ends with Visual
            ' Basic's default Boolean, False, whether the fields were read or an exception was
            ' swallowed.
            ReferLicenceGroup.ReferPossibleLevel = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>read xml to get CAddress configuration</summary>
    ''' <param name="xmlMessage">xml info</param>
    ''' <param name="MessageNamespace">namespace info</param>
    ''' <returns>result (True if set, False if not set)</returns>
    Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef Address As Device.CAddress) As Boolean
        Dim xmlDocument As New XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNameSpace As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNameSpace.AddNamespace("m", MessageNamespace)

        Dim xmlNode As XmlNode
        Try
            ' The Abbr block runs only when an Abbr element exists, and it reads the GroupAbbr
            ' settings too without a separate check. If GroupAbbr or any of the six texts is
            ' missing, the exception returns False after the preceding fields were written. With
            ' several Abbr elements, the first in document order supplies the values.
            xmlNode = xmlDocument.SelectSingleNode("//Abbr")
            If xmlNode IsNot Nothing Then
                Address.AbbrConfiguration.Support = xmlDocument.SelectSingleNode("//Abbr/Support/text()").Value
                Address.AbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//Abbr/MaxValue/text()").Value
                Address.AbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//Abbr/UserEdit/text()").Value

                Address.GroupAbbrConfiguration.Support = xmlDocument.SelectSingleNode("//GroupAbbr/Support/text()").Value
                Address.GroupAbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                Address.GroupAbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value
            End If

            ' A message without ProgramKeyInfo still counts as success. A message with neither
            ' Abbr nor ProgramKeyInfo therefore returns True and leaves Address untouched.
            xmlNode = xmlDocument.SelectSingleNode("//ProgramKeyInfo")
            If xmlNode Is Nothing Then
                Return True
            End If
            ' A Nothing Address is only dereferenced when one of these elements exists; it then
            ' throws inside the Try and gives False.
            Address.ProgramKeyConfiguration.Support = xmlDocument.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
            Address.ProgramKeyConfiguration.MaxValue = xmlDocument.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
            Address.ProgramKeyConfiguration.UserEdit = xmlDocument.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value

            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try
    End Function

    ''' <summary>read xml to set CAbbr</summary>
    ''' <param name="xmlMessage">xml info</param>
    ''' <param name="MessageNamespace">namespace info</param>
    ''' <param name="AbbrCollection">AbbrCollection CAbbrCollection need to set</param>
    ''' <returns>result (number of CAbbr objects)</returns>
    Public Shared Function SetAbbrList(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef AbbrCollection As Device.Address.CAbbrCollection) As Integer
        'create Document
        Dim xmlDocument As New XmlDocument
        ' PreserveWhitespace keeps whitespace-only text nodes when loading. Without it, an element
        ' holding only spaces would lose that content before its OuterXml reaches SetAbbr.
        xmlDocument.PreserveWhitespace = True
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNameSpace As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNameSpace.AddNamespace("m", MessageNamespace)
        Dim xmlNodeList As XmlNodeList
        Dim xmlNode As XmlNode
        Dim abbr As Device.Address.CAbbr
        Dim i As Integer
        Try
            'Select Abbr
            xmlNodeList = xmlDocument.SelectNodes("//Abbr")
            ' Each Abbr element is reparsed alone by SetAbbr into a new CAbbr, then copied over
            ' each collection entry with the same AbbrNo. Entries are replaced, never added. With
            ' entries numbered 1, 2 and 3 and a message holding Abbr 2 and 7, only entry 2
            ' changes, 7 is dropped, and the method still returns 2.
            For Each xmlNode In xmlNodeList
                abbr = New Device.Address.CAbbr
                SetAbbr(xmlNode.OuterXml, _
                        MessageNamespace, _
                        abbr)
                ' There is no Exit For, so duplicate AbbrNo values in the collection are all
                ' overwritten. i runs from 1 to Count and indexes i - 1, so a zero Count skips the
                ' loop. A Nothing AbbrCollection throws here, inside the Try, and 0 is returned.
                ' With no Abbr elements, the collection is never touched.
                For i = 1 To AbbrCollection.Count
                    If AbbrCollection.Item(i - 1).AbbrNo = abbr.AbbrNo Then
                        AbbrCollection.Item(i - 1) = abbr.Copy
                    End If
                Next
            Next
            ' i is reused after the loop, so the result is the number of Abbr elements in the
            ' message, not the number of entries replaced.
            i = xmlNodeList.Count
        Catch ex As Exception
            xmlNode = Nothing
            i = 0
        End Try
        Return i
    End Function

    ''' <summary>read xml to set CUserBoxList</summary>
    ''' <param name="xmlMessage">xml info</param>
    ''' <param name="MessageNamespace">namespace info</param>
    ''' <param name="UserBoxList">CUserBoxList object need to set</param>
    ''' <returns>result (number of CBox objects)</returns>
    Public Shared Function SetBoxList(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef UserBoxList As Device.Box.CUserBoxList) As Integer
        'create Document
        Dim xmlDocument As New XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNameSpace As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNameSpace.AddNamespace("m", MessageNamespace)
        Dim xmlNodeList As XmlNodeList
        Dim xmlNode As XmlNode
        Dim box As Device.Box.CBoxInfo
        Dim i As Integer
        ' A Nothing list returns 0 before any BoxInfo element is selected.
        If UserBoxList Is Nothing Then
            i = 0
            Return i
        End If
        Try
            'Select Box
            xmlNodeList = xmlDocument.SelectNodes("//BoxInfo")
            ' Each BoxInfo element is reparsed alone by SetBox, and its Copy is added to
            ' UserBoxList, which is not cleared first. The result counts BoxInfo elements. After
            ' an exception it is 0, although boxes already added stay in the list.
            For Each xmlNode In xmlNodeList
                box = New Device.Box.CBoxInfo
                SetBox(xmlNode.OuterXml, MessageNamespace, box)
                UserBoxList.Add(box.Copy)
            Next
            i = xmlNodeList.Count
        Catch ex As Exception
            xmlNode = Nothing
            i = 0
        End Try
        Return i
    End Function

    ''' <summary>read xml to set CGroupAbbr</summary>
    ''' <param name="xmlMessage">xml info</param>
    ''' <param name="MessageNamespace">namespace info</param>
    ''' <param name="GroupAbbrCollection">GroupAbbrCollection CGroupAbbrCollection need to set</param>
    ''' <returns>result (number of CGroupAbbr objects)</returns>
    Public Shared Function SetGroupAbbrList(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef GroupAbbrCollection As Device.Address.CGroupAbbrCollection) As Integer
        Dim i As Integer
        Dim groupAbbr As Device.Address.CGroupAbbr
        'create Document
        Dim xmlDocument As New XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNameSpace As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNameSpace.AddNamespace("m", MessageNamespace)
        Dim xmlNodeList As XmlNodeList
        Dim xmlNode As XmlNode

        ' A Nothing collection returns 0 before any GroupAbbr element is selected.
        If GroupAbbrCollection Is Nothing Then
            i = 0
            Return i
        End If
        Try
            'Select GroupAbbr
            xmlNodeList = xmlDocument.SelectNodes("//GroupAbbr")
            For Each xmlNode In xmlNodeList
                groupAbbr = New Device.Address.CGroupAbbr
                SetGroupAbbr(xmlNode.OuterXml, MessageNamespace, groupAbbr)
                ' The search covers indexes 0 through 1999 whatever the collection's size. Exit
                ' For stops at the first entry with the same GroupAbbrNo, so only that entry is
                ' overwritten, and a number matching none of the 2000 indexes is dropped. If Item
                ' throws for any index reached, the Catch returns 0, and replacements already made
                ' stay.
                For i = 0 To 1999
                    If groupAbbr.GroupAbbrNo = GroupAbbrCollection.Item(i).GroupAbbrNo Then
                        GroupAbbrCollection.Item(i) = groupAbbr.Copy
                        Exit For
                    End If
                Next
            Next
            ' As in SetAbbrList, the result is the number of GroupAbbr elements in the message,
            ' not the number of entries replaced.
            i = xmlNodeList.Count
        Catch ex As Exception
            xmlNode = Nothing
            i = 0
        End Try
        Return i
    End Function
End Class
End Namespace
