' Turns device response messages (XML strings) into the SDK's data objects: counters, consumables,
' licence groups, audit log status, address-book configuration, abbreviated-dial entries, boxes
' and group entries. Each shared function loads its message into a fresh XmlDocument, then copies
' element text into a ByRef target object and returns a success flag, a count or a string. The
' list functions split the message into per-element OuterXml fragments and hand each one to a
' per-item parser: SetReferLicenceGroup, SetAbbr, SetBox or SetGroupAbbr. They then append the
' results to the caller's collection, or use them to replace its entries. LoadXml always runs
' before the Try block, so malformed XML reaches the caller as an exception, while most missing or
' failed elements become False, 0 or "". No state is shared between calls.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Rebuilds seven counter lists in a fixed order, each in its own Try block. The first
        ''' failing section returns False at once. Earlier lists are then already replaced, the
        ''' failing list is partly filled, and later lists keep whatever they held before.
        ''' CounterInfo and CounterInfo.PaperSheetInfo must already exist; otherwise the first
        ''' assignment to them throws inside a Try block and the result is False.
        ''' </summary>
        Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As DataObjectV613.Device.AdminInfo.CDeviceCounterInfo) As Boolean

            Dim xmlDocument As New XmlDocument
            ' With no resolver, external resources such as DTDs or entity files are not fetched
            ' while the message is loaded.
            xmlDocument.XmlResolver = Nothing

            Dim MessageType As String = ""
            Dim ScopeName As String = ""
            Dim i As Integer = 0

            Dim xmlNodeList As System.Xml.XmlNodeList
            ' A malformed message throws here, outside every Try block, so the caller gets an
            ' exception rather than False.
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            ' The expressions below use no "m:" prefix, so under XPath 1.0 they match only
            ' elements that have no namespace.
            xmlNSmgr.AddNamespace("m", MessageNamespace)

            Try
                '********Total********
                i = 0
                ' Each loop node is paired with the i-th match of a document-wide query, not with
                ' its own children.
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
                CounterInfo.TotalCounterInfoList = Nothing
                CounterInfo.TotalCounterInfoList = New DataObjectV613.Device.AdminInfo.Counter.CTotalCounterInfoList
                Dim xmlNodeTotalCounter As XmlNode
                For Each xmlNodeTotalCounter In xmlNodeList
                    Dim TotalCounterInfo As New AdminInfo.Counter.Parameter.CTotalCounterInfo
                    ' A path starting with "//" searches from the document root even though it is
                    ' called on one node. With two TotalCounter elements, pass i=0 takes the first
                    ' Type text and pass i=1 takes the second. If a Type has no text, Item(i)
                    ' returns Nothing for a later index, .Value throws, and the method returns
                    ' False.
                    TotalCounterInfo.Type = xmlNodeTotalCounter.SelectNodes("//TotalCounter/Type/text()", xmlNSmgr).Item(i).Value
                    TotalCounterInfo.Count = xmlNodeTotalCounter.SelectNodes("//TotalCounter/Count/text()", xmlNSmgr).Item(i).Value
                    CounterInfo.TotalCounterInfoList.Add(TotalCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Return False
            End Try

            Try
                '********CopyCounterList********
                i = 0
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
                CounterInfo.CopyCounterInfoList = Nothing
                CounterInfo.CopyCounterInfoList = New DataObjectV613.Device.AdminInfo.Counter.CCopyCounterInfoList
                Dim xmlNodeCopyCounter As XmlNode
                For Each xmlNodeCopyCounter In xmlNodeList
                    Dim CopyCounterInfo As New AdminInfo.Counter.Parameter.CCopyCounterInfo
                    ' Same document-wide indexed pairing as the total counters, so the i-th
                    ' CopyCounter gets the i-th Type and Count text found anywhere under a
                    ' CopyCounter.
                    CopyCounterInfo.Type = xmlNodeCopyCounter.SelectNodes("//CopyCounter/Type/text()", xmlNSmgr).Item(i).Value
                    CopyCounterInfo.Count = xmlNodeCopyCounter.SelectNodes("//CopyCounter/Count/text()", xmlNSmgr).Item(i).Value
                    CounterInfo.CopyCounterInfoList.Add(CopyCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Dim SetNode As XmlNode = Nothing
                Return False
            End Try

            Try
                '********PrintCounterList********
                i = 0
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")
                CounterInfo.PrintCounterInfoList = Nothing
                CounterInfo.PrintCounterInfoList = New DataObjectV613.Device.AdminInfo.Counter.CPrintCounterInfoList
                Dim xmlNodePrintCounter As XmlNode
                For Each xmlNodePrintCounter In xmlNodeList
                    Dim PrintCounterInfo As New AdminInfo.Counter.Parameter.CPrintCounterInfo
                    ' Print counters follow the same indexed scheme; a missing Type or Count text
                    ' ends the method with False.
                    PrintCounterInfo.Type = xmlNodePrintCounter.SelectNodes("//PrintCounter/Type/text()", xmlNSmgr).Item(i).Value
                    PrintCounterInfo.Count = xmlNodePrintCounter.SelectNodes("//PrintCounter/Count/text()", xmlNSmgr).Item(i).Value
                    CounterInfo.PrintCounterInfoList.Add(PrintCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Dim SetNode As XmlNode = Nothing
                Return False
            End Try

            Try
                '********ScanFaxCounterList********
                i = 0
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
                CounterInfo.ScanFaxCounterInfoList = Nothing
                CounterInfo.ScanFaxCounterInfoList = New DataObjectV613.Device.AdminInfo.Counter.CScanFaxCounterInfoList
                Dim xmlNodeScanFaxCounter As XmlNode
                For Each xmlNodeScanFaxCounter In xmlNodeList
                    Dim ScanFaxCounterInfo As New AdminInfo.Counter.Parameter.CScanFaxCounterInfo
                    ' Scan/fax counters use the same indexed pairing and fail the same way when a
                    ' value is missing.
                    ScanFaxCounterInfo.Type = xmlNodeScanFaxCounter.SelectNodes("//ScanFaxCounter/Type/text()", xmlNSmgr).Item(i).Value
                    ScanFaxCounterInfo.Count = xmlNodeScanFaxCounter.SelectNodes("//ScanFaxCounter/Count/text()", xmlNSmgr).Item(i).Value
                    CounterInfo.ScanFaxCounterInfoList.Add(ScanFaxCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Dim SetNode As XmlNode = Nothing
                Return False
            End Try

            Try
                '********PaperSheetCounterList********
                i = 0
                ' The three paper-sheet lists hang off CounterInfo.PaperSheetInfo, which must be
                ' non-Nothing or this assignment throws and the method returns False.
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/FullColorCounterList/FullColorCounter")
                CounterInfo.PaperSheetInfo.FullColorCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.FullColorCounterInfoList = New DataObjectV613.Device.AdminInfo.Counter.CPaperSheetInfoList
                Dim xmlNodePaperSheetCounter As XmlNode
                For Each xmlNodePaperSheetCounter In xmlNodeList
                    Dim PaperSheetCounterInfo As New AdminInfo.Counter.Parameter.CPaperSheetCounterInfo
                    ' Type is still read by document-wide index, while Count below uses a path
                    ' relative to the current FullColorCounter, so only Count may be absent here.
                    PaperSheetCounterInfo.Type = xmlNodePaperSheetCounter.SelectNodes("//FullColorCounter/Type/text()", xmlNSmgr).Item(i).Value
                    ' An entry without Count text has its Count stored as "0" instead of failing.
                    Dim tmpNode As XmlNode = xmlNodePaperSheetCounter.SelectSingleNode("Count/text()", xmlNSmgr)
                    If Not tmpNode Is Nothing Then
                        PaperSheetCounterInfo.Count = tmpNode.Value
                    Else
                        PaperSheetCounterInfo.Count = "0"
                    End If
                    CounterInfo.PaperSheetInfo.FullColorCounterInfoList.Add(PaperSheetCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Dim SetNode As XmlNode = Nothing
                Return False
            End Try

            Try
                '********PaperSheetCounterList********
                i = 0
                ' Unlike the full-colour and double-colour lists, black counters have no "0"
                ' fallback: a BlackCounter without Count text shifts the index and fails the
                ' section.
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/BlackCounterList/BlackCounter")
                CounterInfo.PaperSheetInfo.BlackCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.BlackCounterInfoList = New DataObjectV613.Device.AdminInfo.Counter.CPaperSheetInfoList
                Dim xmlNodePaperSheetCounter As XmlNode
                For Each xmlNodePaperSheetCounter In xmlNodeList
                    Dim PaperSheetCounterInfo As New AdminInfo.Counter.Parameter.CPaperSheetCounterInfo
                    PaperSheetCounterInfo.Type = xmlNodePaperSheetCounter.SelectNodes("//BlackCounter/Type/text()", xmlNSmgr).Item(i).Value
                    PaperSheetCounterInfo.Count = xmlNodePaperSheetCounter.SelectNodes("//BlackCounter/Count/text()", xmlNSmgr).Item(i).Value
                    CounterInfo.PaperSheetInfo.BlackCounterInfoList.Add(PaperSheetCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Dim SetNode As XmlNode = Nothing
                Return False
            End Try

            Try
                '********PaperSheetCounterList********
                i = 0
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/DoubleColorCounterList/DoubleColorCounter")
                CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = New DataObjectV613.Device.AdminInfo.Counter.CPaperSheetInfoList
                Dim xmlNodePaperSheetCounter As XmlNode
                For Each xmlNodePaperSheetCounter In xmlNodeList
                    Dim PaperSheetCounterInfo As New AdminInfo.Counter.Parameter.CPaperSheetCounterInfo
                    PaperSheetCounterInfo.Type = xmlNodePaperSheetCounter.SelectNodes("//DoubleColorCounter/Type/text()", xmlNSmgr).Item(i).Value
                    ' As with full colour, the relative "Count/text()" looks only under this
                    ' DoubleColorCounter; when it is absent, "0" is stored.
                    Dim tmpNode As XmlNode = xmlNodePaperSheetCounter.SelectSingleNode("Count/text()", xmlNSmgr)
                    If Not tmpNode Is Nothing Then
                        PaperSheetCounterInfo.Count = tmpNode.Value
                    Else
                        PaperSheetCounterInfo.Count = "0"
                    End If
                    CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList.Add(PaperSheetCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Dim SetNode As XmlNode = Nothing
                Return False
            End Try


            ' Reached only when all seven sections finish without an exception.
            Return True
        End Function

        ''' <summary>
        ''' Rebuilds CounterInfo.DetailCounterInfo.BySizeCounterInfoList from BySizeCounterInfo
        ''' elements. DetailCounterInfo must exist, and any missing field makes the method return
        ''' False with the list partly filled.
        ''' </summary>
        Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As DataObjectV613.Device.AdminInfo.CDeviceCounterInfo) As Boolean

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            Dim xmlNodeList As System.Xml.XmlNodeList
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNSmgr.AddNamespace("m", MessageNamespace)

            Try
                Dim i As Integer = 0
                xmlNodeList = xmlDocument.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New DataObjectV613.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
                Dim xmlNodeBySizeCounter As XmlNode
                For Each xmlNodeBySizeCounter In xmlNodeList
                    Dim BySizeCounterInfo As New AdminInfo.Counter.Parameter.CBySizeCounterInfo
                    ' All four fields use the i-th document-wide match. Pass 0 reads the first
                    ' PaperType, Index, Count and SizeCode texts, so every entry needs all four,
                    ' each with text.
                    BySizeCounterInfo.PaperType = xmlNodeBySizeCounter.SelectNodes("//BySizeCounterInfo/PaperType/text()", xmlNSmgr).Item(i).Value
                    BySizeCounterInfo.Index = xmlNodeBySizeCounter.SelectNodes("//BySizeCounterInfo/Index/text()", xmlNSmgr).Item(i).Value
                    BySizeCounterInfo.Count = xmlNodeBySizeCounter.SelectNodes("//BySizeCounterInfo/Count/text()", xmlNSmgr).Item(i).Value
                    BySizeCounterInfo.SizeCode = xmlNodeBySizeCounter.SelectNodes("//BySizeCounterInfo/SizeCode/text()", xmlNSmgr).Item(i).Value
                    CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(BySizeCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Dim SetNode As XmlNode = Nothing
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Replaces ConsumableList with a new list built from Consumable elements. It returns True
        ''' when the loop finishes and False on an exception, in which case the caller is left
        ''' holding the partly filled new list.
        ''' </summary>
        Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ConsumableList As DataObjectV613.Device.AdminInfo.CConsumableList) As Boolean

            Dim MessageType As String = ""
            Dim ScopeName As String = ""

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            Dim xmlNodeList As System.Xml.XmlNodeList
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNSmgr.AddNamespace("m", MessageNamespace)
            ' The caller's reference is cleared before parsing starts, so the previous list is not
            ' kept whatever the outcome.
            ConsumableList = Nothing

            Try

                Dim i As Integer = 0
                xmlNodeList = xmlDocument.SelectNodes("//ConsumableList/Consumable")
                ConsumableList = Nothing
                ConsumableList = New DataObjectV613.Device.AdminInfo.CConsumableList
                Dim xmlNodeConsumable As XmlNode
                For Each xmlNodeConsumable In xmlNodeList

                    Dim Consumable As New AdminInfo.Comsumable.CConsumable
                    ' The indexed node goes to isNullStr without .Value being read here, so an
                    ' index past the end passes Nothing instead of throwing. The i-th pairing
                    ' still assumes every Consumable carries each field; otherwise later entries
                    ' take values belonging to another consumable.
                    Consumable.Color = isNullStr(xmlNodeConsumable.SelectNodes("//Consumable/Color/text()", xmlNSmgr).Item(i))
                    Consumable.Name = isNullStr(xmlNodeConsumable.SelectNodes("//Consumable/Name/text()", xmlNSmgr).Item(i))
                    Consumable.Type = isNullStr(xmlNodeConsumable.SelectNodes("//Consumable/Type/text()", xmlNSmgr).Item(i))

                    Consumable.CurrentLevel.LevelPer = isNullStr(xmlNodeConsumable.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", xmlNSmgr).Item(i))
                    Consumable.CurrentLevel.LevelState = isNullStr(xmlNodeConsumable.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", xmlNSmgr).Item(i))
                    Consumable.StartDate.Year = isNullStr(xmlNodeConsumable.SelectNodes("//Consumable/StartDate/Year/text()", xmlNSmgr).Item(i))
                    Consumable.StartDate.Month = isNullStr(xmlNodeConsumable.SelectNodes("//Consumable/StartDate/Month/text()", xmlNSmgr).Item(i))
                    Consumable.StartDate.Day = isNullStr(xmlNodeConsumable.SelectNodes("//Consumable/StartDate/Day/text()", xmlNSmgr).Item(i))
                    Consumable.EndForecast.Year = isNullStr(xmlNodeConsumable.SelectNodes("//Consumable/EndForecast/Year/text()", xmlNSmgr).Item(i))
                    Consumable.EndForecast.Month = isNullStr(xmlNodeConsumable.SelectNodes("//Consumable/EndForecast/Month/text()", xmlNSmgr).Item(i))
                    Consumable.EndForecast.Day = isNullStr(xmlNodeConsumable.SelectNodes("//Consumable/EndForecast/Day/text()", xmlNSmgr).Item(i))

                    ' A copy is stored, so the list entry is a separate object from the working
                    ' instance.
                    ConsumableList.Add(Consumable.Copy)
                    i = i + 1
                Next

                Return True

            Catch ex As Exception
                Dim SetNode As XmlNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Appends one parsed group per ReferLicenceGroup element to the existing
        ''' ReferLicenceGroupList and returns how many elements were found. It returns 0 when the
        ''' list is Nothing or an exception occurs.
        ''' </summary>
        Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceSetting As DataObjectV613.Device.AdminSetting.Permanent.CReferLicenceSetting) As Integer
            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            Dim xmlNodeList As System.Xml.XmlNodeList
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNSmgr.AddNamespace("m", MessageNamespace)

            Dim ReferLicenceGroup As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup

            ' The list must already exist; it is appended to, never cleared, so calling twice
            ' doubles the entries.
            If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return 0
            End If

            Try
                xmlNodeList = xmlDocument.SelectNodes("//ReferLicenceGroup")
                Dim xmlNodeLicence As XmlNode
                For Each xmlNodeLicence In xmlNodeList
                    ReferLicenceGroup = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                    ' Re-parsing the group's OuterXml as its own document makes
                    ' SetReferLicenceGroup's "//ReferLicenceGroup" paths see only this group. Its
                    ' Boolean result is ignored, so a group that failed part-way is still
                    ' appended.
                    SetReferLicenceGroup(xmlNodeLicence.OuterXml, MessageNamespace, ReferLicenceGroup)
                    ReferLicenceSetting.ReferLicenceGroupList.Add(ReferLicenceGroup.Copy)
                Next
                ' The count is the number of elements found, not the number parsed successfully.
                Return xmlNodeList.Count
            Catch ex As Exception
                Dim SetNode As XmlNode = Nothing
                Return 0
            End Try

        End Function

        ''' <summary>
        ''' Returns the text of the first LogStatus/AuditLog element, or "" when that element is
        ''' absent or has no text.
        ''' </summary>
        Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNSmgr.AddNamespace("m", MessageNamespace)

            Try
                Dim xmlNode As XmlNode = xmlDocument.SelectSingleNode("//LogStatus/AuditLog")
                If xmlNode Is Nothing Then
                    Return ""
                Else
                    ' If AuditLog exists but is empty it has no text node, so SelectSingleNode
                    ' returns Nothing, .Value throws, and the Catch returns "".
                    Return xmlDocument.SelectSingleNode("//LogStatus/AuditLog/text()").Value
                End If
            Catch ex As Exception
                Dim xmlNode As XmlNode = Nothing
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' Fills one licence group from a message holding a ReferLicenceGroup element. It returns
        ''' True when the element is absent (the group is left unchanged) and False when a required
        ''' field is missing.
        ''' </summary>
        Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As Boolean

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNSmgr.AddNamespace("m", MessageNamespace)

            Try
                Dim xmlNodeReferLicenceGroup As XmlNode = xmlDocument.SelectSingleNode("//ReferLicenceGroup")
                If Not xmlNodeReferLicenceGroup Is Nothing Then
                    ' ReferGroupNo and ReferPossibleLevel are required, because their .Value is
                    ' read without a check. ReferGroupName is optional and defaults to "".
                    ReferLicenceGroup.ReferGroupNo = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value
                    If xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") IsNot Nothing Then
                        ReferLicenceGroup.ReferGroupName = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
                    Else
                        ReferLicenceGroup.ReferGroupName = ""
                    End If
                    ' A missing ReferPossibleLevel throws after ReferGroupNo and ReferGroupName
                    ' are already set, so on False the group can be partly filled.
                    ReferLicenceGroup.ReferPossibleLevel = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Copies Support, MaxValue and UserEdit for the Abbr, GroupAbbr and ProgramKeyInfo
        ''' configurations into Address. Each block is read only when its guard element exists.
        ''' </summary>
        Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Address As DataObjectV613.Device.CAddress) As Boolean
            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNSmgr.AddNamespace("m", MessageNamespace)

            Try
                Dim xmlNodeAddressConfiguration As XmlNode = xmlDocument.SelectSingleNode("//Abbr")
                If Not xmlNodeAddressConfiguration Is Nothing Then
                    ' The Abbr guard also covers the GroupAbbr reads below. A message with Abbr
                    ' but no GroupAbbr values throws after the Abbr configuration has been
                    ' written.
                    Address.AbbrConfiguration.Support = xmlDocument.SelectSingleNode("//Abbr/Support/text()").Value
                    Address.AbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//Abbr/MaxValue/text()").Value
                    Address.AbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//Abbr/UserEdit/text()").Value
                    Address.GroupAbbrConfiguration.Support = xmlDocument.SelectSingleNode("//GroupAbbr/Support/text()").Value
                    Address.GroupAbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                    Address.GroupAbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value
                End If
                ' ProgramKeyInfo is optional; without it, ProgramKeyConfiguration is left as it
                ' was.
                xmlNodeAddressConfiguration = xmlDocument.SelectSingleNode("//ProgramKeyInfo")
                If Not xmlNodeAddressConfiguration Is Nothing Then
                    Address.ProgramKeyConfiguration.Support = xmlDocument.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                    Address.ProgramKeyConfiguration.MaxValue = xmlDocument.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                    Address.ProgramKeyConfiguration.UserEdit = xmlDocument.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
                End If
                Return True
            Catch ex As Exception
                ' This Catch has no Return, so the function runs off its end and returns the
                ' Boolean default, False.
                Dim xmlNode As XmlNode = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Parses each Abbr element and overwrites the collection entries whose AbbrNo matches it.
        ''' It returns the number of Abbr elements found, or 0 on an exception.
        ''' </summary>
        Public Shared Function SetAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AbbrCollection As DataObjectV613.Device.Address.CAbbrCollection) As Integer
            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            ' Whitespace-only text nodes are kept, so the OuterXml passed to SetAbbr still carries
            ' them; for example, an element holding only spaces keeps a text node instead of
            ' becoming empty.
            xmlDocument.PreserveWhitespace = True
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNSmgr.AddNamespace("m", MessageNamespace)

            Dim i As Integer
            Dim AbbrWk As DataObjectV613.Device.Address.CAbbr

            Try
                Dim xmlNodeList As XmlNodeList = xmlDocument.SelectNodes("//Abbr")
                For Each xmlNodeAbbr As XmlNode In xmlNodeList
                    AbbrWk = New DataObjectV613.Device.Address.CAbbr
                    ' SetAbbr's result is not checked, so the entry is matched on whatever AbbrNo
                    ' it managed to fill in.
                    SetAbbr(xmlNodeAbbr.OuterXml, MessageNamespace, AbbrWk)
                    ' Scans positions 1 to Count and reads index i-1, covering 0 to Count-1. Every
                    ' match is replaced, not just the first. An Abbr with no match is dropped but
                    ' still counted in the return value.
                    For i = 1 To AbbrCollection.Count
                        If AbbrCollection.Item(i - 1).AbbrNo = AbbrWk.AbbrNo Then
                            AbbrCollection.Item(i - 1) = AbbrWk.Copy
                        End If
                    Next
                Next
                Return xmlNodeList.Count
            Catch ex As Exception
                Dim xmlNode As XmlNode = Nothing
                Return 0
            End Try

        End Function

        ''' <summary>
        ''' Appends a copy of each parsed BoxInfo element to UserBoxList and returns the number of
        ''' elements found. It returns 0 when the list is Nothing or parsing throws.
        ''' </summary>
        Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As DataObjectV613.Device.Box.CUserBoxList) As Integer
            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNSmgr.AddNamespace("m", MessageNamespace)

            Dim BoxInfo As DataObjectV613.Device.Box.CBoxInfo
            If UserBoxList Is Nothing Then
                Return 0
            End If
            Try
                Dim xmlNodeList As XmlNodeList = xmlDocument.SelectNodes("//BoxInfo")
                For Each xmlNodeBoxInfo As XmlNode In xmlNodeList
                    BoxInfo = New DataObjectV613.Device.Box.CBoxInfo
                    SetBox(xmlNodeBoxInfo.OuterXml, MessageNamespace, BoxInfo)
                    ' Entries are appended without checking for duplicates, and SetBox's result is
                    ' ignored.
                    UserBoxList.Add(BoxInfo.Copy)
                Next
                Return xmlNodeList.Count
            Catch ex As Exception
                Dim xmlNode As XmlNode = Nothing
                Return 0
            End Try

        End Function

        ''' <summary>
        ''' Parses each GroupAbbr element and overwrites the first collection entry with the same
        ''' GroupAbbrNo. It returns the element count, or 0 when the collection is Nothing or an
        ''' exception occurs.
        ''' </summary>
        Public Shared Function SetGroupAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbrCollection As DataObjectV613.Device.Address.CGroupAbbrCollection) As Integer

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNSmgr.AddNamespace("m", MessageNamespace)

            Dim GroupAbbr As DataObjectV613.Device.Address.CGroupAbbr
            Dim i As Integer

            If GroupAbbrCollection Is Nothing Then
                Return 0
            End If
            Try
                Dim xmlNodeList As XmlNodeList = xmlDocument.SelectNodes("//GroupAbbr")
                For Each xmlNodeGroupAbbr As XmlNode In xmlNodeList
                    GroupAbbr = New DataObjectV613.Device.Address.CGroupAbbr
                    SetGroupAbbr(xmlNodeGroupAbbr.OuterXml, MessageNamespace, GroupAbbr)
                    i = 0
                    ' Probes indexes 0 through 1999 and stops at the first match. Without a match,
                    ' i reaches 2000 and the Until ends the loop, so the collection must answer
                    ' Item for each of those indexes and an unmatched group is not stored.
                    Do
                        If GroupAbbr.GroupAbbrNo = GroupAbbrCollection.Item(i).GroupAbbrNo Then
                            GroupAbbrCollection.Item(i) = GroupAbbr.Copy
                            Exit Do
                        End If
                        i = i + 1
                    Loop Until i > 1999

                Next
                ' Counts every GroupAbbr element, including those that matched no entry.
                Return xmlNodeList.Count
            Catch ex As Exception
                Dim xmlNode As XmlNode = Nothing
                Return 0
            End Try

        End Function
    End Class
End Namespace
