' Turns device XML response messages into object-model values: consumables, reference-licence
' groups, the audit-log status, address-book capacities, and lists of abbreviated dials, group
' dials, program keys and boxes. Each list method selects every repeated element and hands its
' OuterXml to a single-item setter. That setter either reads child text nodes by XPath or
' deserializes the element with XmlSerializer. The list method then appends the result to the
' caller's collection or replaces the entry with the same number. The replace-style lists only
' update entries the caller has already placed in the collection. Every LoadXml call sits outside
' the Try, so a message that is not well-formed XML throws to the caller instead of producing a
' failure result.
Imports DRADEVIO.bt.psa.v4.DataObjectV71

Namespace Utility
    Partial Public Class CMessageUtility

#Region "SetReferLicence and Audit Log Setting"

        ''' <summary>
        ''' Rebuilds ConsumableList from every ConsumableList/Consumable element. It returns True,
        ''' or False if reading any field throws. The list is replaced rather than appended to, so
        ''' entries from an earlier call are lost.
        ''' </summary>
        Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ConsumableList As Device.AdminInfo.CConsumableList) As Boolean
            Dim objXmlDoc As New System.Xml.XmlDocument
            Dim objXmlNodeList As System.Xml.XmlNodeList
            objXmlDoc.LoadXml(xmlMessage)
            Dim xmlNsmgr As New System.Xml.XmlNamespaceManager(objXmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)
            ConsumableList = Nothing

            Try
                Dim Consumable As Device.AdminInfo.Comsumable.CConsumable
                Dim i As Integer = 0

                ' Unprefixed names in these queries match only elements that are in no namespace.
                objXmlNodeList = objXmlDoc.SelectNodes("//ConsumableList/Consumable")

                ConsumableList = Nothing
                ConsumableList = New Device.AdminInfo.CConsumableList

                For Each objXmlNode As System.Xml.XmlNode In objXmlNodeList
                    Consumable = New Device.AdminInfo.Comsumable.CConsumable
                    ' Each field path starts with //, so it searches the whole document rather
                    ' than the current node, and Item(i) pairs the i-th match with the i-th
                    ' Consumable by position. For example, on the second pass (i = 1) the second
                    ' Color text in the document is taken. Item returns Nothing when i is past the
                    ' last match, and that Nothing is what isNullStr then receives.
                    Consumable.Color = isNullStr(objXmlNode.SelectNodes("//Consumable/Color/text()", xmlNsmgr).Item(i))
                    Consumable.Name = isNullStr(objXmlNode.SelectNodes("//Consumable/Name/text()", xmlNsmgr).Item(i))
                    Consumable.Type = isNullStr(objXmlNode.SelectNodes("//Consumable/Type/text()", xmlNsmgr).Item(i))
                    Consumable.CurrentLevel.LevelPer = isNullStr(objXmlNode.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", xmlNsmgr).Item(i))
                    Consumable.CurrentLevel.LevelState = isNullStr(objXmlNode.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", xmlNsmgr).Item(i))
                    Consumable.StartDate.Year = isNullStr(objXmlNode.SelectNodes("//Consumable/StartDate/Year/text()", xmlNsmgr).Item(i))
                    Consumable.StartDate.Month = isNullStr(objXmlNode.SelectNodes("//Consumable/StartDate/Month/text()", xmlNsmgr).Item(i))
                    Consumable.StartDate.Day = isNullStr(objXmlNode.SelectNodes("//Consumable/StartDate/Day/text()", xmlNsmgr).Item(i))
                    Consumable.EndForecast.Year = isNullStr(objXmlNode.SelectNodes("//Consumable/EndForecast/Year/text()", xmlNsmgr).Item(i))
                    Consumable.EndForecast.Month = isNullStr(objXmlNode.SelectNodes("//Consumable/EndForecast/Month/text()", xmlNsmgr).Item(i))
                    Consumable.EndForecast.Day = isNullStr(objXmlNode.SelectNodes("//Consumable/EndForecast/Day/text()", xmlNsmgr).Item(i))
                    ' The Copy result is added, so Consumable can be replaced on the next pass. i
                    ' advances in step with the For Each, which keeps the positional pairing above
                    ' in line.
                    ConsumableList.Add(Consumable.Copy)
                    i += 1
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Appends one group per ReferLicenceGroup element to the existing ReferLicenceGroupList
        ''' without clearing it, and returns the number of elements found. A Nothing list returns 0
        ''' and nothing is added. An exception also returns 0, although groups added before the
        ''' failure stay in the list.
        ''' </summary>
        Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceSetting As Device.AdminSetting.Permanent.CReferLicenceSetting) As Integer
            Dim objXmlDoc As New System.Xml.XmlDocument
            Dim objXmlNodeList As System.Xml.XmlNodeList
            objXmlDoc.LoadXml(xmlMessage)
            Dim xmlNsmgr As New System.Xml.XmlNamespaceManager(objXmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)
            If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return 0
            End If
            Try
                Dim ReferLicenceGroup As Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                objXmlNodeList = objXmlDoc.SelectNodes("//ReferLicenceGroup")
                For Each objXmlNode As System.Xml.XmlNode In objXmlNodeList
                    ReferLicenceGroup = New Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                    ' The element's OuterXml is parsed again on its own, so the // paths inside
                    ' SetReferLicenceGroup see only this group. Its Boolean result is ignored, so
                    ' a group whose required fields failed is still appended with whatever had
                    ' been set.
                    Call SetReferLicenceGroup(objXmlNode.OuterXml, MessageNamespace, ReferLicenceGroup)
                    ReferLicenceSetting.ReferLicenceGroupList.Add(ReferLicenceGroup.Copy)
                Next
                ' This count equals the number of groups appended, because the loop adds one per
                ' node when nothing throws.
                Return objXmlNodeList.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Returns the AuditLog text under LogStatus, and "" when that element is missing. A
        ''' present but empty element has no text node, so .Value throws a NullReferenceException,
        ''' which the Catch also turns into "".
        ''' </summary>
        Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim objXmlDoc As New System.Xml.XmlDocument
            objXmlDoc.LoadXml(xmlMessage)
            Dim xmlNsmgr As New System.Xml.XmlNamespaceManager(objXmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            Try
                If objXmlDoc.SelectSingleNode("//LogStatus/AuditLog") Is Nothing Then
                    Return ""
                End If
                Return objXmlDoc.SelectSingleNode("//LogStatus/AuditLog/text()").Value
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Reads one group through // paths, which find the first ReferLicenceGroup. ReferGroupNo
        ''' and ReferPossibleLevel must have text; if either is missing, .Value on Nothing throws
        ''' and False is returned, and ReferGroupNo may already be set. ReferGroupName is optional
        ''' and becomes "" when absent. With no ReferLicenceGroup element at all, the object is left
        ''' untouched and True is returned.
        ''' </summary>
        Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As Boolean
            Dim objXmlDoc As New System.Xml.XmlDocument
            objXmlDoc.LoadXml(xmlMessage)
            Dim xmlNsmgr As New System.Xml.XmlNamespaceManager(objXmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            Try
                If objXmlDoc.SelectSingleNode("//ReferLicenceGroup") IsNot Nothing Then
                    ReferLicenceGroup.ReferGroupNo = objXmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value
                    If objXmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") IsNot Nothing Then
                        ReferLicenceGroup.ReferGroupName = objXmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
                    Else
                        ReferLicenceGroup.ReferGroupName = ""
                    End If
                    ReferLicenceGroup.ReferPossibleLevel = objXmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "Address"
        ''' <summary>
        ''' Copies the Support, MaxValue and UserEdit settings for abbreviated dials, group dials
        ''' and program keys into Address. The GroupAbbr settings are read only inside the Abbr
        ''' branch, so they stay unchanged when Abbr is absent. A message that has Abbr but no
        ''' GroupAbbr throws on .Value. The empty Catch lets the function end without a Return,
        ''' which yields False, the Boolean default.
        ''' </summary>
        Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Address As Device.CAddress, ByVal IsVlanEnable As Boolean) As Boolean
            Dim objXmlDoc As New System.Xml.XmlDocument
            objXmlDoc.LoadXml(xmlMessage)
            Dim xmlNsmgr As New System.Xml.XmlNamespaceManager(objXmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            Try

                If objXmlDoc.SelectSingleNode("//Abbr") IsNot Nothing Then
                    Address.AbbrConfiguration.Support = objXmlDoc.SelectSingleNode("//Abbr/Support/text()").Value
                    Address.AbbrConfiguration.MaxValue = objXmlDoc.SelectSingleNode("//Abbr/MaxValue/text()").Value
                    Address.AbbrConfiguration.UserEdit = objXmlDoc.SelectSingleNode("//Abbr/UserEdit/text()").Value

                    Address.GroupAbbrConfiguration.Support = objXmlDoc.SelectSingleNode("//GroupAbbr/Support/text()").Value
                    Address.GroupAbbrConfiguration.MaxValue = objXmlDoc.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                    Address.GroupAbbrConfiguration.UserEdit = objXmlDoc.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value

                    If IsVlanEnable = True Then
                        ' With VLAN enabled the capacity is halved. In VB, / is floating-point
                        ' division, so "1000" gives 500, while an odd value such as "7" gives 3.5
                        ' before it is converted to MaxValue's type.
                        Address.AbbrConfiguration.MaxValue = CInt(Address.AbbrConfiguration.MaxValue) / 2
                        Address.GroupAbbrConfiguration.MaxValue = CInt(Address.GroupAbbrConfiguration.MaxValue) / 2
                    End If

                End If

                If objXmlDoc.SelectSingleNode("//ProgramKeyInfo") IsNot Nothing Then
                    Address.ProgramKeyConfiguration.Support = objXmlDoc.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                    Address.ProgramKeyConfiguration.MaxValue = objXmlDoc.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                    Address.ProgramKeyConfiguration.UserEdit = objXmlDoc.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value

                    If IsVlanEnable = True Then
                        ' Applies the same VLAN halving to the program-key capacity, independently
                        ' of whether the Abbr block above was present.
                        Address.ProgramKeyConfiguration.MaxValue = CInt(Address.ProgramKeyConfiguration.MaxValue) / 2
                    End If

                End If

                Return True
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' Updates existing AbbrCollection entries from each Abbr element. Entries with no matching
        ''' element are left as they are, and elements with no matching entry are dropped. The
        ''' return value is the element count, not the number of replacements, or 0 if anything
        ''' throws, including a deserialization error raised by SetAbbr.
        ''' </summary>
        Public Shared Function SetAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AbbrCollection As Device.Address.CAbbrCollection) As Integer
            Dim objXmlDoc As New System.Xml.XmlDocument
            ' Whitespace is kept so that text inside each Abbr's OuterXml reaches SetAbbr
            ' unchanged; SetAbbr also preserves whitespace when it reparses.
            objXmlDoc.PreserveWhitespace = True
            objXmlDoc.LoadXml(xmlMessage)
            Dim xmlNsmgr As New System.Xml.XmlNamespaceManager(objXmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)
            Dim objXmlNodeList As System.Xml.XmlNodeList

            Try
                Dim Abbr As Device.Address.CAbbr
                Dim idx As Integer

                objXmlNodeList = objXmlDoc.SelectNodes("//Abbr")
                For Each objXmlNode As System.Xml.XmlNode In objXmlNodeList
                    Abbr = New Device.Address.CAbbr
                    Call SetAbbr(objXmlNode.OuterXml, MessageNamespace, Abbr)

                    ' A one-based loop that indexes the zero-based collection with idx - 1. There
                    ' is no Exit For, so every entry with the same AbbrNo is replaced, whereas the
                    ' group and program-key lists stop at the first match.
                    For idx = 1 To AbbrCollection.Count
                        If AbbrCollection.Item(idx - 1).AbbrNo = Abbr.AbbrNo Then
                            AbbrCollection.Item(idx - 1) = Abbr.Copy
                        End If
                    Next
                Next

                Return objXmlNodeList.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function
        ''' <summary>
        ''' Appends one CBoxInfo per BoxInfo element to UserBoxList without clearing it, and returns
        ''' the element count; a Nothing list returns 0. SetBox's result is ignored, so a box whose
        ''' required fields were missing is still appended with the fields read before the failure.
        ''' </summary>
        Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As Device.Box.CUserBoxList) As Integer
            Dim objXmlDoc As New System.Xml.XmlDocument
            Dim objXmlNodeList As System.Xml.XmlNodeList
            objXmlDoc.LoadXml(xmlMessage)
            Dim xmlNsmgr As New System.Xml.XmlNamespaceManager(objXmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            If UserBoxList Is Nothing Then
                Return 0
            End If

            Try
                Dim Box As Device.Box.CBoxInfo

                objXmlNodeList = objXmlDoc.SelectNodes("//BoxInfo")
                For Each objXmlNode As System.Xml.XmlNode In objXmlNodeList
                    Box = New Device.Box.CBoxInfo
                    Call SetBox(objXmlNode.OuterXml, MessageNamespace, Box)
                    UserBoxList.Add(Box.Copy)
                Next

                Return objXmlNodeList.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Replaces the first GroupAbbrCollection entry whose GroupAbbrNo matches each GroupAbbr
        ''' element. Unmatched elements are dropped and no entry is added. It returns the element
        ''' count, or 0 for a Nothing collection or any exception.
        ''' </summary>
        Public Shared Function SetGroupAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbrCollection As Device.Address.CGroupAbbrCollection) As Integer
            Dim objXmlDoc As New System.Xml.XmlDocument
            Dim objXmlNodeList As System.Xml.XmlNodeList
            objXmlDoc.LoadXml(xmlMessage)
            Dim xmlNsmgr As New System.Xml.XmlNamespaceManager(objXmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            If GroupAbbrCollection Is Nothing Then
                Return 0
            End If

            Try
                Dim GroupAbbr As Device.Address.CGroupAbbr
                Dim i As Integer

                objXmlNodeList = objXmlDoc.SelectNodes("//GroupAbbr")
                For Each objXmlNode As System.Xml.XmlNode In objXmlNodeList
                    GroupAbbr = New Device.Address.CGroupAbbr
                    ' SetGroupAbbr has no Catch of its own, so a deserialization failure lands in
                    ' this method's Catch and returns 0. Entries replaced earlier in the loop stay
                    ' replaced.
                    Call SetGroupAbbr(objXmlNode.OuterXml, MessageNamespace, GroupAbbr)
                    For i = 0 To GroupAbbrCollection.Count - 1
                        If GroupAbbr.GroupAbbrNo = GroupAbbrCollection.Item(i).GroupAbbrNo Then
                            GroupAbbrCollection.Item(i) = GroupAbbr.Copy
                            Exit For
                        End If
                    Next
                Next

                Return objXmlNodeList.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function
        ''' <summary>
        ''' Works like SetGroupAbbrList but for ProgramKey elements, matching by KeyNo. It passes
        ''' the two format flags through to SetProgramKey, so the scan file format is rewritten
        ''' before the key is matched and stored.
        ''' </summary>
        Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKeyCollection As Device.Address.CProgramKeyCollection, ByVal isCompactXPS As Boolean, ByVal isHdd As Boolean) As Integer
            Dim objXmlDoc As New System.Xml.XmlDocument
            objXmlDoc.PreserveWhitespace = True
            objXmlDoc.LoadXml(xmlMessage)
            Dim xmlNsmgr As New System.Xml.XmlNamespaceManager(objXmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)
            Dim objXmlNodeList As System.Xml.XmlNodeList

            If ProgramKeyCollection Is Nothing Then
                Return 0
            End If

            Try
                Dim ProgramKey As Device.Address.CProgramKey
                Dim i As Integer

                objXmlNodeList = objXmlDoc.SelectNodes("//ProgramKey")
                For Each objXmlNode As System.Xml.XmlNode In objXmlNodeList
                    ProgramKey = New Device.Address.CProgramKey
                    Call SetProgramKey(objXmlNode.OuterXml, MessageNamespace, ProgramKey, isCompactXPS, isHdd)
                    For i = 0 To ProgramKeyCollection.Count - 1
                        If ProgramKey.KeyNo = ProgramKeyCollection.Item(i).KeyNo Then
                            ' ChgDecimalpoint runs only on keys that matched an entry, just before
                            ' the copy is stored, so unmatched keys are never passed to it.
                            Call ChgDecimalpoint(ProgramKey)
                            ProgramKeyCollection.Item(i) = ProgramKey.Copy
                            Exit For
                        End If
                    Next
                Next

                Return objXmlNodeList.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Fills box from the first BoxInfo in the message and returns True, or False when there is
        ''' no BoxInfo. BoxID, Attribute, Type, Name and SearchKey are required; a missing text node
        ''' throws, the empty Catch swallows it, and the function returns the default False with the
        ''' earlier fields already set. Optional fields absent from the message keep box's existing
        ''' values.
        ''' </summary>
        Public Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef box As Device.Box.CBoxInfo) As Boolean

            Dim objXmlDoc As New System.Xml.XmlDocument
            objXmlDoc.LoadXml(xmlMessage)
            Dim xmlNsmgr As New System.Xml.XmlNamespaceManager(objXmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            Try
                If objXmlDoc.SelectSingleNode("//BoxInfo") IsNot Nothing Then
                    box.BoxID = objXmlDoc.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                    box.ComInf.BoxAttribute.Attribute = objXmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                    box.ComInf.BoxAttribute.BoxType = objXmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                    box.ComInf.BoxName = objXmlDoc.SelectSingleNode("//BoxInfo/Name/text()").Value
                    box.SearchKey = objXmlDoc.SelectSingleNode("//BoxInfo/SearchKey/text()").Value
                    ' An empty UserName element is skipped. ServerName below checks both as well.
                    If objXmlDoc.SelectSingleNode("//BoxInfo/UserName") IsNot Nothing AndAlso objXmlDoc.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                        box.CreateInf.UserName = objXmlDoc.SelectSingleNode("//BoxInfo/UserName/text()").Value
                    End If
                    If objXmlDoc.SelectSingleNode("//BoxInfo/ServerName") IsNot Nothing AndAlso _
                        objXmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()") IsNot Nothing Then
                        box.ServerName = objXmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                    End If
                    If objXmlDoc.SelectSingleNode("//BoxInfo/TrackID") IsNot Nothing AndAlso objXmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                        box.TrackID = objXmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                    End If

                    ' The remaining optional fields check only for a text node. That check also
                    ' covers a missing element, because the path then matches nothing.
                    If objXmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()") IsNot Nothing Then
                        box.CreateInf.CreatorName = objXmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                    End If

                    If objXmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()") IsNot Nothing Then
                        box.ValidPassword = objXmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                    End If

                    If objXmlDoc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()") IsNot Nothing Then
                        box.GenFormatAutoCnv = objXmlDoc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()").Value
                    End If

                    If objXmlDoc.SelectSingleNode("//BoxInfo/SmbEncryption/text()") IsNot Nothing Then
                        box.SmbEncryption = objXmlDoc.SelectSingleNode("//BoxInfo/SmbEncryption/text()").Value
                    End If
                Else
                    Return False
                End If
                Return True
            Catch ex As Exception
            Finally
                objXmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Replaces the caller's Abbr with a new object that XmlSerializer builds from the
        ''' message's root element, so fields not present in the XML keep the values a new CAbbr
        ''' starts with. Nothing here catches errors. A root element the serializer does not map to
        ''' CAbbr makes Deserialize throw InvalidOperationException, which reaches the caller.
        ''' </summary>
        Public Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Abbr As Device.Address.CAbbr) As Boolean
            Dim objXmlDoc As New System.Xml.XmlDocument
            objXmlDoc.PreserveWhitespace = True
            objXmlDoc.LoadXml(xmlMessage)

            Dim xmlNodeReader As New System.Xml.XmlNodeReader(objXmlDoc.DocumentElement)
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Device.Address.CAbbr))

            Dim obj As Object = serializer.Deserialize(xmlNodeReader)
            If Not obj Is Nothing Then
                Abbr = CType(obj, Device.Address.CAbbr)
                ' Marks the entry as registered on the device (unchanged since the load), the flag
                ' the write's update and delete lists compare.
                Abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Deserializes the message root into a new CSetErrorInfo the same way SetAbbr does, but
        ''' sets no edit flag. Errors from Deserialize are not caught here.
        ''' </summary>
        Public Shared Function SetErrorInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ErrorInfo As Data.CSetErrorInfo) As Boolean
            Dim objXmlDoc As New System.Xml.XmlDocument
            objXmlDoc.PreserveWhitespace = True
            objXmlDoc.LoadXml(xmlMessage)

            Dim xmlNodeReader As New System.Xml.XmlNodeReader(objXmlDoc.DocumentElement)
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Data.CSetErrorInfo))

            Dim obj As Object = serializer.Deserialize(xmlNodeReader)
            If Not obj Is Nothing Then
                ErrorInfo = CType(obj, Data.CSetErrorInfo)
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Deserializes from a StringReader over the raw text instead of an XmlDocument, so no
        ''' PreserveWhitespace setting applies. The caller's GroupAbbr is replaced by the new
        ''' object.
        ''' </summary>
        Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbr As Device.Address.CGroupAbbr) As Boolean

            Dim strReader As System.IO.StringReader
            Dim serializer As System.Xml.Serialization.XmlSerializer

            serializer = New System.Xml.Serialization.XmlSerializer(GetType(Device.Address.CGroupAbbr))

            strReader = New System.IO.StringReader(xmlMessage)

            Dim obj As Object = serializer.Deserialize(strReader)
            If Not obj Is Nothing Then
                GroupAbbr = CType(obj, Device.Address.CGroupAbbr)
                ' Group dials loaded here are flagged Modified, whereas SetAbbr and SetProgramKey
                ' flag their items Registered.
                GroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Deserializes one program key and adjusts its scan file format to the device's features.
        ''' Both flags default to True, which leaves FileFormat exactly as received.
        ''' </summary>
        Public Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKey As Device.Address.CProgramKey, Optional ByVal isCompactXPS As Boolean = True, Optional ByVal IsHdd As Boolean = True) As Boolean
            Dim objXmlDoc As New System.Xml.XmlDocument
            objXmlDoc.PreserveWhitespace = True
            objXmlDoc.LoadXml(xmlMessage)

            Dim xmlNodeReader As New System.Xml.XmlNodeReader(objXmlDoc.DocumentElement)
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Device.Address.CProgramKey))

            Dim obj As Object = serializer.Deserialize(xmlNodeReader)
            If Not obj Is Nothing Then
                ProgramKey = CType(obj, Device.Address.CProgramKey)
                ' Without CompactXPS support, "CompactXps" becomes "Pdf"; without an HDD, "Xps"
                ' becomes "Pdf". The two checks are independent. With isCompactXPS False and IsHdd
                ' True, "CompactXps" turns into "Pdf" while "Xps" stays. With both False, either
                ' value ends up as "Pdf".
                If isCompactXPS = False Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "CompactXps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If
                If IsHdd = False Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "Xps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If
                ' Registered on the device (unchanged since the load), as a loaded speed dial is.
                ProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                Return True
            Else
                Return False
            End If
        End Function
#End Region

    End Class
End Namespace
