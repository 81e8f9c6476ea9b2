' Parses device response XML strings into the data objects that callers pass by reference, one
' Shared function per kind of data. Each function loads the string into a new XmlDocument and
' registers the given namespace under the prefix "m". It then reads elements with unprefixed XPath
' paths, which match only elements that have no namespace. The list functions select each
' repeating element and pass its OuterXml to a single-item parser such as SetReferLicenceGroup,
' SetBox or SetAbbr, which reparses that fragment alone. Exceptions raised inside each Try become
' False, 0 or "". LoadXml runs before each Try, so malformed XML reaches the caller as an
' exception.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports System.Xml
Imports System.Xml.Serialization

#End Region

Namespace Utility

Partial Public Class CMessageUtility


#Region "Device Class"
#Region "public function"

#Region "Device.AdminInfo"

    ''' <summary>
    ''' function for analizing String to CDeviceCounterInfo Object 
    ''' </summary>
    ''' <param name="xmlMessage">Message of GetCounter Response</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="CounterInfo">DeviceCounterInfo Class of DRADEVIO.bt.psa.v4.DataObject</param>
    ''' <returns>True = Analyzing success / False = Analyzing failure</returns>
    ''' <remarks></remarks>
    Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                           ByRef CounterInfo As Device.AdminInfo.CDeviceCounterInfo) As Boolean

        'Object Declaration
        Dim loadDoc As New XmlDocument()
        Dim pos As String = ""
        Dim mes As String = ""
        Dim i As Integer = 0

        Dim xnsmgr As XmlNamespaceManager
        Dim totalCounter As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
        Dim copyCounter As Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
        Dim printCounter As Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
        Dim scanfaxCounter As Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo

        Dim xmllist As XmlNodeList

        ' LoadXml runs outside the Try, so a malformed or empty message throws to the caller
        ' instead of returning False.
        loadDoc.LoadXml(xmlMessage)
        '名前空間のマネージャを作成
        xnsmgr = New XmlNamespaceManager(loadDoc.NameTable)

        '使用したい名前空間を登録
        xnsmgr.AddNamespace("m", MessageNamespace)

        ' The four blocks run in a fixed order: Total, Copy, Print, ScanFax. If one throws, the
        ' lists rebuilt before it keep their new contents, the failing list holds only the entries
        ' read so far, and the lists after it keep their previous contents.
        Try

#Region "TotalRecord"
            '********************************************
            ' TotalRecord
            '********************************************
            i = 0
            ' The leading "//" finds TotalCounter elements under any
            ' UserCounterInfo/TotalCounterList in the document. When nothing matches, the loop
            ' does not run and the list is left empty, not Nothing.
            xmllist = loadDoc.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
            CounterInfo.TotalCounterInfoList = Nothing
            ' The list is replaced rather than appended to, so parsing the same message twice
            ' still yields one entry per TotalCounter element.
            CounterInfo.TotalCounterInfoList = New Device.AdminInfo.Counter.CTotalCounterInfoList
            For Each child As XmlNode In xmllist
                ' The paths on the next two lines are relative to child, so each TotalCounter
                ' reads its own Type and Count. A missing one gives Nothing, .Value throws, and the
                ' function returns False.
                totalCounter = New Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
                '2015/04/14:PSA対応(Major)
                totalCounter.Type = child.SelectSingleNode("Type/text()", xnsmgr).Value
                totalCounter.Count = child.SelectSingleNode("Count/text()", xnsmgr).Value
                CounterInfo.TotalCounterInfoList.Add(totalCounter)
                i = i + 1
            Next
#End Region

#Region "CopyCounter"
            '********************************************
            ' CopyCounter
            '********************************************
            i = 0
            ' Same pattern as TotalRecord. For example, two CopyCounter elements give a
            ' CopyCounterInfoList of exactly two entries, in document order.
            xmllist = loadDoc.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
            CounterInfo.CopyCounterInfoList = Nothing
            CounterInfo.CopyCounterInfoList = New Device.AdminInfo.Counter.CCopyCounterInfoList
            For Each child As XmlNode In xmllist
                copyCounter = New Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
                '2015/04/14:PSA対応(Major)
                copyCounter.Type = child.SelectSingleNode("Type/text()", xnsmgr).Value
                ' A CopyCounter without a Count text node throws here. The result is False, with
                ' the Total list already rebuilt and the Print and ScanFax lists unchanged.
                copyCounter.Count = child.SelectSingleNode("Count/text()", xnsmgr).Value
                CounterInfo.CopyCounterInfoList.Add(copyCounter)
                i = i + 1
            Next
#End Region

#Region "PrintCounter"
            '********************************************
            ' PrintCounter
            '********************************************
            i = 0
            xmllist = loadDoc.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")
            CounterInfo.PrintCounterInfoList = Nothing
            CounterInfo.PrintCounterInfoList = New Device.AdminInfo.Counter.CPrintCounterInfoList
            For Each child As XmlNode In xmllist
                printCounter = New Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
                '2015/04/14:PSA対応(Major)
                printCounter.Type = child.SelectSingleNode("Type/text()", xnsmgr).Value
                printCounter.Count = child.SelectSingleNode("Count/text()", xnsmgr).Value
                CounterInfo.PrintCounterInfoList.Add(printCounter)
                i = i + 1
            Next
#End Region

#Region "ScanFaxCounter"
            '********************************************
            ' ScanFaxCounter
            '********************************************
            i = 0
            xmllist = loadDoc.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
            CounterInfo.ScanFaxCounterInfoList = Nothing
            CounterInfo.ScanFaxCounterInfoList = New Device.AdminInfo.Counter.CScanFaxCounterInfoList
            For Each child As XmlNode In xmllist
                scanfaxCounter = New Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo
                '2015/04/14:PSA対応(Major)
                scanfaxCounter.Type = child.SelectSingleNode("Type/text()", xnsmgr).Value
                scanfaxCounter.Count = child.SelectSingleNode("Count/text()", xnsmgr).Value
                CounterInfo.ScanFaxCounterInfoList.Add(scanfaxCounter)
                i = i + 1
            Next

#End Region

        Catch ex As Exception
            Return False
        End Try
        ' Reached only when all four lists were rebuilt without an exception.
        Return True
    End Function

    ''' <summary>
    ''' function for analizing String to CDeviceCounterInfo Object 
    ''' </summary>
    ''' <param name="xmlMessage">Message of GetCounter Response</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="CounterInfo">DeviceCounterInfo Class of DRADEVIO.bt.psa.v4.DataObject</param>
    ''' <returns>True = Analyzing success / False = Analyzing failure</returns>
    ''' <remarks></remarks>
    Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                           ByRef CounterInfo As Device.AdminInfo.CDeviceCounterInfo) As Boolean
        ' Object Declaration
        Dim loadDoc As New XmlDocument()
        '2015/05/08 PSA対応(GetCounter(勘定項目別)) Start --->>>
        Dim counter As Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo
        '2015/05/08 PSA対応(GetCounter(勘定項目別)) End <<<---
        '2015/04/14:PSA対応(Major) Start --->>>
        Dim xnsmgr As XmlNamespaceManager
        '2015/04/14:PSA対応(Major) End <<<---
        Dim xmllist As XmlNodeList
        Dim child As XmlNode

        ' As in SetCounter_Total, a parse error here escapes the function instead of producing
        ' False.
        loadDoc.LoadXml(xmlMessage)

        '2015/04/14:PSA対応(Major) Start --->>>
        '名前空間のマネージャを作成
        xnsmgr = New XmlNamespaceManager(loadDoc.NameTable)
        '使用したい名前空間を登録
        xnsmgr.AddNamespace("m", MessageNamespace)
        '2015/04/14:PSA対応(Major) End <<<---

        Try

            '********************************************
            ' BySizeCounterInfoList
            '********************************************
            '2015/05/08 PSA対応(GetCounter(勘定項目別)) Start --->>>
            Dim i As Integer = 0
            ' Each BySizeCounterInfo element under any BySizeCounterInfoList in the document
            ' becomes one entry, in document order.
            xmllist = loadDoc.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
            ' DetailCounterInfo must already exist on CounterInfo. If it is Nothing, this
            ' assignment throws, the catch returns False, and nothing else on CounterInfo is
            ' touched.
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
            For Each child In xmllist
                ' PaperType, Index, Count and SizeCode are read from this BySizeCounterInfo, which
                ' must carry all four.
                counter = New Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo
                '2015/04/14:PSA対応(Major) Start --->>>
                counter.PaperType = child.SelectSingleNode("PaperType/text()", xnsmgr).Value
                counter.Index = child.SelectSingleNode("Index/text()", xnsmgr).Value
                counter.Count = child.SelectSingleNode("Count/text()", xnsmgr).Value
                counter.SizeCode = child.SelectSingleNode("SizeCode/text()", xnsmgr).Value
                '2015/04/14:PSA対応(Major) End <<<---
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(counter)
                i = i + 1
            Next
            '2015/05/08 PSA対応(GetCounter(勘定項目別)) End <<<---
        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' function for analizing String to CConsumableList Object 
    ''' </summary>
    ''' <param name="xmlMessage">Message of GetStatus Response</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="ConsumableList">CConsumableList Object</param>
    ''' <returns>True = Analyzing success / False = Analyzing failure</returns>
    ''' <remarks></remarks>
    Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                             ByRef ConsumableList As Device.AdminInfo.CConsumableList) As Boolean
        ' Object Declaration
        Dim loadDoc As New XmlDocument()
        Dim counter As Device.AdminInfo.Comsumable.CConsumable

        '2015/04/14:PSA対応(Major) Start --->>>
        Dim xnsmgr As XmlNamespaceManager
        '2015/04/14:PSA対応(Major) End <<<---
        Dim xmllist As XmlNodeList
        '2015/04/14:PSA対応(Major) Start --->>>
        Dim mes As String = ""
        Dim pos As String = ""
        '2015/04/14:PSA対応(Major) End <<<---

        ' XML変換
        loadDoc.LoadXml(xmlMessage)

        '2015/04/14:PSA対応(Major) Start --->>>
        '名前空間のマネージャを作成
        xnsmgr = New XmlNamespaceManager(loadDoc.NameTable)
        '使用したい名前空間を登録
        xnsmgr.AddNamespace("m", MessageNamespace)
        '2015/04/14:PSA対応(Major) End <<<---

        '********************************************
        ' GetConsumable
        '********************************************
        ConsumableList = Nothing

        ' The argument was set to Nothing before this Try. If the loop throws partway, the caller
        ' receives the new list holding only the consumables read so far, together with False.
        Try
            Dim i As Integer = 0
            xmllist = loadDoc.SelectNodes("//ConsumableList/Consumable")
            ConsumableList = Nothing
            ConsumableList = New Device.AdminInfo.CConsumableList
            For Each child As XmlNode In xmllist
                ' CurrentLevel is written through below but never created here, so the CConsumable
                ' constructor must supply it. Otherwise the first Consumable element ends the call
                ' with False.
                counter = New Device.AdminInfo.Comsumable.CConsumable
                '2015/04/14:PSA対応(Major) Start --->>>
                counter.Color = isNullStr(child.SelectSingleNode("Color/text()", xnsmgr))
                counter.Name = isNullStr(child.SelectSingleNode("Name/text()", xnsmgr))
                counter.Type = isNullStr(child.SelectSingleNode("Type/text()", xnsmgr))
                '2015/05/11 PSA対応(GetConsumableInfo) Start --->>>
                counter.CurrentLevel.LevelPer = isNullStr(child.SelectSingleNode("CurrentLevel/LevelPer/text()", xnsmgr))
                counter.CurrentLevel.LevelState = isNullStr(child.SelectSingleNode("CurrentLevel/LevelState/text()", xnsmgr))
                '2015/05/11 PSA対応(GetConsumableInfo) End <<<---
                '2015/04/14:PSA対応(Major) End <<<---
                ConsumableList.Add(counter.Copy)
                i = i + 1
            Next
            ' True is returned from inside the Try, after every Consumable element has been added.
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

#Region "ReferLicenceSetting"
    ''' <summary>
    ''' Function for setting ReferLicenceSetting from XML
    ''' </summary>
    ''' <param name="xmlMessage">原稿XML</param>
    ''' <param name="MessageNamespace">原稿名前空間</param>
    ''' <param name="ReferLicenceSetting">参照グループ設定情報</param>
    ''' <returns>取得数 (失敗時は0)</returns>
    ''' <remarks></remarks>
    Public Shared Function SetReferLicenceSetting _
        (ByVal xmlMessage As String, _
         ByVal MessageNamespace As String, _
         ByRef ReferLicenceSetting As Device.AdminSetting.Permanent.CReferLicenceSetting) As Int32

        Dim xmlDocument As XmlDocument
        Dim xnsmgr As XmlNamespaceManager
        Dim xmllist As XmlNodeList
        Dim referLicenceGroup As Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
        Dim PossibleCnt As Int32

        xmlDocument = New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        xnsmgr = New XmlNamespaceManager(xmlDocument.NameTable)
        xnsmgr.AddNamespace("m", MessageNamespace)

        ' The group list must already exist. When it is Nothing, the function returns 0 without
        ' reading any groups and leaves the argument unchanged.
        If Nothing Is ReferLicenceSetting.ReferLicenceGroupList Then
            Return 0
        End If
        Try
            xmllist = xmlDocument.SelectNodes("//ReferLicenceGroup")
            ' Groups are appended to whatever the list already holds. Calling this twice with the
            ' same message therefore adds every group twice.
            For Each child As XmlNode In xmllist
                referLicenceGroup = New Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup()
                ' Each group is reparsed from its own OuterXml, so the "//" paths inside
                ' SetReferLicenceGroup see only this one group. Its return value is ignored
                ' here.
                SetReferLicenceGroup(child.OuterXml, MessageNamespace, referLicenceGroup)
                ' A copy is stored, so each new referLicenceGroup created per element is used only
                ' for parsing.
                ReferLicenceSetting.ReferLicenceGroupList.Add(referLicenceGroup.Copy)
            Next

            ' This counts matched elements, not successful parses. For example, with three groups
            ' where one lacks ReferGroupNo, that group is still added with whatever fields were
            ' set before the failure, and the result is 3.
            PossibleCnt = xmllist.Count
        Catch ex As Exception

            ' Groups added before the exception stay in the list even though the count reported is
            ' 0.
            PossibleCnt = 0

        End Try

        Return PossibleCnt
    End Function

    ''' <summary>
    ''' Function for setting AuditLog from XML
    ''' </summary>
    ''' <param name="xmlMessage">原稿XML</param>
    ''' <param name="MessageNamespace">原稿名前空間</param>
    ''' <returns>AuditLogの値 (取得できない場合は "")</returns>
    ''' <remarks></remarks>
    Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

        Dim xmlDocument As XmlDocument
        Dim xnsmgr As XmlNamespaceManager

        xmlDocument = New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        xnsmgr = New XmlNamespaceManager(xmlDocument.NameTable)
        xnsmgr.AddNamespace("m", MessageNamespace)

        Try
            ' Checks for the element first, so a message with no AuditLog yields "" without an
            ' exception.
            Dim xmlNode As XmlNode = xmlDocument.SelectSingleNode("//LogStatus/AuditLog")
            If xmlNode Is Nothing Then
                Return ""
            End If
            ' An empty <AuditLog/> passes the check above but has no text node. SelectSingleNode
            ' then returns Nothing, .Value throws, and the catch returns "". An element whose text
            ' is "1" returns "1".
            Return xmlDocument.SelectSingleNode("//LogStatus/AuditLog/text()").Value
        Catch ex As Exception
            Return ""
        End Try

    End Function
#End Region


#End Region
#End Region


#Region "Device.AdminSetting"
#Region "参照グループ"
    ''' <summary>
    ''' Function for setting ReferLicenceGroup from XML
    ''' </summary>
    ''' <param name="xmlMessage">原稿XML</param>
    ''' <param name="MessageNamespace">原稿名前空間</param>
    ''' <param name="ReferLicenceGroup">参照グループ情報</param>
    ''' <returns>成否</returns>
    ''' <remarks></remarks>
    Public Shared Function SetReferLicenceGroup _
        (ByVal xmlMessage As String, _
         ByVal MessageNamespace As String, _
         ByRef ReferLicenceGroup As Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As Boolean

        Dim xmlDocument As XmlDocument
        Dim xnsmgr As XmlNamespaceManager

        xmlDocument = New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        xnsmgr = New XmlNamespaceManager(xmlDocument.NameTable)
        xnsmgr.AddNamespace("m", MessageNamespace)

        Try
            ' When called with one group's OuterXml, the group is the document element itself, and
            ' "//" still finds it because the path searches from the root.
            Dim xmlNode As XmlNode = xmlDocument.SelectSingleNode("//ReferLicenceGroup")
            ' With no ReferLicenceGroup present, the function returns True and leaves every field
            ' of the argument as it was.
            If Not xmlNode Is Nothing Then
                ReferLicenceGroup.ReferGroupNo = _
                    xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value

                ' ReferGroupName is optional. A missing or empty element sets it to "" instead of
                ' throwing.
                If Not xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") Is Nothing Then
                    ReferLicenceGroup.ReferGroupName = _
                        xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
                Else
                    ReferLicenceGroup.ReferGroupName = ""
                End If

                ' ReferPossibleLevel is required. If its text is missing, ReferGroupNo has already
                ' been overwritten when the catch returns False.
                ReferLicenceGroup.ReferPossibleLevel = _
                    xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "DeviceAddress"
    ''' <summary>
    ''' Function for setting DeviceAddress from XML
    ''' </summary>
    ''' <param name="xmlMessage">原稿XML</param>
    ''' <param name="MessageNamespace">原稿名前空間</param>
    ''' <param name="Address">Addressに関わる設定項目</param>
    ''' <returns>True = 成功 　False = 失敗</returns>
    ''' <remarks></remarks>
    Public Shared Function SetAddressConfiguration _
        (ByVal xmlMessage As String, _
         ByVal MessageNamespace As String, _
         ByRef Address As DataObjectV322.Device.CAddress) As Boolean

        Dim xmlDocument As XmlDocument
        Dim xnsmgr As XmlNamespaceManager

        xmlDocument = New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        xnsmgr = New XmlNamespaceManager(xmlDocument.NameTable)
        xnsmgr.AddNamespace("m", MessageNamespace)


        Try
            ' The presence of any Abbr element gates the Abbr reads and the GroupAbbr reads alike.
            Dim xmlNode As XmlNode = xmlDocument.SelectSingleNode("//Abbr")
            If Not xmlNode Is Nothing Then
                Address.AbbrConfiguration.Support = xmlDocument.SelectSingleNode("//Abbr/Support/text()").Value
                Address.AbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//Abbr/MaxValue/text()").Value
                Address.AbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//Abbr/UserEdit/text()").Value
                ' Inside this block the GroupAbbr values are mandatory. A message with Abbr but no
                ' GroupAbbr/Support text throws after the three Abbr fields are set.
                Address.GroupAbbrConfiguration.Support = xmlDocument.SelectSingleNode("//GroupAbbr/Support/text()").Value
                Address.GroupAbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                Address.GroupAbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value
            End If
            ' ProgramKeyInfo is checked on its own, so a message with only ProgramKeyInfo still
            ' fills ProgramKeyConfiguration.
            xmlNode = xmlDocument.SelectSingleNode("//ProgramKeyInfo")
            If Not xmlNode Is Nothing Then
                Address.ProgramKeyConfiguration.Support = xmlDocument.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                Address.ProgramKeyConfiguration.MaxValue = xmlDocument.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                Address.ProgramKeyConfiguration.UserEdit = xmlDocument.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
            End If

            ' On an exception the catch does nothing, and the function ends with its default
            ' return value, False. Fields assigned before the failure keep their new values.
            Return True
        Catch ex As Exception

        End Try
    End Function
#End Region

#End Region

#Region "VSSP Mode"
#Region "アドレス帳(短縮宛先)"
    ''' <summary>
    ''' Function for setting DeviceAddress.Abbr Collection from XML
    ''' </summary>
    ''' <param name="xmlMessage">原稿XML</param>
    ''' <param name="MessageNamespace">原稿名前空間</param>
    ''' <param name="AbbrCollection">Addressに関わる設定項目</param>
    ''' <returns>取得数 (失敗時は0)</returns>
    ''' <remarks></remarks>
    Public Shared Function SetAbbrList(ByVal xmlMessage As String, _
                                       ByVal MessageNamespace As String, _
                                       ByRef AbbrCollection As Device.Address.CAbbrCollection) As Int32

        Dim xmlDocument As XmlDocument
        Dim xnsmgr As XmlNamespaceManager
        Dim xmllist As XmlNodeList
        Dim Abbr As DataObjectV322.Device.Address.CAbbr
        Dim AbbrPossibleCnt As Int32
        Dim i As Int32

        xmlDocument = New XmlDocument
        ' Whitespace is kept so that each Abbr's OuterXml, and thus the text SetAbbr deserializes,
        ' retains leading and trailing spaces in values.
        xmlDocument.PreserveWhitespace = True
        xmlDocument.LoadXml(xmlMessage)
        xnsmgr = New XmlNamespaceManager(xmlDocument.NameTable)
        xnsmgr.AddNamespace("m", MessageNamespace)


        Try
            xmllist = xmlDocument.SelectNodes("//Abbr")
            For Each child As XmlNode In xmllist
                Abbr = New Device.Address.CAbbr
                ' SetAbbr has no Try of its own, so its parse or deserialize errors land in this
                ' catch and the result becomes 0. Through ByRef it replaces Abbr with the
                ' deserialized object, and its Boolean result is not checked.
                SetAbbr(child.OuterXml, MessageNamespace, Abbr)
                ' Indexes run from 0 to Count - 1. Every entry whose AbbrNo equals the parsed one
                ' is replaced, because the loop does not stop at the first match. An Abbr whose
                ' number is not already in the collection is dropped, so the collection never
                ' grows.
                For i = 1 To AbbrCollection.Count
                    If AbbrCollection.Item(i - 1).AbbrNo = Abbr.AbbrNo Then
                        AbbrCollection.Item(i - 1) = Abbr.Copy
                    End If
                Next
            Next

            ' The count covers every Abbr element matched, including ones that matched no existing
            ' entry.
            AbbrPossibleCnt = xmllist.Count
        Catch ex As Exception
            AbbrPossibleCnt = 0
        End Try

        Return AbbrPossibleCnt
    End Function
#End Region

#Region "ボックスリスト"
    ''' <summary>
    ''' Function for setting UserBoxList from XML
    ''' </summary>
    ''' <param name="xmlMessage">原稿XML</param>
    ''' <param name="MessageNamespace">原稿名前空間</param>
    ''' <param name="UserBoxList">ボックス情報</param>
    ''' <returns>取得数 (失敗時は0)</returns>
    ''' <remarks></remarks>
    Public Shared Function SetBoxList _
        (ByVal xmlMessage As String, _
         ByVal MessageNamespace As String, _
         ByRef UserBoxList As Device.Box.CUserBoxList) As Int32

        Dim xmlDocument As XmlDocument
        Dim xnsmgr As XmlNamespaceManager
        Dim xmllist As XmlNodeList
        Dim Box As DataObjectV322.Device.Box.CBoxInfo
        Dim BoxPossibleCnt As Int32

        xmlDocument = New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        xnsmgr = New XmlNamespaceManager(xmlDocument.NameTable)
        xnsmgr.AddNamespace("m", MessageNamespace)

        ' A Nothing collection returns 0 without reading any boxes.
        If Nothing Is UserBoxList Then
            Return 0
        End If
        Try
            xmllist = xmlDocument.SelectNodes("//BoxInfo")
            ' Boxes are appended, not merged by ID, so repeated calls accumulate entries.
            For Each child As XmlNode In xmllist
                Box = New Device.Box.CBoxInfo
                ' SetBox's result is ignored. A BoxInfo whose parse returned False is still added,
                ' carrying the defaults of a new CBoxInfo plus any fields set before the failure.
                SetBox(child.OuterXml, MessageNamespace, Box)
                UserBoxList.Add(Box.Copy)
            Next

            ' Returns the number of BoxInfo elements found, whether or not each one parsed fully.
            BoxPossibleCnt = xmllist.Count
        Catch ex As Exception
            BoxPossibleCnt = 0
        End Try

        Return BoxPossibleCnt
    End Function
#End Region

#Region "アドレス帳(短縮グループ)"
    ''' <summary>
    ''' Function for setting DeviceAddress.GroupAbbr Collection from XML
    ''' </summary>
    ''' <param name="xmlMessage">原稿XML</param>
    ''' <param name="MessageNamespace">原稿名前空間</param>
    ''' <param name="GroupAbbrCollection">Addressに関わる設定項目</param>
    ''' <returns>取得数 (失敗時は0)</returns>
    ''' <remarks></remarks>
    Public Shared Function SetGroupAbbrList(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef GroupAbbrCollection As Device.Address.CGroupAbbrCollection) As Int32

        Dim xmlDocument As XmlDocument
        Dim xnsmgr As XmlNamespaceManager
        Dim xmllist As XmlNodeList
        Dim GroupAbbr As DataObjectV322.Device.Address.CGroupAbbr
        Dim GroupAbbrPossibleCnt As Int32
        Dim cnt As Int32

        xmlDocument = New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        xnsmgr = New XmlNamespaceManager(xmlDocument.NameTable)
        xnsmgr.AddNamespace("m", MessageNamespace)

        If Nothing Is GroupAbbrCollection Then
            Return 0
        End If
        Try
            xmllist = xmlDocument.SelectNodes("//GroupAbbr")
            For Each child As XmlNode In xmllist
                GroupAbbr = New Device.Address.CGroupAbbr
                SetGroupAbbr(child.OuterXml, MessageNamespace, GroupAbbr)
                ' Scans exactly slots 0 through 1999, so the collection must hold at least 2000
                ' items. With fewer, Item throws once the scan passes the end, and the catch
                ' returns 0 while keeping earlier replacements. Only the first slot with a
                ' matching GroupAbbrNo is replaced.
                For cnt = 0 To 1999
                    If GroupAbbr.GroupAbbrNo = GroupAbbrCollection.Item(cnt).GroupAbbrNo Then
                        GroupAbbrCollection.Item(cnt) = GroupAbbr.Copy
                        Exit For
                    End If
                Next
            Next

            GroupAbbrPossibleCnt = xmllist.Count
        Catch ex As Exception
            GroupAbbrPossibleCnt = 0
        End Try

        Return GroupAbbrPossibleCnt
    End Function
#End Region


#Region "アドレス帳(プログラムキー)"
    ''' <summary>
    ''' Function for setting DeviceAddress.ProgramKey Collection from XML
    ''' </summary>
    ''' <param name="xmlMessage">原稿XML</param>
    ''' <param name="MessageNamespace">原稿名前空間</param>
    ''' <param name="ProgramKeyCollection">Addressに関わる設定項目</param>
    ''' <returns>取得数 (失敗時は0)</returns>
    ''' <remarks></remarks>
    Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String, _
                                             ByRef ProgramKeyCollection As Device.Address.CProgramKeyCollection, _
                                             ByVal isCompactXPS As Boolean, _
                                             ByVal isHdd As Boolean) As Int32

        Dim xmlDocument As XmlDocument
        Dim xnsmgr As XmlNamespaceManager
        Dim xmllist As XmlNodeList
        Dim ProgramKey As DataObjectV322.Device.Address.CProgramKey
        Dim ProgramKeyPossibleCnt As Int32
        Dim cnt As Int32

        xmlDocument = New XmlDocument
        xmlDocument.PreserveWhitespace = True
        xmlDocument.LoadXml(xmlMessage)
        xnsmgr = New XmlNamespaceManager(xmlDocument.NameTable)
        xnsmgr.AddNamespace("m", MessageNamespace)

        If Nothing Is ProgramKeyCollection Then
            Return 0
        End If
        Try
            ' Whitespace was preserved on load, so each ProgramKey's OuterXml keeps the spacing of
            ' its values.
            xmllist = xmlDocument.SelectNodes("//ProgramKey")
            For Each child As XmlNode In xmllist
                ProgramKey = New Device.Address.CProgramKey
                ' isCompactXPS and isHdd are passed through unchanged to SetProgramKey.
                SetProgramKey(child.OuterXml, MessageNamespace, ProgramKey, isCompactXPS, isHdd)
                ' Unlike SetGroupAbbrList, this scan is bounded by the collection's own Count, and
                ' it stops at the first matching KeyNo.
                For cnt = 0 To ProgramKeyCollection.Count - 1
                    If ProgramKey.KeyNo = ProgramKeyCollection.Item(cnt).KeyNo Then
                        ' ChgDecimalpoint runs only for keys that matched an existing slot, and
                        ' before the copy is stored, so the stored copy reflects its changes.
                        ' Unmatched keys are neither converted nor stored.
                        ChgDecimalpoint(ProgramKey)
                        ProgramKeyCollection.Item(cnt) = ProgramKey.Copy
                        Exit For
                    End If
                Next
            Next

            ProgramKeyPossibleCnt = xmllist.Count
        Catch ex As Exception
            ProgramKeyPossibleCnt = 0
        End Try

        Return ProgramKeyPossibleCnt
    End Function
#End Region



#End Region

#Region "      SetBox             "
#Region "  Get Box Information"
    ''' <summary>
    ''' Function for setting Box from XML
    ''' </summary>
    ''' <param name="xmlMessage">原稿XML</param>
    ''' <param name="MessageNamespace">原稿名前空間</param>
    ''' <param name="box">ボックス情報</param>
    ''' <returns>True = 成功 　False = 失敗</returns>
    ''' <remarks></remarks>
    Public Shared Function SetBox _
        (ByVal xmlMessage As String, _
         ByVal MessageNamespace As String, _
         ByRef box As Device.Box.CBoxInfo) As Boolean


        Dim xmlDocument As XmlDocument
        Dim xnsmgr As XmlNamespaceManager

        xmlDocument = New XmlDocument
        ' A parse error here escapes SetBox. When SetBoxList is the caller, its catch then reports
        ' 0.
        xmlDocument.LoadXml(xmlMessage)
        xnsmgr = New XmlNamespaceManager(xmlDocument.NameTable)
        xnsmgr.AddNamespace("m", MessageNamespace)


        Dim xmlNode As XmlNode


        Try
            ' When called from SetBoxList, the BoxInfo is the document element, and "//BoxInfo"
            ' finds it.
            xmlNode = xmlDocument.SelectSingleNode("//BoxInfo")
            If Not xmlNode Is Nothing Then
                '取得したBoxInfoがある場合のみ設定
                box.BoxID = xmlDocument.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                ' BoxID, Attribute, Type, Name, SearchKey, CreatorName and ValidPassword are read
                ' without a null check, so each must have text. A missing one throws and leaves
                ' the fields read before it already assigned.
                box.ComInf.BoxAttribute.Attribute = xmlDocument.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                box.ComInf.BoxAttribute.BoxType = xmlDocument.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                box.ComInf.BoxName = xmlDocument.SelectSingleNode("//BoxInfo/Name/text()").Value
                box.SearchKey = xmlDocument.SelectSingleNode("//BoxInfo/SearchKey/text()").Value
                xmlNode = xmlDocument.SelectSingleNode("//BoxInfo/UserName")
                ' UserName is optional. Both the element and its text must exist, so an empty
                ' <UserName/> keeps the box's previous UserName.
                If Not xmlNode Is Nothing AndAlso xmlDocument.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                    box.CreateInf.UserName = xmlDocument.SelectSingleNode("//BoxInfo/UserName/text()").Value
                End If
                xmlNode = xmlDocument.SelectSingleNode("//BoxInfo/ServerName")
                ' Only the element is checked here. An empty <ServerName/> has no text node, so
                ' .Value throws and the function returns False.
                If Not xmlNode Is Nothing Then
                    box.ServerName = xmlDocument.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                End If
                xmlNode = xmlDocument.SelectSingleNode("//BoxInfo/TrackID")
                ' TrackID is checked like UserName, so an empty element leaves TrackID unchanged.
                If Not xmlNode Is Nothing AndAlso xmlDocument.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                    box.TrackID = xmlDocument.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                End If
                ' CreatorName is read after all the optional fields, so its absence ends the call
                ' after those fields are set.
                box.CreateInf.CreatorName = xmlDocument.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                box.ValidPassword = xmlDocument.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
            Else
                ' No BoxInfo element means nothing on box is changed.
                Return False
            End If

            Return True
        Catch ex As Exception
            ' After the catch, execution leaves the Try and the function returns its default
            ' value, False.
            xmlNode = Nothing
        Finally
            ' Finally runs on every exit, including after Return True. It only clears local
            ' references and does not change the returned value.
            xmlNode = Nothing
            xmlDocument = Nothing
            xnsmgr = Nothing
        End Try
    End Function

#End Region
#End Region

#Region "      SetAbbr             "
#Region "Add Abbr infomation"
    ''' <summary>
    ''' Function for setting DeviceAddress.Abbr from XML
    ''' </summary>
    ''' <param name="xmlMessage">原稿XML</param>
    ''' <param name="MessageNamespace">原稿名前空間</param>
    ''' <param name="Abbr">Addressに関わる設定項目</param>
    ''' <returns>True = 成功 　False = 失敗</returns>
    ''' <remarks></remarks>
    Public Shared Function SetAbbr(ByVal xmlMessage As String, _
                                     ByVal MessageNamespace As String, _
                                     ByRef Abbr As Device.Address.CAbbr) As Boolean

        'Object Declaration
        Dim loadDoc As New XmlDocument
        Dim loadNode As XmlNodeReader
        Dim Serialize As XmlSerializer
        Dim test_OBJ As Object

        '2015/04/02:PSA対応(Major) Start --->>>
        loadDoc.PreserveWhitespace = True
        '2015/04/02:PSA対応(Major) End <<<---

        ' XML変換
        loadDoc.LoadXml(xmlMessage)
        ' The reader starts at the document element, so the serializer sees the single Abbr
        ' element as its root.
        loadNode = New XmlNodeReader(loadDoc.DocumentElement)
        ' XMLデシリアライズ
        Serialize = New XmlSerializer(GetType(Device.Address.CAbbr))
        ' The root element must match what XmlSerializer expects for CAbbr, which by default is
        ' the type name unless an XmlRoot attribute on the class says otherwise. A mismatch throws
        ' InvalidOperationException, and since there is no Try here, the exception goes to the
        ' caller.
        test_OBJ = Serialize.Deserialize(loadNode)
        If Not test_OBJ Is Nothing Then
            ' Because Abbr is ByRef, the caller's variable now points at the deserialized object,
            ' and the instance passed in is discarded.
            Abbr = CType(test_OBJ, Device.Address.CAbbr)
            ' EditFlag is forced to Registered after deserialization, overriding any value carried
            ' in the XML.
            Abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            Return True
        Else
            Return False
        End If

    End Function
#End Region
#End Region


#End Region

End Class

End Namespace
