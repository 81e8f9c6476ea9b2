' Turns XML reply messages from a device into the SDK's data objects: counter lists, consumables,
' licence groups, an audit-log status string, address-book limits, abbreviated addresses, boxes
' and group addresses. Each method parses its own copy of the message with XmlDocument.LoadXml,
' outside any Try, so a message that is not well-formed XML raises an exception to the caller
' instead of producing a failure result. List readers either read each repeating element's fields
' by index into document-wide node lists, or pass the element's OuterXml to a per-item reader
' (SetReferLicenceGroup, SetAbbr, SetBox, SetGroupAbbr) that works on that fragment alone. The
' Integer readers report how many matching elements were found and give 0 after an exception;
' SetAuditLogStatus returns text, and the rest return True or False.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Comsumable
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.NetworkFunctionSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Application
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Application.CScanToFolder
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Application.CScanToMail
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Application.CScanToMailServer
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Application.CAuthentication.Information
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Application.CScanPrint
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.ControlCondition
Imports DRADEVIO.bt.psa.v4.DataObjectV67.JobResult
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Operation
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Operation.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Report
Imports DRADEVIO.bt.psa.v4.DataObjectV67.SCS
Imports DRADEVIO.bt.psa.v4.DataObjectV67.SoftwareInfo

Namespace Utility
    Partial Public Class CMessageUtility

#Region "AdminInfo"


#Region "Counter"

        ''' <summary>
        ''' Counterメッセージを読み取るメソッド。
        ''' </summary>
        ''' <param name="xmlMessage">入力するXMLメッセージ</param>
        ''' <param name="MessageNamespace">XMLメッセージ名前空間</param>
        ''' <param name="CounterInfo">出力するカウンタ情報</param>
        ''' <returns>読み取り完了フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.CDeviceCounterInfo) As Boolean


            'L3データ変換用
            Dim xmlResultDocument As New System.Xml.XmlDocument()

            Dim result As String = ""
            Dim node As String = ""

            Dim Counter_Result As Boolean
            Dim nodeMgr As System.Xml.XmlNamespaceManager

            ' LoadXml is outside the Try blocks, so malformed XML throws XmlException to the
            ' caller rather than making this method return False.
            xmlResultDocument.LoadXml(xmlMessage)

            'レコードカウンタ
            Dim RecordCounter As Integer = 0

            'ノードマネージャー生成
            nodeMgr = New System.Xml.XmlNamespaceManager(xmlResultDocument.NameTable)
            nodeMgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeList As System.Xml.XmlNodeList
            Dim ChildNode As System.Xml.XmlNode

            Dim err As Exception

            Dim td As CTotalCounterInfo
            Dim cp As CCopyCounterInfo
            Dim pt As CPrintCounterInfo
            Dim st As CScanFaxCounterInfo
            Dim Full As CPaperSheetCounterInfo
            Dim Black As CPaperSheetCounterInfo
            Dim [Double] As CPaperSheetCounterInfo

            ' Each of the seven counter groups has its own Try. A failure in one group ends the
            ' method at once, leaving the groups read before it already replaced on CounterInfo
            ' and the groups after it untouched.
            Try

                'レコードカウンタ初期化
                RecordCounter = 0
                ' The element list is anchored under UserCounterInfo, but the field lookups inside
                ' the loop use "//" paths that search the whole document and take the
                ' RecordCounter-th hit. The pairing holds only while every TotalCounter element in
                ' the document has exactly one Type text and one Count text, in document order.
                xmlNodeList = xmlResultDocument.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")

                ' The old list is dropped and a new one created before reading, so a call replaces
                ' rather than appends; with no TotalCounter elements the list ends up empty and
                ' the method goes on to the next group.
                CounterInfo.TotalCounterInfoList = Nothing
                CounterInfo.TotalCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList


                For Each ChildNode In xmlNodeList

                    td = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo()


                    ' Example: with two TotalCounter elements holding Type A/Count 10 and Type
                    ' B/Count 20, the first pass takes index 0 of each document-wide list (A, 10)
                    ' and the second takes index 1 (B, 20). If any TotalCounter lacks Type or
                    ' Count text, that list is one entry short, Item returns Nothing on the last
                    ' pass, and reading Value throws into the Catch.
                    td.Type() = ChildNode.SelectNodes("//TotalCounter/Type/text()", nodeMgr).Item(RecordCounter).Value()
                    td.Count() = ChildNode.SelectNodes("//TotalCounter/Count/text()", nodeMgr).Item(RecordCounter).Value()

                    CounterInfo.TotalCounterInfoList.Add(td)
                    RecordCounter += 1
                Next

            Catch err
                ' Counter_Result is a local and is not what the function returns; Exit Function
                ' hands back the implicit return value, which this method never assigns, so the
                ' caller receives False.
                Counter_Result = False
                Exit Function

            End Try


            Try
                RecordCounter = 0
                ' Copy counters use the same scheme: the list is rebuilt, and the n-th CopyCounter
                ' takes the n-th CopyCounter Type and Count text found anywhere in the document.
                xmlNodeList = xmlResultDocument.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")

                CounterInfo.CopyCounterInfoList = Nothing
                CounterInfo.CopyCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.CCopyCounterInfoList

                For Each ChildNode In xmlNodeList

                    cp = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo()


                    cp.Type() = ChildNode.SelectNodes("//CopyCounter/Type/text()", nodeMgr).Item(RecordCounter).Value()
                    cp.Count() = ChildNode.SelectNodes("//CopyCounter/Count/text()", nodeMgr).Item(RecordCounter).Value()

                    CounterInfo.CopyCounterInfoList.Add(cp)
                    RecordCounter += 1
                Next

            Catch err
                xmlNode = Nothing
                Counter_Result = False
                Exit Function
            End Try

            Try
                RecordCounter = 0
                ' Print counters follow the same rebuild-and-index pattern; a failure here leaves
                ' the total and copy lists already replaced.
                xmlNodeList = xmlResultDocument.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")

                CounterInfo.PrintCounterInfoList = Nothing
                CounterInfo.PrintCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList

                For Each ChildNode In xmlNodeList

                    pt = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo()


                    pt.Type() = ChildNode.SelectNodes("//PrintCounter/Type/text()", nodeMgr).Item(RecordCounter).Value()
                    pt.Count() = ChildNode.SelectNodes("//PrintCounter/Count/text()", nodeMgr).Item(RecordCounter).Value()

                    CounterInfo.PrintCounterInfoList.Add(pt)
                    RecordCounter += 1
                Next

            Catch err
                xmlNode = Nothing
                Counter_Result = False
                Exit Function
            End Try

            Try
                RecordCounter = 0
                ' Scan/fax counters follow the same pattern and are the last group stored directly
                ' on CounterInfo.
                xmlNodeList = xmlResultDocument.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")

                CounterInfo.ScanFaxCounterInfoList = Nothing
                CounterInfo.ScanFaxCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.CScanFaxCounterInfoList

                For Each ChildNode In xmlNodeList

                    st = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo()


                    st.Type() = ChildNode.SelectNodes("//ScanFaxCounter/Type/text()", nodeMgr).Item(RecordCounter).Value()
                    st.Count() = ChildNode.SelectNodes("//ScanFaxCounter/Count/text()", nodeMgr).Item(RecordCounter).Value()

                    CounterInfo.ScanFaxCounterInfoList.Add(st)
                    RecordCounter += 1
                Next

            Catch err
                xmlNode = Nothing
                Counter_Result = False
                Exit Function
            End Try

            Try

                RecordCounter = 0
                ' The three paper-sheet groups write into lists under CounterInfo.PaperSheetInfo,
                ' which this method does not create; if it is Nothing, the access throws and the
                ' method returns False with the first four groups already rebuilt.
                xmlNodeList = xmlResultDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/FullColorCounterList/FullColorCounter")

                CounterInfo.PaperSheetInfo.FullColorCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.FullColorCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList

                For Each ChildNode In xmlNodeList

                    Full = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo()


                    Full.Type() = ChildNode.SelectNodes("//FullColorCounter/Type/text()", nodeMgr).Item(RecordCounter).Value()
                    Full.Count() = ChildNode.SelectNodes("//FullColorCounter/Count/text()", nodeMgr).Item(RecordCounter).Value()

                    CounterInfo.PaperSheetInfo.FullColorCounterInfoList.Add(Full)
                    RecordCounter += 1
                Next
            Catch err
                xmlNode = Nothing
                Counter_Result = False
                Exit Function
            End Try

            Try

                RecordCounter = 0
                ' Black counters reuse CPaperSheetInfoList and CPaperSheetCounterInfo, the same
                ' types as the full-colour group, and are matched by the same index pairing on
                ' BlackCounter elements.
                xmlNodeList = xmlResultDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/BlackCounterList/BlackCounter")

                CounterInfo.PaperSheetInfo.BlackCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.BlackCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList

                For Each ChildNode In xmlNodeList

                    Black = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo()

                    Black.Type() = ChildNode.SelectNodes("//BlackCounter/Type/text()", nodeMgr).Item(RecordCounter).Value()
                    Black.Count() = ChildNode.SelectNodes("//BlackCounter/Count/text()", nodeMgr).Item(RecordCounter).Value()

                    CounterInfo.PaperSheetInfo.BlackCounterInfoList.Add(Black)
                    RecordCounter += 1
                Next
            Catch err
                xmlNode = Nothing
                Counter_Result = False
                Exit Function
            End Try

            Try
                RecordCounter = 0
                ' DoubleColorCounter is the last group; getting past its Try means all seven lists
                ' were rebuilt.
                xmlNodeList = xmlResultDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/DoubleColorCounterList/DoubleColorCounter")

                CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList

                For Each ChildNode In xmlNodeList

                    [Double] = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo()
                    [Double].Type() = ChildNode.SelectNodes("//DoubleColorCounter/Type/text()", nodeMgr).Item(RecordCounter).Value()
                    [Double].Count() = ChildNode.SelectNodes("//DoubleColorCounter/Count/text()", nodeMgr).Item(RecordCounter).Value()

                    CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList.Add([Double])
                    RecordCounter += 1
                Next
            Catch err
                xmlNode = Nothing
                Counter_Result = False
                Exit Function
            End Try

            ' True means every group was read without an exception; it says nothing about entry
            ' counts, so a message with no counter elements at all still gives True and seven
            ' empty lists.
            Return True

        End Function


        ''' <summary>
        ''' Counterメッセージを読み取るメソッド。
        ''' </summary>
        ''' <param name="xmlMessage">入力するXMLメッセージ</param>
        ''' <param name="MessageNamespace">XMLメッセージ名前空間</param>
        ''' <param name="CounterInfo">出力するカウンタ情報</param>
        ''' <returns>読み取り完了フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.CDeviceCounterInfo) As Boolean

            Dim nodeMgr As System.Xml.XmlNamespaceManager

            'L3データ変換用
            Dim xmlResultDocument As New System.Xml.XmlDocument()


            ' As in SetCounter_Total, a parse error escapes to the caller; only failures while
            ' reading entries return False.
            xmlResultDocument.LoadXml(xmlMessage)

            'ノードマネージャー生成
            nodeMgr = New System.Xml.XmlNamespaceManager(xmlResultDocument.NameTable)
            nodeMgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeList As System.Xml.XmlNodeList
            Dim ChildNode As System.Xml.XmlNode

            Try
                Dim RecordCounter As Integer = 0

                Dim bs As CBySizeCounterInfo

                ' The n-th BySizeCounterInfo element takes the n-th PaperType, Index, Count and
                ' SizeCode text in the whole document, so all four fields must be present in every
                ' entry for the indices to line up and for Item to return a node.
                xmlNodeList = xmlResultDocument.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")

                ' The list is replaced before the loop, so after a failure it keeps only the
                ' entries added before the exception.
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing


                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList

                For Each ChildNode In xmlNodeList
                    bs = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo

                    bs.PaperType() = ChildNode.SelectNodes("//BySizeCounterInfo/PaperType/text()", nodeMgr).Item(RecordCounter).Value()
                    bs.Index() = ChildNode.SelectNodes("//BySizeCounterInfo/Index/text()", nodeMgr).Item(RecordCounter).Value()

                    bs.Count() = ChildNode.SelectNodes("//BySizeCounterInfo/Count/text()", nodeMgr).Item(RecordCounter).Value()
                    bs.SizeCode() = ChildNode.SelectNodes("//BySizeCounterInfo/SizeCode/text()", nodeMgr).Item(RecordCounter).Value()

                    CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(bs)
                    RecordCounter += 1
                Next

            Catch err As Exception
                xmlNode = Nothing
                ' Unlike SetCounter_Total, this returns False directly from the Catch.
                Return False
            End Try

            Return True
        End Function




#End Region

        ''' <summary>
        ''' 入力された消耗品情報メッセージを変換する(L3→L4)
        ''' </summary>
        ''' <param name="xmlMessage">変換されるメッセージ文字列</param>
        ''' <param name="MessageNamespace">出力メッセージの名前空間</param>
        ''' <param name="ConsumableList">消耗品情報</param>
        ''' <returns>読み取り完了フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ConsumableList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.CConsumableList) As Boolean
            Dim nodeMgr As System.Xml.XmlNamespaceManager
            Dim xmlResultDocument As New System.Xml.XmlDocument()
            Dim result As String = ""
            Dim node As String = ""

            xmlResultDocument.LoadXml(xmlMessage)

            'ノードマネージャー生成
            nodeMgr = New System.Xml.XmlNamespaceManager(xmlResultDocument.NameTable)
            nodeMgr.AddNamespace("m", MessageNamespace)

            Dim xmlNodeList As System.Xml.XmlNodeList
            Dim ChildNode As System.Xml.XmlNode
            Dim xmlNode As System.Xml.XmlNode

            ' The caller's list is discarded before the Try, so an existing list is never kept or
            ' appended to; if a read throws, ConsumableList holds only the consumables added
            ' before the failure.
            ConsumableList = Nothing

            Try
                Dim consumable As CConsumable
                Dim RecordCounter As Integer = 0

                xmlNodeList = xmlResultDocument.SelectNodes("//ConsumableList/Consumable")

                ConsumableList = Nothing
                ConsumableList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.CConsumableList

                For Each ChildNode In xmlNodeList
                    consumable = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Comsumable.CConsumable()

                    ' Each field uses the same document-wide index pairing, but the XmlNode itself
                    ' goes to isNullStr rather than its Value, so when Item returns Nothing for an
                    ' index past the end of a list, that Nothing reaches isNullStr instead of
                    ' throwing on this line.
                    consumable.Color = isNullStr(ChildNode.SelectNodes("//Consumable/Color/text()", nodeMgr).Item(RecordCounter))
                    consumable.Name = isNullStr(ChildNode.SelectNodes("//Consumable/Name/text()", nodeMgr).Item(RecordCounter))
                    consumable.Type = isNullStr(ChildNode.SelectNodes("//Consumable/Type/text()", nodeMgr).Item(RecordCounter))
                    ' CurrentLevel, StartDate and EndForecast are used as existing sub-objects;
                    ' this method assigns their fields but never creates them.
                    consumable.CurrentLevel.LevelPer = isNullStr(ChildNode.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", nodeMgr).Item(RecordCounter))
                    consumable.CurrentLevel.LevelState = isNullStr(ChildNode.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", nodeMgr).Item(RecordCounter))
                    consumable.StartDate.Year = isNullStr(ChildNode.SelectNodes("//Consumable/StartDate/Year/text()", nodeMgr).Item(RecordCounter))
                    consumable.StartDate.Month = isNullStr(ChildNode.SelectNodes("//Consumable/StartDate/Month/text()", nodeMgr).Item(RecordCounter))
                    consumable.StartDate.Day = isNullStr(ChildNode.SelectNodes("//Consumable/StartDate/Day/text()", nodeMgr).Item(RecordCounter))
                    consumable.EndForecast.Year = isNullStr(ChildNode.SelectNodes("//Consumable/EndForecast/Year/text()", nodeMgr).Item(RecordCounter))
                    consumable.EndForecast.Month = isNullStr(ChildNode.SelectNodes("//Consumable/EndForecast/Month/text()", nodeMgr).Item(RecordCounter))
                    consumable.EndForecast.Day = isNullStr(ChildNode.SelectNodes("//Consumable/EndForecast/Day/text()", nodeMgr).Item(RecordCounter))

                    ' The list receives the result of Copy rather than the working object created
                    ' for this element.
                    ConsumableList.Add(consumable.Copy())
                    RecordCounter += 1
                Next

                ' Returns True once the loop finishes, including when there are no Consumable
                ' elements and the list is empty.
                Return True
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "見積もり印刷有効設定"
        ''' <summary>
        ''' 見積もり印刷有効設定メッセージを読み取る
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
          ByRef ReferLicenceSetting As CReferLicenceSetting) As Integer


            Dim brCount As Integer

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.LoadXml(xmlMessage)

            'ノードマネージャー生成
            Dim nodeMgr As System.Xml.XmlNamespaceManager
            nodeMgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nodeMgr.AddNamespace("m", MessageNamespace)

            ' A Nothing group list gives 0 without reading anything. This check dereferences
            ' ReferLicenceSetting outside the Try, so ReferLicenceSetting itself must not be
            ' Nothing, and it runs after LoadXml, so malformed XML still throws first.
            If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return 0
            End If

            Dim xmlNode As System.Xml.XmlNode
            Try
                Dim xmlNodeList As System.Xml.XmlNodeList
                Dim ChildNode As System.Xml.XmlNode
                Dim ReferLicenceGroup As CReferLicenceGroup

                ' Every ReferLicenceGroup element anywhere in the message is taken. Each is
                ' serialized with OuterXml and parsed again by SetReferLicenceGroup, so the "//"
                ' paths there see only that one group instead of the whole message.
                xmlNodeList = xmlDoc.SelectNodes("//ReferLicenceGroup")
                For Each ChildNode In xmlNodeList
                    ReferLicenceGroup = New CReferLicenceGroup
                    ' The Boolean from SetReferLicenceGroup is discarded, so a group whose
                    ' required fields fail to read is still added, holding whatever fields were
                    ' set before the failure.
                    Call SetReferLicenceGroup(ChildNode.OuterXml, MessageNamespace, ReferLicenceGroup)

                    ' Groups are appended to the existing list without clearing it, so calling
                    ' twice with the same message adds each group twice.
                    ReferLicenceSetting.ReferLicenceGroupList.Add(ReferLicenceGroup.Copy)

                Next

                ' The count is the number of elements found, which matches the number appended
                ' when no exception occurs.
                brCount = xmlNodeList.Count

            Catch ex As Exception
                xmlNode = Nothing
                ' After an exception the result is 0, even though groups appended before it stay
                ' in the list.
                brCount = 0
            End Try

            Return brCount


        End Function
#End Region

#Region "Audit Log"
        ''' <summary>
        ''' 入力されたCMessageCategoryValueMessageメッセージを変換する(L3→L4)
        ''' </summary>
        ''' <param name="xmlMessage">変換されるメッセージ文字列</param>
        ''' <param name="MessageNamespace">出力メッセージの名前空間</param>        
        ''' <returns>変換されたメッセージ文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim nodeMgr As System.Xml.XmlNamespaceManager
            Dim xmlResultDocument As New System.Xml.XmlDocument()
            xmlResultDocument.LoadXml(xmlMessage)

            'ノードマネージャー生成
            nodeMgr = New System.Xml.XmlNamespaceManager(xmlResultDocument.NameTable)
            nodeMgr.AddNamespace("m", MessageNamespace)

            Try
                Dim xmlNode As System.Xml.XmlNode
                ' A message with no AuditLog element under LogStatus returns an empty string.
                xmlNode = xmlResultDocument.SelectSingleNode("//LogStatus/AuditLog")
                If xmlNode Is Nothing Then
                    Return ""
                End If
                ' If AuditLog exists but is empty there is no text node, so SelectSingleNode
                ' returns Nothing, reading Value throws, and the Catch also returns an empty
                ' string; a missing and an empty element look the same to the caller. With
                ' AuditLog containing 1, the result is "1".
                Dim nodeText As String = xmlResultDocument.SelectSingleNode("//LogStatus/AuditLog/text()").Value

                Return nodeText


            Catch ex As Exception
                Dim xmlNode As System.Xml.XmlNode = Nothing
                Return ""
            End Try

        End Function
#End Region

#Region "CReferLicenceGroup"
        ''' <summary>
        ''' Fills one licence group from an XML fragment, reading the first ReferLicenceGroup in it;
        ''' SetReferLicenceSetting calls it with one group's OuterXml.
        ''' </summary>
        Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As CReferLicenceGroup) As Boolean


            Dim xmlDoc As New System.Xml.XmlDocument()

            xmlDoc.LoadXml(xmlMessage)

            'ノードマネージャー生成
            Dim nodeMgr As System.Xml.XmlNamespaceManager
            nodeMgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nodeMgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            Try
                xmlNode = xmlDoc.SelectSingleNode("//ReferLicenceGroup")
                ' With no ReferLicenceGroup element the object is left unchanged and True is still
                ' returned.
                If xmlNode IsNot Nothing Then
                    ' ReferGroupNo and ReferPossibleLevel are required: if either has no text,
                    ' reading Value on Nothing throws and False is returned, with ReferGroupNo
                    ' possibly already set.
                    ReferLicenceGroup.ReferGroupNo = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value
                    ' ReferGroupName is optional; a missing or empty name becomes an empty string
                    ' instead of throwing.
                    If xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") IsNot Nothing Then
                        ReferLicenceGroup.ReferGroupName = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
                    Else
                        ReferLicenceGroup.ReferGroupName = ""
                    End If
                    ReferLicenceGroup.ReferPossibleLevel = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#Region "Address"

        ''' <summary>
        ''' Addressメッセージを読み取るメソッド。
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef Address As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CAddress) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            ' blnResult starts False and is set True only after every present section is read, so
            ' any exception returns False while keeping the fields assigned before it.
            Dim blnResult As Boolean

            xmlDoc.LoadXml(xmlMessage)

            'ノードマネージャー生成
            Dim nodeMgr As System.Xml.XmlNamespaceManager
            nodeMgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nodeMgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            Try
                '-----パラメータ設定-----
                xmlNode = xmlDoc.SelectSingleNode("//Abbr")
                ' The Abbr element gates both the Abbr and the GroupAbbr settings: GroupAbbr
                ' values are read only when an Abbr element exists, and if GroupAbbr Support,
                ' MaxValue or UserEdit text is then missing, the read throws and the method
                ' returns False.
                If xmlNode IsNot Nothing Then
                    Address.AbbrConfiguration.Support = xmlDoc.SelectSingleNode("//Abbr/Support/text()").Value
                    Address.AbbrConfiguration.MaxValue = xmlDoc.SelectSingleNode("//Abbr/MaxValue/text()").Value
                    Address.AbbrConfiguration.UserEdit = xmlDoc.SelectSingleNode("//Abbr/UserEdit/text()").Value

                    Address.GroupAbbrConfiguration.Support = xmlDoc.SelectSingleNode("//GroupAbbr/Support/text()").Value
                    Address.GroupAbbrConfiguration.MaxValue = xmlDoc.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                    Address.GroupAbbrConfiguration.UserEdit = xmlDoc.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value
                End If

                ' ProgramKeyInfo is checked independently. Any section that is absent keeps its
                ' previous values, so a message with neither Abbr nor ProgramKeyInfo returns True
                ' and changes nothing.
                xmlNode = xmlDoc.SelectSingleNode("//ProgramKeyInfo")
                If xmlNode IsNot Nothing Then
                    Address.ProgramKeyConfiguration.Support = xmlDoc.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                    Address.ProgramKeyConfiguration.MaxValue = xmlDoc.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                    Address.ProgramKeyConfiguration.UserEdit = xmlDoc.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
                End If
                blnResult = True
            Catch ex As Exception
                xmlNode = Nothing
            End Try

            Return blnResult

        End Function

#End Region

#Region "Address List"

        ''' <summary>
        ''' Addressメッセージを読み取るメソッド。
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function SetAbbrList(ByVal xmlMessage As String,
                                           ByVal MessageNamespace As String,
                                           ByRef AbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection) As Integer
            Dim xmlDoc As New System.Xml.XmlDocument()
            Dim result As String = ""
            Dim node As String = ""
            ' PreserveWhitespace keeps whitespace-only text nodes and the whitespace between
            ' elements, so each OuterXml handed to SetAbbr carries that whitespace as it appeared
            ' in the message.
            xmlDoc.PreserveWhitespace = True

            xmlDoc.LoadXml(xmlMessage)

            'ノードマネージャー生成
            Dim nodeMgr As System.Xml.XmlNamespaceManager
            nodeMgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nodeMgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeList As System.Xml.XmlNodeList
            Dim ChildNode As System.Xml.XmlNode
            Dim brCount As Integer
            Try
                Dim Abbr As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr
                xmlNodeList = xmlDoc.SelectNodes("//Abbr")

                For Each ChildNode In xmlNodeList
                    Abbr = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr
                    ' SetAbbr's return value is not used; the Abbr is matched on whatever AbbrNo
                    ' it holds afterwards.
                    Call SetAbbr(ChildNode.OuterXml, MessageNamespace, Abbr)
                    ' The collection is only updated in place: an Abbr whose AbbrNo matches no
                    ' slot is dropped, and with no Exit For every slot holding that AbbrNo is
                    ' overwritten. Indexing with AbbrIndex - 1 covers zero-based slots 0 to Count
                    ' - 1, and an empty collection skips the loop. Example: slots holding AbbrNo
                    ' 1, 2, 3 and a message with one Abbr numbered 2 replace slot 1, and the
                    ' method returns 1.
                    For AbbrIndex As Integer = 1 To AbbrCollection.Count
                        If AbbrCollection(AbbrIndex - 1).AbbrNo = Abbr.AbbrNo Then
                            AbbrCollection(AbbrIndex - 1) = Abbr.Copy
                        End If
                    Next
                Next
                ' The count is the number of Abbr elements in the message, not the number of slots
                ' replaced.
                brCount = xmlNodeList.Count
            Catch ex As Exception
                xmlNode = Nothing
                brCount = 0
            End Try

            Return brCount


        End Function

#End Region

#Region "UserBox"

        ''' <summary>
        ''' Boxメッセージを読み取るメソッド。
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
          ByRef UserBoxList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CUserBoxList) As Integer

            Dim xmlDoc As New System.Xml.XmlDocument()
            Dim brCount As Integer

            xmlDoc.LoadXml(xmlMessage)

            'ノードマネージャー生成
            Dim nodeMgr As System.Xml.XmlNamespaceManager
            nodeMgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nodeMgr.AddNamespace("m", MessageNamespace)

            ' A Nothing list gives 0 without reading; as in the other readers, malformed XML has
            ' already thrown before this check.
            If UserBoxList Is Nothing Then
                Return 0
            End If

            Dim xmlNode As System.Xml.XmlNode
            Try
                Dim xmlNodeList As System.Xml.XmlNodeList
                Dim ChildNode As System.Xml.XmlNode
                Dim BoxInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CBoxInfo
                ' Each BoxInfo element's OuterXml goes to SetBox, whose result is not checked, and
                ' a copy of the filled object is appended to UserBoxList without clearing it
                ' first.
                xmlNodeList = xmlDoc.SelectNodes("//BoxInfo")
                For Each ChildNode In xmlNodeList
                    BoxInfo = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CBoxInfo
                    Call SetBox(ChildNode.OuterXml, MessageNamespace, BoxInfo)
                    UserBoxList.Add(BoxInfo.Copy)
                Next
                ' The count is the number of BoxInfo elements; after an exception it is 0, though
                ' boxes already appended remain.
                brCount = xmlNodeList.Count

            Catch ex As Exception
                xmlNode = Nothing
                brCount = 0
            End Try

            Return brCount

        End Function

#End Region

#Region "GroupAbbr"

        ''' <summary>
        ''' GroupAbbrメッセージを読み取るメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function SetGroupAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
          ByRef GroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbrCollection) As Integer

            Dim xmlDoc As New System.Xml.XmlDocument()
            Dim brCount As Integer

            xmlDoc.LoadXml(xmlMessage)

            'ノードマネージャー生成
            Dim nodeMgr As System.Xml.XmlNamespaceManager
            nodeMgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nodeMgr.AddNamespace("m", MessageNamespace)

            If GroupAbbrCollection Is Nothing Then
                Return 0
            End If

            Dim xmlNode As System.Xml.XmlNode
            Try
                Dim xmlNodeList As System.Xml.XmlNodeList
                Dim ChildNode As System.Xml.XmlNode
                Dim GroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr
                Dim GroupAbbrIndex As Integer
                xmlNodeList = xmlDoc.SelectNodes("//GroupAbbr")

                For Each ChildNode In xmlNodeList
                    GroupAbbr = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr
                    Call SetGroupAbbr(ChildNode.OuterXml, MessageNamespace, GroupAbbr)
                    ' The scan covers fixed indices 0 through 1999 rather than the collection's
                    ' Count, so it relies on the collection holding at least 2000 entries. It
                    ' stops at the first slot with a matching GroupAbbrNo, and a group with no
                    ' match is not added. Example: if GroupAbbrNo 5 sits at index 4, that slot is
                    ' replaced and the scan ends there.
                    For GroupAbbrIndex = 0 To 1999
                        If GroupAbbr.GroupAbbrNo = GroupAbbrCollection(GroupAbbrIndex).GroupAbbrNo Then
                            GroupAbbrCollection(GroupAbbrIndex) = GroupAbbr.Copy
                            Exit For
                        End If
                    Next
                Next
                ' The count is the number of GroupAbbr elements found, not the number of slots
                ' replaced.
                brCount = xmlNodeList.Count

            Catch ex As Exception
                xmlNode = Nothing
                brCount = 0
            End Try

            Return brCount

        End Function

#End Region

    End Class
End Namespace
