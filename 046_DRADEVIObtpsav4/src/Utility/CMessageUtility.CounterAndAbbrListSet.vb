' Parses XML reply messages into device data objects passed in by reference: usage counters,
' consumables, licence groups, audit log status, address limits, abbreviated-address entries,
' groups and boxes. Each method loads its string into a fresh XmlDocument with the resolver
' cleared, registers the given namespace under the prefix m, then selects elements with absolute
' // paths. List readers take one of two routes. Some pair the i-th text node of a document-wide
' query with the i-th element. Others hand each element's OuterXml to a per-item parser such as
' SetReferLicenceGroup, SetAbbr, SetBox or SetGroupAbbr, which re-parses it as a standalone
' document. Failures inside the Try blocks come back as False, 0 or an empty string, while errors
' from loading the XML or registering the namespace occur before any Try and reach the caller.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Namespace Utility
Partial Public Class CMessageUtility
#Region " Const Declaration "
#End Region

#Region " Enum Declaration "

#End Region

#Region " Structure Declaration "
#End Region

#Region " Class Declaration "
#End Region

#Region " Variable Declaration "

#End Region

#Region " Constructor Declaration "

#End Region

#Region " Destructor Declaration "
#End Region

#Region " Property Declaration "

#End Region

#Region " Method Declaration "
    ''' <summary>
    ''' Refills the counter lists of CounterInfo in a fixed order: total, copy, print and scan/fax,
    ''' then the three paper-sheet lists. Each section has its own Try and returns False at once on
    ''' failure. That leaves earlier sections refilled, the current list partly filled, and later
    ''' lists as they were before the call.
    ''' </summary>
    Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As v4.DataObjectV69.Device.AdminInfo.CDeviceCounterInfo) As Boolean

        Dim xmlDoc As New XmlDocument
        Dim sKey As String = ""
        Dim iIndex As Integer = 0
        Dim sValue As String = ""
        Dim XmlNface As XmlNamespaceManager
        Dim _TotalCounterInfo As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
        Dim _CopyCounterInfo As Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
        Dim _PaperSheetCounterInfo As Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo
        Dim _PrintCounterInfo As Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
        Dim _ScanFaxCounterInfo As Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo

        Dim nodelist As XmlNodeList
        Dim xmlNode As XmlNode

        ' The resolver is cleared before loading, so DTDs or entities referenced by the message
        ' are not fetched from outside.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        XmlNface = New XmlNamespaceManager(xmlDoc.NameTable)
        ' The m prefix is registered, but the paths below carry no prefix, so they match elements
        ' that are in no namespace.
        XmlNface.AddNamespace("m", MessageNamespace)

        Try
            'Total Counter
            iIndex = 0
            ' Only TotalCounter elements under UserCounterInfo/TotalCounterList drive the loop;
            ' their number sets how many entries are built.
            nodelist = xmlDoc.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
            ' The list is replaced rather than appended to, so calling the method twice does not
            ' duplicate entries.
            CounterInfo.TotalCounterInfoList = Nothing
            CounterInfo.TotalCounterInfoList = New Device.AdminInfo.Counter.CTotalCounterInfoList
            For Each xmlChildNode As XmlNode In nodelist
                _TotalCounterInfo = New Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
                ' A // path evaluated from a child node still starts at the document root. This
                ' returns the Type text of every TotalCounter in the message, and iIndex picks the
                ' one at the loop's position. With two TotalCounter elements, pass 0 reads the
                ' first Type and pass 1 the second. A TotalCounter without Type text makes Item
                ' return Nothing, and reading Value then throws into the Catch.
                _TotalCounterInfo.Type = xmlChildNode.SelectNodes("//TotalCounter/Type/text()", XmlNface).Item(iIndex).Value
                ' Count is paired by position independently of Type, so each element is expected
                ' to carry both with text.
                _TotalCounterInfo.Count = xmlChildNode.SelectNodes("//TotalCounter/Count/text()", XmlNface).Item(iIndex).Value
                CounterInfo.TotalCounterInfoList.Add(_TotalCounterInfo)
                iIndex = iIndex + 1
            Next
        Catch ex As Exception
            ' Returning here skips every later section, so their lists keep whatever they held
            ' before the call.
            Return False
        End Try

        Try
            'Copy Counter
            iIndex = 0
            ' Copy, print and scan/fax counters follow the same document-wide, position-indexed
            ' lookup, each section replacing only its own list.
            nodelist = xmlDoc.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
            CounterInfo.CopyCounterInfoList = Nothing
            CounterInfo.CopyCounterInfoList = New Device.AdminInfo.Counter.CCopyCounterInfoList
            For Each xmlChildNode As XmlNode In nodelist
                _CopyCounterInfo = New Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
                _CopyCounterInfo.Type = xmlChildNode.SelectNodes("//CopyCounter/Type/text()", XmlNface).Item(iIndex).Value
                _CopyCounterInfo.Count = xmlChildNode.SelectNodes("//CopyCounter/Count/text()", XmlNface).Item(iIndex).Value
                CounterInfo.CopyCounterInfoList.Add(_CopyCounterInfo)
                iIndex = iIndex + 1
            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

        Try
            'Print Counter
            iIndex = 0
            nodelist = xmlDoc.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")
            CounterInfo.PrintCounterInfoList = Nothing
            CounterInfo.PrintCounterInfoList = New Device.AdminInfo.Counter.CPrintCounterInfoList
            For Each xmlChildNode As XmlNode In nodelist
                _PrintCounterInfo = New Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
                _PrintCounterInfo.Type = xmlChildNode.SelectNodes("//PrintCounter/Type/text()", XmlNface).Item(iIndex).Value
                _PrintCounterInfo.Count = xmlChildNode.SelectNodes("//PrintCounter/Count/text()", XmlNface).Item(iIndex).Value
                CounterInfo.PrintCounterInfoList.Add(_PrintCounterInfo)
                iIndex = iIndex + 1
            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

        Try
            'ScanFax Counter
            iIndex = 0
            nodelist = xmlDoc.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
            CounterInfo.ScanFaxCounterInfoList = Nothing
            CounterInfo.ScanFaxCounterInfoList = New Device.AdminInfo.Counter.CScanFaxCounterInfoList
            For Each xmlChildNode As XmlNode In nodelist
                _ScanFaxCounterInfo = New Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo
                _ScanFaxCounterInfo.Type = xmlChildNode.SelectNodes("//ScanFaxCounter/Type/text()", XmlNface).Item(iIndex).Value
                _ScanFaxCounterInfo.Count = xmlChildNode.SelectNodes("//ScanFaxCounter/Count/text()", XmlNface).Item(iIndex).Value
                CounterInfo.ScanFaxCounterInfoList.Add(_ScanFaxCounterInfo)
                iIndex = iIndex + 1
            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

        '-- 20081209 Add start
        Try
            'PaperSheet Counter
            '-- FullColor Counter
            iIndex = 0
            ' The three paper-sheet lists share one Try, so a failure in the black or double-color
            ' part leaves the full-color list already rebuilt.
            nodelist = xmlDoc.SelectNodes("//UserCounterInfo/PaperSheetCounter/FullColorCounterList/FullColorCounter")
            ' PaperSheetInfo is not created here; if it is Nothing this line throws, and False is
            ' returned after the four earlier sections were refilled.
            CounterInfo.PaperSheetInfo.FullColorCounterInfoList = Nothing
            CounterInfo.PaperSheetInfo.FullColorCounterInfoList = New Device.AdminInfo.Counter.CPaperSheetInfoList
            For Each xmlChildNode As XmlNode In nodelist
                _PaperSheetCounterInfo = New Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo
                _PaperSheetCounterInfo.Type = xmlChildNode.SelectNodes("//FullColorCounter/Type/text()", XmlNface).Item(iIndex).Value
                _PaperSheetCounterInfo.Count = xmlChildNode.SelectNodes("//FullColorCounter/Count/text()", XmlNface).Item(iIndex).Value
                CounterInfo.PaperSheetInfo.FullColorCounterInfoList.Add(_PaperSheetCounterInfo)
                iIndex = iIndex + 1
            Next

            '-- Black Counter
            iIndex = 0
            ' Black and double-color counters reuse CPaperSheetInfoList and CPaperSheetCounterInfo
            ' with the same positional pairing.
            nodelist = xmlDoc.SelectNodes("//UserCounterInfo/PaperSheetCounter/BlackCounterList/BlackCounter")
            CounterInfo.PaperSheetInfo.BlackCounterInfoList = Nothing
            CounterInfo.PaperSheetInfo.BlackCounterInfoList = New Device.AdminInfo.Counter.CPaperSheetInfoList
            For Each xmlChildNode As XmlNode In nodelist
                _PaperSheetCounterInfo = New Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo
                _PaperSheetCounterInfo.Type = xmlChildNode.SelectNodes("//BlackCounter/Type/text()", XmlNface).Item(iIndex).Value
                _PaperSheetCounterInfo.Count = xmlChildNode.SelectNodes("//BlackCounter/Count/text()", XmlNface).Item(iIndex).Value
                CounterInfo.PaperSheetInfo.BlackCounterInfoList.Add(_PaperSheetCounterInfo)
                iIndex = iIndex + 1
            Next

            '-- DoubleColor Counter
            iIndex = 0
            nodelist = xmlDoc.SelectNodes("//UserCounterInfo/PaperSheetCounter/DoubleColorCounterList/DoubleColorCounter")
            CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = Nothing
            CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = New Device.AdminInfo.Counter.CPaperSheetInfoList
            For Each xmlChildNode As XmlNode In nodelist
                _PaperSheetCounterInfo = New Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo
                _PaperSheetCounterInfo.Type = xmlChildNode.SelectNodes("//DoubleColorCounter/Type/text()", XmlNface).Item(iIndex).Value
                _PaperSheetCounterInfo.Count = xmlChildNode.SelectNodes("//DoubleColorCounter/Count/text()", XmlNface).Item(iIndex).Value
                CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList.Add(_PaperSheetCounterInfo)
                iIndex = iIndex + 1
            Next

        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try
        '-- 20081209 Add end

        Return True
    End Function

    ''' <summary>
    ''' Rebuilds DetailCounterInfo.BySizeCounterInfoList from BySizeCounterInfo elements, using the
    ''' lookup pattern of SetCounter_Total. DetailCounterInfo must already exist, and a missing
    ''' field returns False with the list partly filled.
    ''' </summary>
    Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As v4.DataObjectV69.Device.AdminInfo.CDeviceCounterInfo) As Boolean
        Dim xmlDoc As New XmlDocument
        Dim iIndex As Integer
        Dim nodelist As XmlNodeList
        Dim xmlNode As XmlNode
        Dim XmlNface As XmlNamespaceManager
        Dim _CBySizeCounterInfo As Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        XmlNface = New XmlNamespaceManager(xmlDoc.NameTable)
        XmlNface.AddNamespace("m", MessageNamespace)


        Try
            '-- BySize Counter
            iIndex = 0
            ' The list element may sit at any depth, since the path starts with //.
            nodelist = xmlDoc.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
            For Each xmlChildNode As XmlNode In nodelist
                _CBySizeCounterInfo = New Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo

                ' The i-th PaperType, Index, Count and SizeCode texts in the whole document go to
                ' the i-th entry, so every BySizeCounterInfo must carry all four with text.
                _CBySizeCounterInfo.PaperType = xmlChildNode.SelectNodes("//BySizeCounterInfo/PaperType/text()", XmlNface).Item(iIndex).Value
                _CBySizeCounterInfo.Index = xmlChildNode.SelectNodes("//BySizeCounterInfo/Index/text()", XmlNface).Item(iIndex).Value
                _CBySizeCounterInfo.Count = xmlChildNode.SelectNodes("//BySizeCounterInfo/Count/text()", XmlNface).Item(iIndex).Value
                _CBySizeCounterInfo.SizeCode = xmlChildNode.SelectNodes("//BySizeCounterInfo/SizeCode/text()", XmlNface).Item(iIndex).Value

                CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(_CBySizeCounterInfo)
                iIndex = iIndex + 1
            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

        Return True

    End Function


    ''' <summary>
    ''' SetConsumableList
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="ConsumableList"></param>
    ''' <returns>True:OK;False:NG</returns>
    ''' <remarks></remarks>
    Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ConsumableList As Device.AdminInfo.CConsumableList) As Boolean
        ' Unlike the counter methods, this one hands back a new list through the ByRef parameter,
        ' so the caller's variable ends up referring to a different object.
        Dim xmlDoc As New XmlDocument
        Dim sKey As String = ""
        Dim iIndex As Integer
        Dim sValue As String = ""
        Dim XmlNface As XmlNamespaceManager
        Dim nodelist As XmlNodeList
        Dim _consumable As Device.AdminInfo.Comsumable.CConsumable
        Dim xmlNode As XmlNode

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        XmlNface = New XmlNamespaceManager(xmlDoc.NameTable)
        XmlNface.AddNamespace("m", MessageNamespace)

        ' Clearing the caller's reference first means a failure before the new list is assigned
        ' leaves Nothing, while a failure after it leaves the partly filled list.
        ConsumableList = Nothing
        Try
            iIndex = 0
            nodelist = xmlDoc.SelectNodes("//ConsumableList/Consumable")
            ConsumableList = Nothing
            ConsumableList = New Device.AdminInfo.CConsumableList
            For Each xmlChildNode As XmlNode In nodelist
                _consumable = New Device.AdminInfo.Comsumable.CConsumable
                ' The node from Item is handed to isNullStr instead of its Value, so a missing
                ' field does not throw on this line. Positions count across the document, so each
                ' Consumable is expected to carry every field.
                _consumable.Color = isNullStr(xmlChildNode.SelectNodes("//Consumable/Color/text()", XmlNface).Item(iIndex))
                _consumable.Name = isNullStr(xmlChildNode.SelectNodes("//Consumable/Name/text()", XmlNface).Item(iIndex))
                _consumable.Type = isNullStr(xmlChildNode.SelectNodes("//Consumable/Type/text()", XmlNface).Item(iIndex))
                ' CurrentLevel, StartDate and EndForecast are not created here; CConsumable must
                ' supply them, otherwise the assignment throws and False is returned.
                _consumable.CurrentLevel.LevelPer = isNullStr(xmlChildNode.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", XmlNface).Item(iIndex))
                _consumable.CurrentLevel.LevelState = isNullStr(xmlChildNode.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", XmlNface).Item(iIndex))
                _consumable.StartDate.Year = isNullStr(xmlChildNode.SelectNodes("//Consumable/StartDate/Year/text()", XmlNface).Item(iIndex))
                _consumable.StartDate.Month = isNullStr(xmlChildNode.SelectNodes("//Consumable/StartDate/Month/text()", XmlNface).Item(iIndex))
                _consumable.StartDate.Day = isNullStr(xmlChildNode.SelectNodes("//Consumable/StartDate/Day/text()", XmlNface).Item(iIndex))
                _consumable.EndForecast.Year = isNullStr(xmlChildNode.SelectNodes("//Consumable/EndForecast/Year/text()", XmlNface).Item(iIndex))
                _consumable.EndForecast.Month = isNullStr(xmlChildNode.SelectNodes("//Consumable/EndForecast/Month/text()", XmlNface).Item(iIndex))
                _consumable.EndForecast.Day = isNullStr(xmlChildNode.SelectNodes("//Consumable/EndForecast/Day/text()", XmlNface).Item(iIndex))
                ' The list receives what Copy returns, not _consumable itself.
                ConsumableList.Add(_consumable.Copy)
                iIndex = iIndex + 1
            Next
            ' Reaching this Return inside the Try means every Consumable element was read without
            ' an exception.
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' SetReferLicenceSetting
    ''' </summary>
    ''' <param name="xmlMessage">SetReferLicenceSetting</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="ReferLicenceSetting">xml for UI</param>
    ''' <returns>LicenceCount</returns>
    ''' <remarks></remarks>
    Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceSetting As Device.AdminSetting.Permanent.CReferLicenceSetting) As Integer
        ' Appends one group per ReferLicenceGroup element to the existing ReferLicenceGroupList
        ' and returns how many elements were found. The list is not cleared, so repeated calls
        ' accumulate entries.
        Dim xmlDoc As New XmlDocument
        Dim iIndex As Integer
        Dim XmlNface As XmlNamespaceManager
        Dim nodelist As XmlNodeList
        Dim _ReferLicenceGroup As Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        XmlNface = New XmlNamespaceManager(xmlDoc.NameTable)
        XmlNface.AddNamespace("m", MessageNamespace)

        ' A missing list gives 0 without reading any group; the XML was already loaded, so
        ' malformed input still throws.
        If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then Return 0

        Dim xmlChildNode As XmlNode
        Dim xmlNode As XmlNode
        Try
            nodelist = xmlDoc.SelectNodes("//ReferLicenceGroup")
            For Each xmlChildNode In nodelist
                _ReferLicenceGroup = New Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                ' The group's OuterXml is re-parsed as its own document, so the // paths inside
                ' SetReferLicenceGroup see only this group. Its Boolean result is not checked, so
                ' a group that failed partway is still added with whatever fields it got.
                SetReferLicenceGroup(xmlChildNode.OuterXml, MessageNamespace, _ReferLicenceGroup)
                ReferLicenceSetting.ReferLicenceGroupList.Add(_ReferLicenceGroup.Copy)
            Next
            ' With no exception the element count equals the number of groups added.
            iIndex = nodelist.Count
        Catch ex As Exception
            xmlNode = Nothing
            ' An exception yields 0 even though groups appended before it stay in the list.
            iIndex = 0
        End Try
        Return iIndex
    End Function
    ''' <summary>
    ''' Returns the text of the first AuditLog under LogStatus, or an empty string. With
    ''' &lt;AuditLog&gt;1&lt;/AuditLog&gt; the result is "1". With &lt;AuditLog/&gt; there is no
    ''' text node, so Value throws and the Catch also yields "", which makes an empty element
    ''' indistinguishable from a missing one.
    ''' </summary>
    Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim _XmlDocument As New XmlDocument
        Dim _XmlNamespaceManager As XmlNamespaceManager
        Dim _Result As String
        _XmlDocument.XmlResolver = Nothing
        _XmlDocument.LoadXml(xmlMessage)

        _XmlNamespaceManager = New XmlNamespaceManager(_XmlDocument.NameTable)
        _XmlNamespaceManager.AddNamespace("m", MessageNamespace)

        Try
            Dim objXmlNode As XmlNode = _XmlDocument.SelectSingleNode("//LogStatus/AuditLog")
            If objXmlNode Is Nothing Then
                _Result = ""
                Return _Result
            End If
            _Result = _XmlDocument.SelectSingleNode("//LogStatus/AuditLog/text()").Value
        Catch ex As Exception
            Dim objXmlNode As XmlNode = Nothing
            _Result = ""
        End Try

        Return _Result

    End Function
    ''' <summary>
    ''' SetReferLicenceGroup
    ''' </summary>
    ''' <param name="xmlMessage">SetReferLicenceGroup</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="ReferLicenceGroup">xml for UI</param>
    ''' <returns>true/false</returns>
    ''' <remarks></remarks>
    Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As Boolean
        ' Fills ReferLicenceGroup from the first ReferLicenceGroup element in the given XML. With
        ' no such element the object is left untouched and True is still returned.
        Dim xmlDoc As New XmlDocument
        Dim XmlNface As XmlNamespaceManager

        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        XmlNface = New XmlNamespaceManager(xmlDoc.NameTable)
        XmlNface.AddNamespace("m", MessageNamespace)

        Try
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//ReferLicenceGroup")
            If xmlNode IsNot Nothing Then
                ' ReferGroupNo and ReferPossibleLevel must have text. A missing level throws after
                ' the number and name were written, so False can come back with a half-filled
                ' object.
                ReferLicenceGroup.ReferGroupNo = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value
                ' Only the name is optional; an absent or empty ReferGroupName is stored as an
                ' empty string.
                If xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") IsNot Nothing Then
                    ReferLicenceGroup.ReferGroupName = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
                Else
                    ReferLicenceGroup.ReferGroupName = ""
                End If
                ReferLicenceGroup.ReferPossibleLevel = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value
            End If
            Return True
        Catch _ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads Support, MaxValue and UserEdit for the abbreviated, group and program-key settings
    ''' into Address. The Abbr and ProgramKeyInfo blocks are each optional, but GroupAbbr is read
    ''' only inside the Abbr block and is required there.
    ''' </summary>
    Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Address As Device.CAddress) As Boolean
        Dim _XmlDocument As New XmlDocument
        Dim _XmlNamespaceManager As XmlNamespaceManager
        _XmlDocument.XmlResolver = Nothing
        _XmlDocument.LoadXml(xmlMessage)

        _XmlNamespaceManager = New XmlNamespaceManager(_XmlDocument.NameTable)
        _XmlNamespaceManager.AddNamespace("m", MessageNamespace)
        Try
            ' //Abbr matches any Abbr element, and each field path below takes the first match in
            ' document order.
            Dim objXmlNode As XmlNode = _XmlDocument.SelectSingleNode("//Abbr")
            If objXmlNode IsNot Nothing Then
                Address.AbbrConfiguration.Support = _XmlDocument.SelectSingleNode("//Abbr/Support/text()").Value
                Address.AbbrConfiguration.MaxValue = _XmlDocument.SelectSingleNode("//Abbr/MaxValue/text()").Value
                Address.AbbrConfiguration.UserEdit = _XmlDocument.SelectSingleNode("//Abbr/UserEdit/text()").Value
                ' When Abbr is present but GroupAbbr fields are not, Value throws and False is
                ' returned after the Abbr values were stored.
                Address.GroupAbbrConfiguration.Support = _XmlDocument.SelectSingleNode("//GroupAbbr/Support/text()").Value
                Address.GroupAbbrConfiguration.MaxValue = _XmlDocument.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                Address.GroupAbbrConfiguration.UserEdit = _XmlDocument.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value
            End If
            ' ProgramKeyInfo is checked on its own, so a message with only that block still fills
            ' its three values.
            objXmlNode = _XmlDocument.SelectSingleNode("//ProgramKeyInfo")
            If objXmlNode IsNot Nothing Then
                Address.ProgramKeyConfiguration.Support = _XmlDocument.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                Address.ProgramKeyConfiguration.MaxValue = _XmlDocument.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                Address.ProgramKeyConfiguration.UserEdit = _XmlDocument.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
            End If
            ' True is also returned when neither block exists and nothing was changed.
            Return True
        Catch ex As Exception
            Dim objXmlNode As XmlNode = Nothing
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Updates AbbrCollection in place from Abbr elements, matching on AbbrNo. Elements whose
    ''' number matches no entry are discarded, nothing is appended, and the return is the number of
    ''' Abbr elements, not the number replaced.
    ''' </summary>
    Public Shared Function SetAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AbbrCollection As Device.Address.CAbbrCollection) As Integer
        Dim _Abbr As Device.Address.CAbbr
        Dim i As Integer
        Dim j As Integer
        Dim _XmlDocument As New XmlDocument
        ' Whitespace-only text nodes are kept on load, so they remain in the OuterXml handed to
        ' SetAbbr instead of being dropped.
        _XmlDocument.PreserveWhitespace = True
        _XmlDocument.XmlResolver = Nothing
        _XmlDocument.LoadXml(xmlMessage)
        Dim XmlNface As XmlNamespaceManager = New XmlNamespaceManager(_XmlDocument.NameTable)
        XmlNface.AddNamespace("m", MessageNamespace)

        Try
            Dim objNodeList As XmlNodeList = _XmlDocument.SelectNodes("//Abbr")
            For Each objXmlNode As XmlNode In objNodeList
                _Abbr = New Device.Address.CAbbr
                SetAbbr(objXmlNode.OuterXml, MessageNamespace, _Abbr)

                ' j runs 1 to Count and reads Item(j - 1), covering positions 0 to Count - 1,
                ' without stopping at a match, so every entry with the same AbbrNo is overwritten.
                ' Example: Abbr elements numbered 5, 7 and 99 against a collection holding 5 and 7
                ' replace two entries and return 3.
                For j = 1 To AbbrCollection.Count
                    If AbbrCollection.Item(j - 1).AbbrNo = _Abbr.AbbrNo Then
                        AbbrCollection.Item(j - 1) = _Abbr.Copy
                    End If
                Next

            Next
            Return objNodeList.Count
        Catch ex As Exception
            Dim objXmlNode As XmlNode = Nothing
            ' A Nothing collection makes Count throw and ends here with 0; a message with no Abbr
            ' elements never touches the collection and also returns 0.
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Appends one CBoxInfo per BoxInfo element, each filled by SetBox from that element's own
    ''' OuterXml, and returns the element count. The list is not cleared, and boxes added before an
    ''' exception remain when 0 is returned.
    ''' </summary>
    Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As Device.Box.CUserBoxList) As Integer
        Dim BoxInfo As Device.Box.CBoxInfo
        Dim XmlNface As XmlNamespaceManager
        Dim nodelist As XmlNodeList
        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        XmlNface = New XmlNamespaceManager(xmlDoc.NameTable)
        XmlNface.AddNamespace("m", MessageNamespace)

        ' The Nothing check comes after loading, so malformed XML throws even when there is no
        ' list to fill.
        If UserBoxList Is Nothing Then Return 0

        Try
            nodelist = xmlDoc.SelectNodes("//BoxInfo")
            For Each xmlChildNode As XmlNode In nodelist
                BoxInfo = New Device.Box.CBoxInfo
                SetBox(xmlChildNode.OuterXml, MessageNamespace, BoxInfo)
                UserBoxList.Add(BoxInfo.Copy)
            Next
            Return nodelist.Count
        Catch ex As Exception
            Dim xmlNode As XmlNode = Nothing
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Replaces entries of GroupAbbrCollection whose GroupAbbrNo matches a GroupAbbr element filled
    ''' by SetGroupAbbr. Unmatched elements are dropped, and the return is the element count.
    ''' </summary>
    Public Shared Function SetGroupAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbrCollection As Device.Address.CGroupAbbrCollection) As Integer
        Dim GroupAbbr As Device.Address.CGroupAbbr
        Dim iIndex As Integer
        Dim XmlNface As XmlNamespaceManager
        Dim nodelist As XmlNodeList
        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        XmlNface = New XmlNamespaceManager(xmlDoc.NameTable)
        XmlNface.AddNamespace("m", MessageNamespace)
        If GroupAbbrCollection Is Nothing Then Return 0
        Try
            nodelist = xmlDoc.SelectNodes("//GroupAbbr")
            For Each xmlChildNode As XmlNode In nodelist
                GroupAbbr = New Device.Address.CGroupAbbr
                SetGroupAbbr(xmlChildNode.OuterXml, MessageNamespace, GroupAbbr)
                ' The scan covers fixed positions 0 to 1999 rather than the collection's count and
                ' stops at the first match, so only one entry per number is replaced, unlike
                ' SetAbbrList. An unmatched element is compared at every position up to 1999, and
                ' any exception from Item is caught and returns 0.
                For iIndex = 0 To 1999
                    If GroupAbbr.GroupAbbrNo = GroupAbbrCollection.Item(iIndex).GroupAbbrNo Then
                        GroupAbbrCollection.Item(iIndex) = GroupAbbr.Copy
                        Exit For
                    End If
                Next
            Next
            Return nodelist.Count
        Catch ex As Exception
            Dim xmlNode As XmlNode = Nothing
            Return 0
        End Try
    End Function
#End Region

#Region " Events "

#End Region

End Class
End Namespace
