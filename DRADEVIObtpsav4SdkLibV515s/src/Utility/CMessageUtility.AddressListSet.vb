' Parses device response XML into address-book, box, licence, consumable and authentication data
' objects. Two styles are used: XPath over an XmlDocument reading text nodes into fields, and
' XmlSerializer deserialization of a whole element into a typed object. Most list functions select
' every matching element and re-parse each one's OuterXml through the single-item function, so its
' // paths see only that element. They then either append a copy or overwrite the collection entry
' with the same number. XPath paths carry no prefix, so they match only elements in no namespace,
' and external resolution is disabled on every XmlDocument built here.
Option Explicit On
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.Comsumable
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports System.IO
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV23.Device.ErrorInfo

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Builds a fresh list with one entry per Consumable element and stores it in
        ''' ConsumableList. Returns True when every element is read and False when a query throws,
        ''' in which case the list may hold only the entries read so far.
        ''' </summary>
        Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ConsumableList As CConsumableList) As Boolean

            Dim xmlDocument As New XmlDocument()
            Dim nsManager As XmlNamespaceManager
            Dim xmlVal1 As String = ""
            Dim xmlVal2 As String = ""

            xmlDocument.XmlResolver = Nothing
            ' LoadXml runs outside the Try, so malformed XML throws to the caller rather than
            ' returning False; the same holds for the other XPath parsers here.
            xmlDocument.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(xmlDocument.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            ConsumableList = Nothing

            Try
                ' 取得
                Dim count As Integer = 0
                ' Matches Consumable elements that are direct children of any ConsumableList
                ' element; the loop index count pairs each one with its fields below.
                Dim nodeList As XmlNodeList = xmlDocument.SelectNodes("//ConsumableList/Consumable")

                ConsumableList = Nothing
                ConsumableList = New CConsumableList

                Dim node As XmlNode
                Dim comsumable As CConsumable

                For Each node In nodeList
                    comsumable = New CConsumable

                    ' Each path starts with //, so it searches the whole document, not just node,
                    ' and Item(count) picks the count-th match in document order. The fields line
                    ' up only if every Consumable has each child with text: if the first
                    ' Consumable lacks Color, Item(0) returns the second one's Color. Past the
                    ' last match Item returns Nothing, which is passed to isNullStr.
                    comsumable.Color = isNullStr(node.SelectNodes("//Consumable/Color/text()", nsManager).Item(count))
                    comsumable.Name = isNullStr(node.SelectNodes("//Consumable/Name/text()", nsManager).Item(count))
                    comsumable.Type = isNullStr(node.SelectNodes("//Consumable/Type/text()", nsManager).Item(count))
                    comsumable.CurrentLevel.LevelPer = isNullStr(node.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", nsManager).Item(count))
                    comsumable.CurrentLevel.LevelState = isNullStr(node.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", nsManager).Item(count))
                    comsumable.StartDate.Year = isNullStr(node.SelectNodes("//Consumable/StartDate/Year/text()", nsManager).Item(count))
                    comsumable.StartDate.Month = isNullStr(node.SelectNodes("//Consumable/StartDate/Month/text()", nsManager).Item(count))
                    comsumable.StartDate.Day = isNullStr(node.SelectNodes("//Consumable/StartDate/Day/text()", nsManager).Item(count))
                    comsumable.EndForecast.Year = isNullStr(node.SelectNodes("//Consumable/EndForecast/Year/text()", nsManager).Item(count))
                    comsumable.EndForecast.Month = isNullStr(node.SelectNodes("//Consumable/EndForecast/Month/text()", nsManager).Item(count))
                    comsumable.EndForecast.Day = isNullStr(node.SelectNodes("//Consumable/EndForecast/Day/text()", nsManager).Item(count))

                    ' The list receives the object returned by Copy, not the instance filled in
                    ' this iteration.
                    ConsumableList.Add(comsumable.Copy())
                    count += 1
                Next
                Return (True)
            Catch ex As Exception
                Dim node As XmlNode = Nothing
                Return (False)
            End Try

        End Function

        ''' <summary>
        ''' Appends one group per ReferLicenceGroup element to the existing ReferLicenceGroupList
        ''' and returns the number of elements found, or 0 when the list is Nothing or a step
        ''' throws. Entries already in the list are kept.
        ''' </summary>
        Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceSetting As CReferLicenceSetting) As Integer
            Dim xmlDocument As New XmlDocument()
            Dim nsManager As XmlNamespaceManager

            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(xmlDocument.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            '閲覧機能一覧
            If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                ' Reached after LoadXml, so bad XML still throws first; a Nothing
                ' ReferLicenceSetting would already have thrown NullReferenceException on the
                ' check above, outside the Try.
                Return (0)
            End If

            Try
                Dim nodelist As XmlNodeList = xmlDocument.SelectNodes("//ReferLicenceGroup")

                Dim result As Boolean
                Dim node As XmlNode
                Dim referLicenceGroup As CReferLicenceGroup

                For Each node In nodelist
                    referLicenceGroup = New CReferLicenceGroup
                    ' Each group is parsed from its own OuterXml so the // paths in
                    ' SetReferLicenceGroup see only this element. The Boolean is not checked, so a
                    ' group whose parse failed is still appended with whatever it holds.
                    result = SetReferLicenceGroup(node.OuterXml, MessageNamespace, referLicenceGroup)
                    ReferLicenceSetting.ReferLicenceGroupList.Add(referLicenceGroup.Copy())
                Next

                Return (nodelist.Count)

            Catch ex As Exception
                Dim node As XmlNode = Nothing
                Return (0)
            End Try

        End Function

        ''' <summary>
        ''' Returns the text of the first LogStatus/AuditLog element, or an empty string when it is
        ''' missing or unreadable.
        ''' </summary>
        Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim xmlDocument As New XmlDocument()
            Dim nsManager As XmlNamespaceManager

            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(xmlDocument.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            Try
                Dim node1 As XmlNode = xmlDocument.SelectSingleNode("//LogStatus/AuditLog")

                If node1 Is Nothing Then
                    Return ""
                End If

                ' An empty element such as <AuditLog/> has no text node, so SelectSingleNode
                ' returns Nothing, .Value throws, and the Catch returns an empty string.
                Return xmlDocument.SelectSingleNode("//LogStatus/AuditLog/text()").Value
            Catch ex As Exception
                Dim node As XmlNode = Nothing
                Return ""
            End Try
        End Function
        ''' <summary>
        ''' Fills ReferLicenceGroup from the first ReferLicenceGroup element. ReferGroupNo and
        ''' ReferPossibleLevel must have text, while ReferGroupName falls back to an empty string.
        ''' Returns True also when no such element exists, leaving the object untouched.
        ''' </summary>
        Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As CReferLicenceGroup) As Boolean
            Dim xmlDocument As New XmlDocument()
            Dim nsManager As XmlNamespaceManager

            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(xmlDocument.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            Try
                Dim node As XmlNode = xmlDocument.SelectSingleNode("//ReferLicenceGroup")
                If node IsNot Nothing Then
                    ' If ReferPossibleLevel is missing, the exception comes after this assignment
                    ' and the name, so False is returned with the number and name already set.
                    ReferLicenceGroup.ReferGroupNo = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value

                    If xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") IsNot Nothing Then
                        ReferLicenceGroup.ReferGroupName = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
                    Else
                        ReferLicenceGroup.ReferGroupName = ""
                    End If

                    ReferLicenceGroup.ReferPossibleLevel = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the Abbr, GroupAbbr and ProgramKeyInfo capability values into Address, returning
        ''' False if any required text node is missing.
        ''' </summary>
        Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Address As CAddress) As Boolean
            Dim xmlDocument As New XmlDocument()
            Dim nsManager As XmlNamespaceManager

            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(xmlDocument.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            Try
                Dim node As XmlNode

                '短縮設定
                node = xmlDocument.SelectSingleNode("//Abbr")
                ' GroupAbbr values are read only inside this Abbr check; a response with Abbr but
                ' no GroupAbbr throws at the GroupAbbr lines and returns False with the three Abbr
                ' values already stored.
                If node IsNot Nothing Then
                    Address.AbbrConfiguration.Support = xmlDocument.SelectSingleNode("//Abbr/Support/text()").Value
                    Address.AbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//Abbr/MaxValue/text()").Value
                    Address.AbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//Abbr/UserEdit/text()").Value
                    Address.GroupAbbrConfiguration.Support = xmlDocument.SelectSingleNode("//GroupAbbr/Support/text()").Value
                    Address.GroupAbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                    Address.GroupAbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value
                End If

                'プログラムキー設定
                node = xmlDocument.SelectSingleNode("//ProgramKeyInfo")
                ' ProgramKeyInfo is handled independently of the Abbr block, but only runs when
                ' that block did not throw.
                If node IsNot Nothing Then
                    Address.ProgramKeyConfiguration.Support = xmlDocument.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                    Address.ProgramKeyConfiguration.MaxValue = xmlDocument.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                    Address.ProgramKeyConfiguration.UserEdit = xmlDocument.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
                End If

                Return (True)
            Catch ex As Exception
                Dim node As XmlNode = Nothing
                Return (False)
            End Try
        End Function

        ''' <summary>
        ''' Overwrites entries of the existing AbbrCollection whose AbbrNo matches a parsed Abbr
        ''' element and returns how many Abbr elements were found, not how many were stored. Parsed
        ''' entries with no matching AbbrNo are dropped; nothing is appended.
        ''' </summary>
        Public Shared Function SetAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AbbrCollection As CAbbrCollection) As Integer
            Dim xmlDocument As New XmlDocument()
            xmlDocument.XmlResolver = Nothing
            ' Whitespace nodes are kept in the document; SetAbbr sets the same flag when it
            ' re-parses each element.
            xmlDocument.PreserveWhitespace = True
            xmlDocument.LoadXml(xmlMessage)

            Dim nsManager As New XmlNamespaceManager(xmlDocument.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            Dim result As Boolean
            Try
                Dim nodelist As XmlNodeList = xmlDocument.SelectNodes("//Abbr")
                Dim node As XmlNode
                Dim abbr As CAbbr
                Dim loopCnt As Integer
                For Each node In nodelist

                    ' serialize to abbr
                    abbr = New CAbbr
                    ' SetAbbr has no Try, so a deserialization failure lands in this Catch and
                    ' returns 0, leaving earlier replacements in place.
                    result = SetAbbr(node.OuterXml, MessageNamespace, abbr)

                    ' Runs 1 To Count with index loopCnt - 1, covering items 0 to Count - 1; with
                    ' an empty collection it does nothing. There is no Exit For, so every entry
                    ' with the same AbbrNo is replaced, each with its own Copy.
                    For loopCnt = 1 To AbbrCollection.Count
                        If AbbrCollection.Item(loopCnt - 1).AbbrNo = abbr.AbbrNo Then
                            AbbrCollection.Item(loopCnt - 1) = abbr.Copy
                        End If
                    Next
                Next
                Return nodelist.Count
            Catch e As Exception
                Dim node As XmlNode = Nothing
                Return 0
            End Try

        End Function

        ''' <summary>
        ''' Appends a copy of each parsed BoxInfo element to UserBoxList and returns the element
        ''' count, or 0 when the list is Nothing or a step throws.
        ''' </summary>
        Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As Box.CUserBoxList) As Integer
            Dim xmlDocument As New XmlDocument()
            Dim nsManager As XmlNamespaceManager

            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(xmlDocument.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            If UserBoxList Is Nothing Then
                Return (0)
            End If

            Try

                Dim nodelist As XmlNodeList = xmlDocument.SelectNodes("//BoxInfo")

                Dim result As Boolean
                Dim node As XmlNode
                Dim box As Box.CBoxInfo

                For Each node In nodelist
                    box = New Box.CBoxInfo
                    ' The result of SetBox is not checked: when a required field is missing,
                    ' SetBox returns False with the box partly filled, and that box is still
                    ' appended.
                    result = SetBox(node.OuterXml, MessageNamespace, box)
                    UserBoxList.Add(box.Copy())
                Next

                Return (nodelist.Count)

            Catch e As Exception
                Dim node As XmlNode = Nothing
                Return (0)
            End Try

        End Function

        ''' <summary>
        ''' Overwrites the first GroupAbbrCollection entry whose GroupAbbrNo matches each parsed
        ''' GroupAbbr element and returns the element count. Parsed entries without a match are
        ''' dropped.
        ''' </summary>
        Public Shared Function SetGroupAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbrCollection As CGroupAbbrCollection) As Integer
            Dim xmlDocument As New XmlDocument()
            Dim nsManager As XmlNamespaceManager

            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(xmlDocument.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            If GroupAbbrCollection Is Nothing Then
                Return (0)
            End If

            Try

                Dim nodelist As XmlNodeList = xmlDocument.SelectNodes("//GroupAbbr")

                Dim result As Boolean
                Dim node As XmlNode
                Dim groupAbbr As CGroupAbbr
                Dim loopCntAll As Integer

                For Each node In nodelist
                    groupAbbr = New CGroupAbbr
                    result = SetGroupAbbr(node.OuterXml, MessageNamespace, groupAbbr)

                    ' The index range is fixed at 0 to 1999, so the collection must hold at least
                    ' 2000 entries. With fewer, a number not found earlier makes Item throw, and
                    ' the function returns 0 while keeping the replacements already made.
                    For loopCntAll = 0 To 1999
                        If groupAbbr.GroupAbbrNo = GroupAbbrCollection.Item(loopCntAll).GroupAbbrNo Then
                            GroupAbbrCollection.Item(loopCntAll) = groupAbbr.Copy
                            Exit For
                        End If
                    Next
                Next

                Return nodelist.Count
            Catch e As Exception
                Dim node As XmlNode = Nothing
                Return (0)
            End Try
        End Function

        ''' <summary>
        ''' Same replace-by-number pattern as SetGroupAbbrList, keyed on KeyNo and bounded by the
        ''' collection's Count; the two flags are passed to SetProgramKey to adjust the scan file
        ''' format.
        ''' </summary>
        Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKeyCollection As CProgramKeyCollection, ByVal isCompactXPS As Boolean, isHdd As Boolean) As Integer

            Dim xmlDocument As New XmlDocument()
            xmlDocument.XmlResolver = Nothing
            xmlDocument.PreserveWhitespace = True
            xmlDocument.LoadXml(xmlMessage)
            Dim nsManager As New XmlNamespaceManager(xmlDocument.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            If ProgramKeyCollection Is Nothing Then
                Return (0)
            End If

            Dim result As Boolean
            Dim loopCnt As Integer
            Try
                Dim nodelist As XmlNodeList = xmlDocument.SelectNodes("//ProgramKey")
                Dim node As XmlNode
                Dim programkey As CProgramKey
                For Each node In nodelist

                    programkey = New CProgramKey
                    result = SetProgramKey(node.OuterXml, MessageNamespace, programkey, isCompactXPS, isHdd)

                    For loopCnt = 0 To ProgramKeyCollection.Count - 1
                        If programkey.KeyNo = ProgramKeyCollection.Item(loopCnt).KeyNo Then
                            ' ChgDecimalpoint is applied only to keys that found a matching entry,
                            ' and before the copy is stored.
                            ChgDecimalpoint(programkey)
                            ProgramKeyCollection.Item(loopCnt) = programkey.Copy
                            Exit For
                        End If
                    Next
                Next
                Return nodelist.Count
            Catch e As Exception
                Dim node As XmlNode = Nothing

                Return (0)
            End Try
        End Function

        ''' <summary>
        ''' Fills box from the first BoxInfo element. BoxID, attribute, type, name and search key
        ''' must have text; the other fields are optional and keep their previous values when
        ''' absent. Returns False when BoxInfo is missing or a required field throws, in which case
        ''' the fields set before the failure remain.
        ''' </summary>
        Public Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef box As Box.CBoxInfo) As Boolean
            Dim xmlDocument As New XmlDocument()
            Dim nsManager As XmlNamespaceManager

            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(xmlDocument.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)
            Dim node1 As XmlNode
            Try
                node1 = xmlDocument.SelectSingleNode("//BoxInfo")
                If node1 IsNot Nothing Then
                    box.BoxID = xmlDocument.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                    box.ComInf.BoxAttribute.Attribute = xmlDocument.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                    box.ComInf.BoxAttribute.BoxType = xmlDocument.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                    box.ComInf.BoxName = xmlDocument.SelectSingleNode("//BoxInfo/Name/text()").Value
                    box.SearchKey = xmlDocument.SelectSingleNode("//BoxInfo/SearchKey/text()").Value

                    'ユーザー名
                    Dim node As XmlNode = xmlDocument.SelectSingleNode("//BoxInfo/UserName")
                    ' An empty UserName or TrackID element has no text node and is skipped, as an
                    ' empty ServerName is, keeping the previous value in box.
                    If node IsNot Nothing AndAlso xmlDocument.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                        box.CreateInf.UserName = xmlDocument.SelectSingleNode("//BoxInfo/UserName/text()").Value
                    End If

                    'サーバ名
                    node = xmlDocument.SelectSingleNode("//BoxInfo/ServerName")
                    If node IsNot Nothing Then
                        If xmlDocument.SelectSingleNode("//BoxInfo/ServerName/text()") IsNot Nothing Then
                            box.ServerName = xmlDocument.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                        End If
                    End If

                    'トラックID
                    node = xmlDocument.SelectSingleNode("//BoxInfo/TrackID")
                    If node IsNot Nothing AndAlso xmlDocument.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                        box.TrackID = xmlDocument.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                    End If

                    '作成者名
                    If xmlDocument.SelectSingleNode("//BoxInfo/CreatorName/text()") IsNot Nothing Then
                        ' Reached only when CreatorName has a text node; CreatorName and
                        ' ValidPassword otherwise keep their previous values.
                        box.CreateInf.CreatorName = xmlDocument.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                    End If

                    '有効なパスワード
                    If xmlDocument.SelectSingleNode("//BoxInfo/ValidPassword/text()") IsNot Nothing Then
                        box.ValidPassword = xmlDocument.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                    End If
                Else
                    ' Unlike SetReferLicenceGroup, a missing root element counts as failure here.
                    Return False
                End If
                Return True
            Catch ex As Exception
                Dim node As XmlNode = Nothing

                Return False
            Finally

                xmlDocument = Nothing
                nsManager = Nothing
                node1 = Nothing

            End Try

        End Function

        ''' <summary>
        ''' Deserializes the root element of xmlMessage into a CAbbr with XmlSerializer, so the
        ''' element and child names must match the CAbbr serialization. There is no Try:
        ''' XmlSerializer reports malformed input by throwing InvalidOperationException to the
        ''' caller.
        ''' </summary>
        Public Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Abbr As CAbbr) As Boolean

            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.PreserveWhitespace = True
            xmlDocument.LoadXml(xmlMessage)

            Dim myReader As New Xml.XmlNodeReader(CType(xmlDocument.DocumentElement, System.Xml.XmlNode))
            Dim mySerializer As New XmlSerializer(GetType(CAbbr))
            Dim AbbrSerializer = mySerializer.Deserialize(myReader)

            If Not AbbrSerializer Is Nothing Then
                Abbr = CType(AbbrSerializer, CAbbr)
                Dim Abbr_ As CAbbr = Abbr
                ' Each entry read from the device gets EditFlag Appended Or Deleted before the
                ' list functions store it.
                Abbr_.EditFlag = EEditFlag.Appended Or EEditFlag.Deleted
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Deserializes a CGroupAbbr straight from the string through a StringReader, so no
        ''' XmlDocument is built and the resolver and whitespace settings used by SetAbbr do not
        ''' apply. Failures throw to the caller.
        ''' </summary>
        Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbr As CGroupAbbr) As Boolean

            Dim myReader = New System.IO.StringReader(xmlMessage)
            Dim mySerializer As New XmlSerializer(GetType(CGroupAbbr))
            Dim GroupAbbrSerializer = mySerializer.Deserialize(myReader)

            If Not GroupAbbrSerializer Is Nothing Then
                GroupAbbr = CType(GroupAbbrSerializer, CGroupAbbr)
                Dim GroupAbbr_ As CGroupAbbr = GroupAbbr
                GroupAbbr_.EditFlag = EEditFlag.Appended Or EEditFlag.Deleted
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Deserializes a CProgramKey from the root element and rewrites its scan file format
        ''' according to the two flags, which default to True and then leave the format as read.
        ''' </summary>
        Public Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKey As CProgramKey, _
                            Optional ByVal isCompactXPS As Boolean = True, Optional ByVal IsHdd As Boolean = True) As Boolean

            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.PreserveWhitespace = True
            xmlDocument.LoadXml(xmlMessage)

            Dim myReader As New Xml.XmlNodeReader(CType(xmlDocument.DocumentElement, System.Xml.XmlNode))

            Dim myserializer As New XmlSerializer(GetType(CProgramKey))
            Dim ProgramKeyserializer = myserializer.Deserialize(myReader)

            If Not ProgramKeyserializer Is Nothing Then
                ProgramKey = CType(ProgramKeyserializer, CProgramKey)

                ' Example: with isCompactXPS False, "CompactXps" becomes "Pdf"; with IsHdd False,
                ' "Xps" becomes "Pdf". The checks run in sequence, so a value changed by the first
                ' is already "Pdf" and the second leaves it.
                If Not isCompactXPS Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "CompactXps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                If Not IsHdd Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "Xps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                Dim ProgramKey_ As CProgramKey = ProgramKey
                ProgramKey_.EditFlag = EEditFlag.Appended Or EEditFlag.Deleted
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Deserializes the first AuthSetting element into AuthSetting, marks it, its server search
        ''' and its entry servers with EditFlag Appended Or Deleted, then re-reads the FunctionLimit
        ''' values through XPath. There is no Try: a missing AuthSetting element or a missing
        ''' required FunctionLimit text throws to the caller.
        ''' </summary>
        Public Shared Function SetAuthentication(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthSetting As CAuthSetting) As Boolean
            Dim xmlDocument As New XmlDocument()
            Dim nsManager As XmlNamespaceManager

            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            nsManager = New XmlNamespaceManager(xmlDocument.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            Dim node1 As XmlNode = xmlDocument.SelectSingleNode("//AuthSetting")
            Dim myserializer As New XmlSerializer(GetType(CAuthSetting))

            ' If no AuthSetting element exists, node1 is Nothing and reading OuterXml throws
            ' NullReferenceException.
            Dim authserializer As Object = myserializer.Deserialize(New StringReader(node1.OuterXml))

            If Not authserializer Is Nothing Then
                AuthSetting = CType(authserializer, CAuthSetting)
                AuthSetting.EditFlag = EEditFlag.Appended Or EEditFlag.Deleted
                AuthSetting.ServerEditFlag = EEditFlag.Appended Or EEditFlag.Deleted
                AuthSetting.AuthDataSearch.EditFlag = EEditFlag.Appended Or EEditFlag.Deleted

                '対策30193 Whitespace Strings in XML Are Deleted Start
                Dim i As Integer
                For i = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    ' Only servers with IsEntryInfo set get the flag; the others keep whatever
                    ' EditFlag deserialization gave them.
                    If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i).IsEntryInfo Then
                        AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i).EditFlag = EEditFlag.Appended Or EEditFlag.Deleted

                    End If
                Next
                '対策30193 Whitespace Strings in XML Are Deleted End

                With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                    Dim accessNode As XmlNode
                    accessNode = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                    ' AddressManualInput is the only optional limit: when absent,
                    ' IsEnableAddressManualInput is set False and EnableAddressManualInput is left
                    ' as deserialized.
                    If accessNode IsNot Nothing Then
                        .EnableAddressManualInput = accessNode.Value
                    Else
                        .IsEnableAddressManualInput = False
                    End If
                    .EnableBox = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                    .EnableCopy = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    .EnableFaxSend = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                    .EnablePrintSend = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                    .EnableScan = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    '再起動後　必要WS Add Start
                    .EnableCopy2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    ' Like EnableCopy2 above, this second set reads the same nodes as the first,
                    ' so each pair starts out equal.
                    .EnableFaxSend2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                    .EnablePrintSend2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                    .EnableScan2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    '再起動後　必要WS Add End

                    .EnableScanToUsb = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                    .EnableWebBrowser = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value
                    .EnableMobilePrint = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value
                    .EnableUsbRead = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value

                    ' Runs after every FunctionLimit value above is set, so it sees the XPath
                    ' values rather than the deserialized ones.
                    SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting)
                End With


                Return (True)
            End If

            ' Reached only if Deserialize returns Nothing.
            Return (False)

        End Function
    End Class
End Namespace
