' Parses device XML messages into the program's data objects: consumables, licence groups, audit
' log status, address limits, box entries, abbreviated numbers, group abbreviations, program keys
' and error info. The list-level methods select each repeated element, pass its OuterXml to the
' matching single-item method, and then either append the result to the caller's list or overwrite
' the entry with the same key in the caller's collection. The single-item methods fill an object
' in one of two ways: some read fixed XPath paths field by field, and the rest build a new object
' with XmlSerializer and hand it back through the ByRef parameter. The message text is always
' parsed outside any Try block, so malformed XML reaches the caller as an exception rather than as
' False, 0 or an empty string. Errors inside the Try blocks come back as False, 0 or "" depending
' on the method. The methods are Shared and hold no state between calls.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.Comsumable
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box

Namespace Utility
	Partial Public Class CMessageUtility

#Region "IWS5.0 OSAKA Common"
        ''' <summary>
        ''' メッセージからConsumableListデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the Consumable information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <param name="ConsumableList">AdminInfo DataObject</param>
        ''' <returns>True: Success, False: Failure</returns>
        ''' <remarks></remarks>
        Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ConsumableList As CConsumableList) As Boolean
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' Parsing happens before the Try, so a malformed message throws to the caller instead
            ' of returning False.
            xmlDoc.LoadXml(xmlMessage)
            Dim nodes As XmlNodeList

            'Set up namespace support
            Dim xmlNSMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            ' The "m" prefix is registered, but none of the paths in this method use it, so they
            ' only match elements that have no namespace.
            xmlNSMgr.AddNamespace("m", MessageNamespace)
            ConsumableList = Nothing

            Dim i As Integer
            Dim consumable As CConsumable
            Try
                ' i counts the Consumable nodes handled so far and serves as a position in the
                ' document-wide lists read inside the loop.
                i = 0
                nodes = xmlDoc.SelectNodes("//ConsumableList/Consumable")
                ConsumableList = Nothing
                ConsumableList = New CConsumableList()

                ' Each field path starts with //, so even when called on a node it searches the
                ' whole document and returns every matching text node in document order; Item(i)
                ' takes the one at this Consumable's position. With two Consumables, the second
                ' one receives the texts at index 1. Fields therefore line up only when every
                ' Consumable carries each child element.
                For Each node As XmlNode In nodes
                    'Instantiate objects
                    consumable = New CConsumable()

                    '<Consumable>
                    '    <Color>LxCyanM</Color> ●LxCyanM [0..1] 0..1
                    '    <Name/> [0..1] 0..1
                    '    <Type/> [0..1] 0..1
                    '    <StartDate> [0..1] 0..1
                    '      <Year/> [0..1] 0..1
                    '      <Month/> [0..1] 0..1
                    '      <Day/> [0..1] 0..1
                    '    </StartDate>
                    '    <EndForecast> [0..1] 0..1
                    '      <Year/> [0..1] 0..1
                    '      <Month/> [0..1] 0..1
                    '      <Day/> [0..1] 0..1
                    '    </EndForecast>
                    '    <CurrentLevel>
                    '      <LevelPer/> [0..1] 0..1
                    '      <LevelState/> [0..1] 0..1
                    '    </CurrentLevel>
                    '  </Consumable>

                    consumable.Color = isNullStr(node.SelectNodes("//Consumable/Color/text()", xmlNSMgr).Item(i))
                    consumable.Name = isNullStr(node.SelectNodes("//Consumable/Name/text()", xmlNSMgr).Item(i))
                    consumable.Type = isNullStr(node.SelectNodes("//Consumable/Type/text()", xmlNSMgr).Item(i))
                    ' CurrentLevel, StartDate and EndForecast are filled on the members that the
                    ' new CConsumable already exposes; the values are stored as the text found.
                    consumable.CurrentLevel.LevelPer = isNullStr(node.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", xmlNSMgr).Item(i))
                    consumable.CurrentLevel.LevelState = isNullStr(node.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", xmlNSMgr).Item(i))
                    consumable.StartDate.Year = isNullStr(node.SelectNodes("//Consumable/StartDate/Year/text()", xmlNSMgr).Item(i))
                    consumable.StartDate.Month = isNullStr(node.SelectNodes("//Consumable/StartDate/Month/text()", xmlNSMgr).Item(i))
                    consumable.StartDate.Day = isNullStr(node.SelectNodes("//Consumable/StartDate/Day/text()", xmlNSMgr).Item(i))
                    consumable.EndForecast.Year = isNullStr(node.SelectNodes("//Consumable/EndForecast/Year/text()", xmlNSMgr).Item(i))
                    consumable.EndForecast.Month = isNullStr(node.SelectNodes("//Consumable/EndForecast/Month/text()", xmlNSMgr).Item(i))
                    consumable.EndForecast.Day = isNullStr(node.SelectNodes("//Consumable/EndForecast/Day/text()", xmlNSMgr).Item(i))

                    ' The list receives the result of Copy() on the freshly built object, and i
                    ' then moves on to the next Consumable's position.
                    ConsumableList.Add(consumable.Copy())
                    i = i + 1
                Next

                ' True is also returned when no Consumable element exists; the list is then empty
                ' rather than Nothing.
                Return True
            Catch ex As Exception
                ' The new list was assigned before the loop, so a failure part-way leaves the
                ' caller holding the entries added so far while the call returns False.
                Return False
            End Try
        End Function
#End Region

#Region "IWS6.0 Screen Setting"
        ''' <summary>
        ''' メッセージからReferLicenceGroupListデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the ReferLicenceGroup information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <param name="ReferLicenceSetting">ScreenSetting</param>
        ''' <returns>0: Failure, other than 0: Success(Count of groups)</returns>
        ''' <remarks>Function created to fix CLD-13060.</remarks>
        Public Overloads Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceSetting As CReferLicenceSetting) As Integer
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' The message is parsed before the list check, so malformed XML throws even when the
            ' caller's list is Nothing.
            xmlDoc.LoadXml(xmlMessage)
            Dim nodes As XmlNodeList

            Dim xmlNSMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            ' The list must already exist, and groups are appended to it without clearing earlier
            ' entries; a missing list returns 0 before any group is parsed.
            If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return (0)
            Else
                Try
                    Dim referLicenceGroup As CReferLicenceGroup
                    ' Every ReferLicenceGroup element in the message is taken, at any depth.
                    nodes = xmlDoc.SelectNodes("//ReferLicenceGroup")

                    For Each node As XmlNode In nodes
                        referLicenceGroup = New CReferLicenceGroup()
                        'Set value
                        SetReferLicenceGroup(node.OuterXml, MessageNamespace, referLicenceGroup)
                        ' SetReferLicenceGroup's Boolean is not checked, so a group whose parse
                        ' failed is still appended with whatever fields were set before the
                        ' failure.
                        ReferLicenceSetting.ReferLicenceGroupList.Add(referLicenceGroup.Copy())

                    Next
                    ' The result is the number of matched elements. A message with no groups also
                    ' gives 0, so 0 alone does not mean an exception occurred; three groups give
                    ' 3.
                    Return (nodes.Count)
                Catch ex As Exception
                    ' Groups appended before the exception stay in the caller's list.
                    Return (0)
                End Try

            End If

        End Function
#End Region

#Region "IWS7.5 Setting Administration"
        ''' <summary>
        ''' メッセージからAuditLogへ設定情報を設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the SetLogStatus information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <returns>AuditLog status, empty string on failure</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNSMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            Try
                ' A missing AuditLog element returns "" without further reads.
                If xmlDoc.SelectSingleNode("//LogStatus/AuditLog") Is Nothing Then
                    Return ("")
                Else
                    ' An AuditLog element with no text gives Nothing from text(), so reading
                    ' .Value throws and the Catch returns "". An empty element and a missing one
                    ' therefore look the same to the caller.
                    Return (xmlDoc.SelectSingleNode("//LogStatus/AuditLog/text()").Value)
                End If
            Catch ex As Exception
                Return ("")
            End Try
        End Function

        ''' <summary>
        ''' メッセージからReferLicenceGroupデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the ReferLicenceGroup information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <param name="ReferLicenceGroup">ScreenSetting</param>
        ''' <returns>True: Success, False: Failure</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As CReferLicenceGroup) As Boolean
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' When called from SetReferLicenceSetting, the message is one group's OuterXml, so the
            ' group element is the document root.
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNSMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            Try
                If xmlDoc.SelectSingleNode("//ReferLicenceGroup") Is Nothing Then
                    ' Exit Try jumps past End Try to End Function with no Return, so the function
                    ' yields False, the Boolean default, and leaves the object untouched.
                    Exit Try
                Else
                    ' ReferGroupNo and ReferPossibleLevel must have text. If either is absent,
                    ' .Value on Nothing throws and False is returned, and any field set before
                    ' that point keeps its new value.
                    ReferLicenceGroup.ReferGroupNo = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value
                    'Create change IWS-300008 Start
                    If Not xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") Is Nothing Then
                        ReferLicenceGroup.ReferGroupName = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
                    Else
                        ReferLicenceGroup.ReferGroupName = ""
                    End If
                    'Create change IWS-300008 End
                    ReferLicenceGroup.ReferPossibleLevel = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' メッセージからAddressデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the address configuration to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <param name="Address">Address DataObject</param>
        ''' <returns>True: Success, False: Failure</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Address As CAddress, ByVal IsVlanEnable As Boolean) As Boolean
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNSMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            Try
                'SCAN-11184 2017/09/19
                'If IsVlanEnable=True then Address-Max/2
                If Not xmlDoc.SelectSingleNode("//Abbr") Is Nothing Then
                    Address.AbbrConfiguration.Support = xmlDoc.SelectSingleNode("//Abbr/Support/text()").Value
                    Address.AbbrConfiguration.MaxValue = xmlDoc.SelectSingleNode("//Abbr/MaxValue/text()").Value
                    Address.AbbrConfiguration.UserEdit = xmlDoc.SelectSingleNode("//Abbr/UserEdit/text()").Value

                    Address.GroupAbbrConfiguration.Support = xmlDoc.SelectSingleNode("//GroupAbbr/Support/text()").Value
                    Address.GroupAbbrConfiguration.MaxValue = xmlDoc.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                    Address.GroupAbbrConfiguration.UserEdit = xmlDoc.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value

                    If IsVlanEnable = True Then
                        ' With VLAN enabled each limit is halved after the raw value is stored.
                        ' CInt followed by / is floating-point division, so "100" becomes "50" and
                        ' "101" becomes "50.5", with the separator following the current culture.
                        ' A MaxValue that CInt cannot convert throws and returns False.
                        Address.AbbrConfiguration.MaxValue = (CInt(Address.AbbrConfiguration.MaxValue) / 2).ToString()
                        Address.GroupAbbrConfiguration.MaxValue = (CInt(Address.GroupAbbrConfiguration.MaxValue) / 2).ToString()
                    End If
                End If

                ' ProgramKeyInfo is read independently of the Abbr section; either one may be
                ' absent.
                If Not xmlDoc.SelectSingleNode("//ProgramKeyInfo") Is Nothing Then
                    Address.ProgramKeyConfiguration.Support = xmlDoc.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                    Address.ProgramKeyConfiguration.MaxValue = xmlDoc.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                    Address.ProgramKeyConfiguration.UserEdit = xmlDoc.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
                    If IsVlanEnable = True Then
                        Address.ProgramKeyConfiguration.MaxValue = (CInt(Address.ProgramKeyConfiguration.MaxValue) / 2).ToString()
                    End If
                End If
                ' True is also returned when neither section is present, and Address is then left
                ' as it was.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' メッセージからAbbrListデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the Abbr information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <returns>0: Failure, other than 0: Success(Count of Address)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AbbrCollection As CAbbrCollection) As Integer
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' Whitespace is kept so that each Abbr fragment passed to SetAbbr carries its text as
            ' it appeared in the message.
            xmlDoc.PreserveWhitespace = True
            xmlDoc.LoadXml(xmlMessage)

            'Set up namespace support
            Dim xmlNSMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            Dim nodes As XmlNodeList
            Dim i As Integer
            Dim abbr As CAbbr
            Try
                ' Every Abbr element in the message is taken, at any depth.
                nodes = xmlDoc.SelectNodes("//Abbr")
                For Each node As XmlNode In nodes
                    'Instantiate objects
                    abbr = New CAbbr()
                    ' SetAbbr replaces abbr through ByRef with a newly deserialized object. It
                    ' throws on XML the serializer rejects, and that exception is caught below so
                    ' the call returns 0.
                    SetAbbr(node.OuterXml, MessageNamespace, abbr)

                    ' The loop runs from 1 to Count and indexes with i - 1. Keys are compared as
                    ' strings and every matching entry is overwritten, not only the first. An Abbr
                    ' whose number matches no entry is dropped, so the collection never grows
                    ' here. For example, with entries numbered 1, 2 and 3 and an incoming AbbrNo
                    ' of 2, only index 1 changes. A collection that is Nothing throws here and
                    ' yields 0.
                    For i = 1 To AbbrCollection.Count
                        'Compare MFP Key
                        If CStr(AbbrCollection.Item(i - 1).AbbrNo) = CStr(abbr.AbbrNo) Then
                            'Assign Destination data
                            AbbrCollection.Item(i - 1) = abbr.Copy()
                        End If
                    Next i
                Next

                ' The result counts the Abbr elements read, not the entries replaced.
                Return (nodes.Count)
            Catch ex As Exception
                Return (0)
            End Try

        End Function

        ''' <summary>
        ''' メッセージからBoxListデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the Box information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <returns>0: Failure, other than 0: Success(Count of Address)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As CUserBoxList) As Integer
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            'Set up namespace support
            Dim xmlNSMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            ' The list must exist, and boxes are appended to it without clearing earlier entries.
            If UserBoxList Is Nothing Then
                Return (0)
            Else
                Try
                    Dim box As CBoxInfo
                    Dim nodes As XmlNodeList
                    ' Every BoxInfo element in the message is taken, at any depth.
                    nodes = xmlDoc.SelectNodes("//BoxInfo")

                    For Each node As XmlNode In nodes
                        box = New CBoxInfo()
                        'Set value
                        SetBox(node.OuterXml, MessageNamespace, box)
                        ' SetBox's Boolean is not checked, so a box whose required fields were
                        ' missing is still appended with the fields set before the failure.
                        UserBoxList.Add(box.Copy())

                    Next
                    ' The result is the number of BoxInfo elements, which is also 0 when none are
                    ' found.
                    Return (nodes.Count)
                Catch ex As Exception
                    Return (0)
                End Try

            End If
        End Function
        ''' <summary>
        ''' メッセージからGroupAbbrListデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the GroupAbbr information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <returns>0: Failure, other than 0: Success(Count of Address)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetGroupAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbrCollection As CGroupAbbrCollection) As Integer
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            'Set up namespace support
            Dim xmlNSMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            If GroupAbbrCollection Is Nothing Then
                Return (0)
            Else
                Try
                    Dim groupAbbr As CGroupAbbr
                    Dim nodes As XmlNodeList
                    Dim i As Integer
                    nodes = xmlDoc.SelectNodes("//GroupAbbr")

                    For Each node As XmlNode In nodes
                        groupAbbr = New CGroupAbbr()
                        'Set value
                        SetGroupAbbr(node.OuterXml, MessageNamespace, groupAbbr)
                        ' Only the first entry with the same GroupAbbrNo is overwritten, after
                        ' which the search stops. The keys are compared with = as they are, not
                        ' converted to strings as in SetAbbrList. A group with no matching entry
                        ' is dropped.
                        For i = 0 To GroupAbbrCollection.Count - 1
                            'Compare Key
                            If (groupAbbr.GroupAbbrNo = GroupAbbrCollection(i).GroupAbbrNo) Then
                                GroupAbbrCollection(i) = groupAbbr.Copy()
                                Exit For
                            End If
                        Next i

                    Next
                    ' The result counts GroupAbbr elements read, whether or not any of them
                    ' matched an entry.
                    Return (nodes.Count)
                Catch ex As Exception
                    Return (0)
                End Try

            End If
        End Function
        ''' <summary>
        ''' メッセージからProgramKeyListデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the ProgramKey information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <returns>0: Failure, other than 0: Success(Count of Address)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetProgramKeyList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKeyCollection As CProgramKeyCollection, ByVal isCompactXPS As Boolean, ByVal isHdd As Boolean) As Integer
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' Whitespace is kept for the fragments that SetProgramKey deserializes, as in
            ' SetAbbrList.
            xmlDoc.PreserveWhitespace = True
            xmlDoc.LoadXml(xmlMessage)

            'Set up namespace support
            Dim xmlNSMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            If ProgramKeyCollection Is Nothing Then
                Return (0)
            Else
                Try
                    Dim programKey As CProgramKey
                    Dim nodes As XmlNodeList
                    Dim i As Integer
                    nodes = xmlDoc.SelectNodes("//ProgramKey")

                    For Each node As XmlNode In nodes
                        programKey = New CProgramKey()
                        'Set value
                        SetProgramKey(node.OuterXml, MessageNamespace, programKey, isCompactXPS, isHdd)

                        ' A key is used only when its KeyNo matches an existing entry.
                        ' ChgDecimalpoint runs on it just before Copy() stores it in that slot and
                        ' the search stops. Keys that match no entry are discarded without that
                        ' call, and the two format flags have already been applied by
                        ' SetProgramKey.
                        For i = 0 To ProgramKeyCollection.Count - 1
                            'Compare Key
                            If (programKey.KeyNo = ProgramKeyCollection.Item(i).KeyNo) Then

                                'SCAN-8012 Start
                                ChgDecimalpoint(programKey)
                                'SCAN-8012 End

                                ProgramKeyCollection.Item(i) = programKey.Copy()

                                Exit For
                            End If
                        Next


                    Next
                    ' The result counts ProgramKey elements read, not entries replaced.
                    Return (nodes.Count)
                Catch ex As Exception
                    Return (0)
                End Try

            End If
        End Function

        ''' <summary>
        ''' メッセージからBoxInfoデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the Box information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <returns>True: Success, False: Failure</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef box As CBoxInfo) As Boolean
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNSMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMgr.AddNamespace("m", MessageNamespace)

            Try
                ' False is returned when the message has no BoxInfo element, and the box is then
                ' left unchanged.
                If xmlDoc.SelectSingleNode("//BoxInfo") Is Nothing Then
                    Return (False)
                Else
                    ' BoxID, Attribute, Type, Name and SearchKey must have text. A missing one
                    ' throws and returns False, and the fields assigned before it keep their new
                    ' values.
                    box.BoxID = xmlDoc.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                    box.ComInf.BoxAttribute.Attribute = xmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                    box.ComInf.BoxAttribute.BoxType = xmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                    box.ComInf.BoxName = xmlDoc.SelectSingleNode("//BoxInfo/Name/text()").Value

                    box.SearchKey = xmlDoc.SelectSingleNode("//BoxInfo/SearchKey/text()").Value

                    ' UserName, ServerName and TrackID check both the element and its text, so an
                    ' absent or empty element leaves the box's existing value unchanged.
                    If Not xmlDoc.SelectSingleNode("//BoxInfo/UserName") Is Nothing AndAlso xmlDoc.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                        box.CreateInf.UserName = xmlDoc.SelectSingleNode("//BoxInfo/UserName/text()").Value
                    End If

                    If Not xmlDoc.SelectSingleNode("//BoxInfo/ServerName") Is Nothing Then
                        If Not xmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()") Is Nothing Then
                            box.ServerName = xmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                        End If
                    End If

                    If Not xmlDoc.SelectSingleNode("//BoxInfo/TrackID") Is Nothing AndAlso xmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                        box.TrackID = xmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                    End If
                    ' These optional fields check only the text node, which is also Nothing when
                    ' the element itself is missing, so the existing value is kept in both cases.
                    If Not xmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()") Is Nothing Then
                        box.CreateInf.CreatorName = xmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                    End If
                    If Not xmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()") Is Nothing Then
                        box.ValidPassword = xmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                    End If

                    If Not xmlDoc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()") Is Nothing Then
                        box.GenFormatAutoCnv = xmlDoc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()").Value
                    End If

                    If Not xmlDoc.SelectSingleNode("//BoxInfo/SmbEncryption/text()") Is Nothing Then
                        box.SmbEncryption = xmlDoc.SelectSingleNode("//BoxInfo/SmbEncryption/text()").Value
                    End If

                End If

                Return (True)
            Catch ex As Exception
                Return (False)
            Finally
                ' Finally runs on every path, including the early Return False, and only drops the
                ' local document reference.
                xmlDoc = Nothing
            End Try

        End Function
#End Region

#Region "IWS7.5 Address Book / Program Key"
        ''' <summary>
        ''' メッセージからAbbrデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the Abbr information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <param name="Abbr">Abbr</param>
        ''' <returns>True: Success, False: Failure</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Abbr As CAbbr) As Boolean
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.PreserveWhitespace = True
            xmlDoc.LoadXml(xmlMessage)

            ' The serializer reads from the root element, which must be what XmlSerializer expects
            ' for CAbbr. Otherwise Deserialize throws InvalidOperationException, and nothing in
            ' this method catches it. MessageNamespace is not used here.
            Dim xmlReaderNode As XmlNodeReader = New XmlNodeReader(xmlDoc.DocumentElement)
            Dim xmlSerializer As XmlSerializer = CType(New XmlSerializer(GetType(CAbbr)), XmlSerializer)
            Dim obj As Object = xmlSerializer.Deserialize(xmlReaderNode)
            If Not obj Is Nothing Then
                ' Assigning through ByRef replaces the caller's object with the deserialized one,
                ' so any values the old object held are lost.
                Abbr = CType(obj, CAbbr)
                ' The result is always marked Modified, whatever the message carried.
                Abbr.EditFlag = CEnumDefine.EEditFlag.Modified
                Return True
            End If
            ' False is returned only when Deserialize gives Nothing.
            Return False
        End Function

        ''' <summary>
        ''' メッセージからErrorInfoデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the ErrorInfo information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <param name="ErrorInfo">ErrorInfo</param>
        ''' <returns>True: Success, False: Failure</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetErrorInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ErrorInfo As Data.CSetErrorInfo) As Boolean
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.PreserveWhitespace = True
            xmlDoc.LoadXml(xmlMessage)

            ' This works like SetAbbr: the root element must match what the serializer expects for
            ' CSetErrorInfo, and a mismatch throws to the caller.
            Dim xmlReaderNode As XmlNodeReader = New XmlNodeReader(xmlDoc.DocumentElement)
            Dim xmlSerializer As XmlSerializer = CType(New XmlSerializer(GetType(Data.CSetErrorInfo)), XmlSerializer)
            Dim obj As Object = xmlSerializer.Deserialize(xmlReaderNode)
            If Not obj Is Nothing Then
                ' Unlike the Abbr, GroupAbbr and ProgramKey readers, this sets no edit flag.
                ErrorInfo = CType(obj, Data.CSetErrorInfo)

                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' メッセージからGroupAbbrデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the GroupAbbr information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <param name="GroupAbbr">GroupAbbr DataObject</param>
        ''' <returns>True: Success, False: Failure</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbr As CGroupAbbr) As Boolean
            Dim xmlSerializer As XmlSerializer = CType(New XmlSerializer(GetType(CGroupAbbr)), XmlSerializer)
            ' The text is deserialized straight from a StringReader with no XmlDocument in
            ' between. Parse and mapping errors throw to the caller, and MessageNamespace is not
            ' used.
            Dim obj As Object = xmlSerializer.Deserialize(CType(New StringReader(xmlMessage), TextReader))
            If Not obj Is Nothing Then
                GroupAbbr = CType(obj, CGroupAbbr)
                ' As with SetAbbr, the replacement object is always marked Modified.
                GroupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' メッセージからProgramKeyデータオブジェクトへ設定します。
        ''' </summary>
        ''' <param name="xmlMessage">an XML message that contains the ProgramKey information to parse</param>
        ''' <param name="MessageNamespace">namespace of the XML message</param>
        ''' <param name="ProgramKey">ProgramKey DataObject</param>
        ''' <returns>True: Success, False: Failure</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKey As CProgramKey, Optional isCompactXPS As Boolean = True, Optional IsHdd As Boolean = True) As Boolean
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.PreserveWhitespace = True
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlReaderNode As XmlNodeReader = New XmlNodeReader(xmlDoc.DocumentElement)
            Dim xmlSerializer As XmlSerializer = CType(New XmlSerializer(GetType(CProgramKey)), XmlSerializer)
            ' Both flags default to True, and with those defaults the FileFormat is left exactly
            ' as deserialized.
            Dim obj As Object = xmlSerializer.Deserialize(xmlReaderNode)
            If Not obj Is Nothing Then
                ProgramKey = CType(obj, CProgramKey)

                ' When the device does not support CompactXps, that format is rewritten to "Pdf".
                If isCompactXPS = False Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "CompactXps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                ' When IsHdd is False, "Xps" is rewritten to "Pdf". Each check tests its own exact
                ' value, so a "CompactXps" already turned into "Pdf" is not affected, and any
                ' other format passes through unchanged. For example, with both flags False,
                ' "CompactXps" and "Xps" both end as "Pdf", while "Tiff" stays "Tiff".
                If IsHdd = False Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "Xps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                ' The flag is set after the format rewrites, so every key returned with True is
                ' marked Modified.
                ProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified
                Return True
            End If
            Return False
        End Function
#End Region

    End Class
End Namespace
