' Parses XML replies from a device into the SDK's data objects: usage counters, per-size counters,
' consumables, licence groups, the audit-log setting, address-book limits, and lists of
' abbreviated numbers, boxes and group entries. Each function loads the message into its own
' XmlDocument and then queries it with unprefixed XPath, so the elements are expected to carry no
' namespace. The list functions pass each matching element's OuterXml to a per-item parser
' (SetReferLicenceGroup, SetAbbr, SetBox, SetGroupAbbr) and store that object's Copy. LoadXml sits
' outside every Try, so a malformed message throws to the caller, while failures during extraction
' become False, 0 or an empty string. Option Strict Off lets the XML text strings be assigned to
' properties of other types by implicit conversion.
Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Function : SetCounter_Total(string, string, ref CDeviceCounterInfo) - ①"

        ''' <summary>Counter(Total)パラメータのXML文字列をCDeviceCounterInfoオブジェクトに設定する</summary>
        ''' <param name="xmlMessage">XML文字列</param>
        ''' <param name="CounterInfo">設定元となるCDeviceCounterInfoオブジェクト</param>
        ''' <returns>True:設定成功、False:設定失敗</returns>
        Public Shared Function SetCounter_Total( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef CounterInfo As DataObjectV62.Device.AdminInfo.CDeviceCounterInfo _
        ) As Boolean

            Dim xmlDocument As New Xml.XmlDocument()
            ' With no resolver, the loader does not fetch external DTDs or entities that the
            ' message refers to. The later functions repeat this before each load.
            xmlDocument.XmlResolver = Nothing

            Dim logID As String = ""
            Dim logIPAddress As String = ""

            Dim UserCounterInfoListCount As Integer = 0

            'XMLメッセージをXMLDocumentオブジェクトに設定
            xmlDocument.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを生成
            Dim nameSpaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            ' The Try covers extraction only. A parse error from LoadXml above reaches the caller
            ' instead of producing False.
            Try
                '*******User Counter情報の設定******************

                'TotalCounter数分ループ
                UserCounterInfoListCount = 0
                ' The outer list only decides how many entries to build. The values are read
                ' positionally in the loop below.
                Dim TotalCounterInfoList As System.Xml.XmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
                ' Setting the property to Nothing and then to a new list discards counters from an
                ' earlier call rather than merging with them. An empty or absent TotalCounterList
                ' leaves an empty list.
                CounterInfo.TotalCounterInfoList = Nothing
                CounterInfo.TotalCounterInfoList = New DataObjectV62.Device.AdminInfo.Counter.CTotalCounterInfoList()
                For Each TotalConterInfoListNode As Xml.XmlNode In TotalCounterInfoList

                    Dim TotalCounterInfo As New DataObjectV62.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo()

                    ' A path starting with "//" ignores the context node and searches the whole
                    ' document, so this query returns every TotalCounter Type text in document
                    ' order, and Item(UserCounterInfoListCount) picks the current element's value.
                    ' Example: with (Type "A", Count "10") and (Type "B", Count "20"), pass 0
                    ' reads "A"/"10" and pass 1 reads "B"/"20". This pairing needs every
                    ' TotalCounter to hold exactly one non-empty Type and Count. When Item returns
                    ' Nothing, .Value throws and the function returns False.
                    TotalCounterInfo.Type = TotalConterInfoListNode.SelectNodes("//TotalCounter/Type/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value
                    TotalCounterInfo.Count = TotalConterInfoListNode.SelectNodes("//TotalCounter/Count/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value

                    CounterInfo.TotalCounterInfoList.Add(TotalCounterInfo)

                    ' The index advances once per element, so it stays in step with the
                    ' document-wide text lists above.
                    UserCounterInfoListCount = UserCounterInfoListCount + 1

                Next

                'CopyCounter数分ループ
                UserCounterInfoListCount = 0
                ' The copy, print and scan/fax blocks repeat the same positional pattern. Each
                ' block resets the index to 0 and rebuilds its own list.
                Dim CopyCounterInfoList As System.Xml.XmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
                CounterInfo.CopyCounterInfoList = Nothing
                CounterInfo.CopyCounterInfoList = New DataObjectV62.Device.AdminInfo.Counter.CCopyCounterInfoList()
                For Each CopyConterInfoListNode As Xml.XmlNode In CopyCounterInfoList

                    Dim CopyCounterInfo As New DataObjectV62.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo()

                    CopyCounterInfo.Type = CopyConterInfoListNode.SelectNodes("//CopyCounter/Type/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value
                    CopyCounterInfo.Count = CopyConterInfoListNode.SelectNodes("//CopyCounter/Count/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value

                    CounterInfo.CopyCounterInfoList.Add(CopyCounterInfo)

                    UserCounterInfoListCount = UserCounterInfoListCount + 1

                Next

                'PrintCounter数分ループ
                UserCounterInfoListCount = 0
                Dim PrintCounterInfoList As System.Xml.XmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")
                CounterInfo.PrintCounterInfoList = Nothing
                CounterInfo.PrintCounterInfoList = New DataObjectV62.Device.AdminInfo.Counter.CPrintCounterInfoList()
                For Each PrintConterInfoListNode As Xml.XmlNode In PrintCounterInfoList

                    Dim PrintCounterInfo As New DataObjectV62.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo()

                    PrintCounterInfo.Type = PrintConterInfoListNode.SelectNodes("//PrintCounter/Type/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value
                    PrintCounterInfo.Count = PrintConterInfoListNode.SelectNodes("//PrintCounter/Count/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value

                    CounterInfo.PrintCounterInfoList.Add(PrintCounterInfo)

                    UserCounterInfoListCount = UserCounterInfoListCount + 1

                Next

                'ScanFaxCounter数分ループ
                UserCounterInfoListCount = 0
                Dim ScanFaxCounterInfoList As System.Xml.XmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
                CounterInfo.ScanFaxCounterInfoList = Nothing
                CounterInfo.ScanFaxCounterInfoList = New DataObjectV62.Device.AdminInfo.Counter.CScanFaxCounterInfoList()
                For Each ScanFaxConterInfoListNode As Xml.XmlNode In ScanFaxCounterInfoList

                    Dim ScanFaxCounterInfo As New DataObjectV62.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo()

                    ScanFaxCounterInfo.Type = ScanFaxConterInfoListNode.SelectNodes("//ScanFaxCounter/Type/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value
                    ScanFaxCounterInfo.Count = ScanFaxConterInfoListNode.SelectNodes("//ScanFaxCounter/Count/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value

                    CounterInfo.ScanFaxCounterInfoList.Add(ScanFaxCounterInfo)

                    UserCounterInfoListCount = UserCounterInfoListCount + 1

                Next

                'PaperSheetInfoList Full Color 数分ループ
                UserCounterInfoListCount = 0
                Dim FullColorCounterList As System.Xml.XmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/FullColorCounterList/FullColorCounter")
                ' PaperSheetInfo is not created here and must already exist on CounterInfo. If it
                ' is Nothing, this line throws and False is returned after the four user-counter
                ' lists above have already been replaced.
                CounterInfo.PaperSheetInfo.FullColorCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.FullColorCounterInfoList = New DataObjectV62.Device.AdminInfo.Counter.CPaperSheetInfoList()
                For Each FullColorCounterListNode As Xml.XmlNode In FullColorCounterList

                    Dim PaperSheetCounterInfo As New DataObjectV62.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo()

                    PaperSheetCounterInfo.Type = FullColorCounterListNode.SelectNodes("//FullColorCounter/Type/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value
                    PaperSheetCounterInfo.Count = FullColorCounterListNode.SelectNodes("//FullColorCounter/Count/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value

                    CounterInfo.PaperSheetInfo.FullColorCounterInfoList.Add(PaperSheetCounterInfo)

                    UserCounterInfoListCount = UserCounterInfoListCount + 1

                Next

                'PaperSheetInfoList Black 数分ループ
                UserCounterInfoListCount = 0
                ' The black and double-colour blocks reuse the CPaperSheetInfoList and
                ' CPaperSheetCounterInfo types of the full-colour block; only the element path and
                ' the target list differ.
                Dim BlackCounterList As System.Xml.XmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/BlackCounterList/BlackCounter")
                CounterInfo.PaperSheetInfo.BlackCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.BlackCounterInfoList = New DataObjectV62.Device.AdminInfo.Counter.CPaperSheetInfoList()
                For Each BlackCounterListNode As Xml.XmlNode In BlackCounterList

                    Dim PaperSheetCounterInfo As New DataObjectV62.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo()

                    PaperSheetCounterInfo.Type = BlackCounterListNode.SelectNodes("//BlackCounter/Type/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value
                    PaperSheetCounterInfo.Count = BlackCounterListNode.SelectNodes("//BlackCounter/Count/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value

                    CounterInfo.PaperSheetInfo.BlackCounterInfoList.Add(PaperSheetCounterInfo)

                    UserCounterInfoListCount = UserCounterInfoListCount + 1

                Next

                'PaperSheetInfoList Double Color 数分ループ
                UserCounterInfoListCount = 0
                Dim DoubleColorCounterList As System.Xml.XmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/DoubleColorCounterList/DoubleColorCounter")
                CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = New DataObjectV62.Device.AdminInfo.Counter.CPaperSheetInfoList()
                For Each DoubleColorCounterListNode As Xml.XmlNode In DoubleColorCounterList

                    Dim PaperSheetCounterInfo As New DataObjectV62.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo()

                    PaperSheetCounterInfo.Type = DoubleColorCounterListNode.SelectNodes("//DoubleColorCounter/Type/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value
                    PaperSheetCounterInfo.Count = DoubleColorCounterListNode.SelectNodes("//DoubleColorCounter/Count/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value

                    CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList.Add(PaperSheetCounterInfo)

                    UserCounterInfoListCount = UserCounterInfoListCount + 1

                Next

            Catch ex As Exception
                ' Lists rebuilt before the failing step stay in CounterInfo, so a False result can
                ' leave it partly updated.
                Return False
            End Try

            'Return
            Return True

        End Function

#End Region

#Region "Function : SetCounter_BySize(string, string, ref CDeviceCounterInfo) - 1"
        ''' <summary>CounterパラメータのXML文字列をCDeviceCounterInfoオブジェクトに設定する</summary>
        ''' <param name="xmlMessage">XML文字列</param>
        ''' <param name="CounterInfo">設定元となるCDeviceCounterInfoオブジェクト</param>
        ''' <returns>True:設定成功、False:設定失敗</returns>
        Public Shared Function SetCounter_BySize( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef CounterInfo As DataObjectV62.Device.AdminInfo.CDeviceCounterInfo _
        ) As Boolean

            Dim xmlDocument As New Xml.XmlDocument()
            xmlDocument.XmlResolver = Nothing

            'XMLメッセージをXMLDocumentオブジェクトに設定
            xmlDocument.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを生成
            Dim nameSpaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            Try

                'BySizeCounter数分ループ
                Dim UserCounterInfoListCount As Integer = 0
                ' This path is not anchored under UserCounterInfo, so a BySizeCounterInfo inside
                ' any BySizeCounterInfoList in the message is taken.
                Dim BySizeCounterInfoList As System.Xml.XmlNodeList = xmlDocument.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
                ' DetailCounterInfo must already exist on CounterInfo. If it is Nothing, the
                ' replacement throws and False is returned.
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New DataObjectV62.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList()
                For Each BySizeCounterInfoListNode As Xml.XmlNode In BySizeCounterInfoList

                    Dim BySizeCounterInfo As New DataObjectV62.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo()
                    ' The four fields are read by position across the whole document, as in
                    ' SetCounter_Total. A missing or empty field makes Item return Nothing and
                    ' ends the call with False, keeping the entries already added.
                    BySizeCounterInfo.PaperType = BySizeCounterInfoListNode.SelectNodes("//BySizeCounterInfo/PaperType/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value
                    BySizeCounterInfo.Index = BySizeCounterInfoListNode.SelectNodes("//BySizeCounterInfo/Index/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value
                    BySizeCounterInfo.Count = BySizeCounterInfoListNode.SelectNodes("//BySizeCounterInfo/Count/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value
                    BySizeCounterInfo.SizeCode = BySizeCounterInfoListNode.SelectNodes("//BySizeCounterInfo/SizeCode/text()", nameSpaceManager).Item(UserCounterInfoListCount).Value

                    CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(BySizeCounterInfo)

                    UserCounterInfoListCount = UserCounterInfoListCount + 1

                Next

            Catch ex As Exception
                Return False
            End Try

            'Return
            Return True

        End Function

#End Region

#Region "Function : SetConsumableList(string, string, ref CConsumableList) - ②"
        ''' <param name="xmlMessage">XML文字列</param>
        ''' <param name="ConsumableList">設定元となるCConsumableListオブジェクト</param>
        ''' <returns>True:設定成功、False:設定失敗</returns>
        Public Shared Function SetConsumableList( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef ConsumableList As DataObjectV62.Device.AdminInfo.CConsumableList _
        ) As Boolean

            Dim xmlDocument As New Xml.XmlDocument()
            xmlDocument.XmlResolver = Nothing

            Dim logID As String = ""
            Dim logIPAddress As String = ""

            'XMLメッセージをXMLDocumentオブジェクトに設定
            xmlDocument.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを生成
            Dim nameSpaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            ' The caller's reference is cleared first. If an exception occurs after the new list
            ' is created, ConsumableList keeps the consumables added before the failure.
            ConsumableList = Nothing

            Try
                ' Unlike the counter functions, the fields below use paths relative to the current
                ' Consumable. Values are therefore matched per element, and a missing field does
                ' not shift the others.
                Dim UserBoxInfoList As System.Xml.XmlNodeList = xmlDocument.SelectNodes("//ConsumableList/Consumable")

                ConsumableList = Nothing
                ConsumableList = New DataObjectV62.Device.AdminInfo.CConsumableList()

                For Each userboxInfoNode As Xml.XmlNode In UserBoxInfoList
                    Dim ComsumableInfo As DataObjectV62.Device.AdminInfo.Comsumable.CConsumable _
                        = New DataObjectV62.Device.AdminInfo.Comsumable.CConsumable()

                    ' Each path is read within this Consumable. isNullStr receives Nothing where
                    ' it has no text node.
                    ComsumableInfo.Color = isNullStr(userboxInfoNode.SelectSingleNode("Color/text()", nameSpaceManager))
                    ComsumableInfo.Name = isNullStr(userboxInfoNode.SelectSingleNode("Name/text()", nameSpaceManager))
                    ComsumableInfo.Type = isNullStr(userboxInfoNode.SelectSingleNode("Type/text()", nameSpaceManager))

                    ' CurrentLevel, StartDate and EndForecast are used as sub-objects of a fresh
                    ' CConsumable and are not created here.
                    ComsumableInfo.CurrentLevel.LevelPer = isNullStr(userboxInfoNode.SelectSingleNode("CurrentLevel/LevelPer/text()", nameSpaceManager))
                    ComsumableInfo.CurrentLevel.LevelState = isNullStr(userboxInfoNode.SelectSingleNode("CurrentLevel/LevelState/text()", nameSpaceManager))

                    ComsumableInfo.StartDate.Year = isNullStr(userboxInfoNode.SelectSingleNode("StartDate/Year/text()", nameSpaceManager))
                    ComsumableInfo.StartDate.Month = isNullStr(userboxInfoNode.SelectSingleNode("StartDate/Month/text()", nameSpaceManager))
                    ComsumableInfo.StartDate.Day = isNullStr(userboxInfoNode.SelectSingleNode("StartDate/Day/text()", nameSpaceManager))

                    ComsumableInfo.EndForecast.Year = isNullStr(userboxInfoNode.SelectSingleNode("EndForecast/Year/text()", nameSpaceManager))
                    ComsumableInfo.EndForecast.Month = isNullStr(userboxInfoNode.SelectSingleNode("EndForecast/Month/text()", nameSpaceManager))
                    ComsumableInfo.EndForecast.Day = isNullStr(userboxInfoNode.SelectSingleNode("EndForecast/Day/text()", nameSpaceManager))

                    ConsumableList.Add(ComsumableInfo.Copy)
                Next
                ' True is returned even when the message has no Consumable elements, leaving an
                ' empty list.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "Function : SetReferLicenceSetting(string, string, ref CReferLicenceSetting) - ③"

        ''' <summary>LicenceSettingパラメータのXML文字列をCReferLicenceSettingオブジェクトに設定する</summary>
        ''' <param name="xmlMessage">XML文字列</param>
        ''' <param name="ReferLicenceSetting">設定元となるCReferLicenceSettingオブジェクト</param>
        ''' <returns>受信したReferLicenceGroupの数NN、Exceptionが発生した場合は0</returns>
        Public Shared Function SetReferLicenceSetting( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef ReferLicenceSetting As DataObjectV62.Device.AdminSetting.Permanent.CReferLicenceSetting _
        ) As Integer

            Dim xmlDocument As New Xml.XmlDocument()
            xmlDocument.XmlResolver = Nothing

            'XMLメッセージをXMLDocumentオブジェクトに設定
            xmlDocument.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを生成
            Dim nameSpaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            'パラメータが存在しない場合は0を返す
            If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return 0
            End If

            Try
                Dim nodeList As System.Xml.XmlNodeList
                ' ReferLicenceGroup elements are found at any depth. Each one is parsed on its own
                ' as a separate document.
                nodeList = xmlDocument.SelectNodes("//ReferLicenceGroup")
                For Each node As Xml.XmlNode In nodeList
                    '各パラメータの設定
                    Dim ReferLicenceGroup As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup()
                    ' The Boolean from SetReferLicenceGroup is not consulted, so the group is
                    ' appended with whatever fields it managed to set.
                    CMessageUtility.SetReferLicenceGroup(node.OuterXml, MessageNamespace, ReferLicenceGroup)

                    ' The list is appended to and never cleared, so calling twice with the same
                    ' message lists each group twice.
                    ReferLicenceSetting.ReferLicenceGroupList.Add(ReferLicenceGroup.Copy)
                Next
                ' This equals the number appended when no exception occurs. On a mid-loop
                ' exception, the groups already appended remain but 0 is returned.
                Return nodeList.Count
            Catch ex As Exception
                Return 0
            End Try

        End Function

#End Region

#Region "----- DataObjectV624 -----"
#Region "Function : SetAuditLogStatus(string, string) - 4"

        ''' <summary>LogStatusパラメータのXML文字列からAuditLogの値を取得する</summary>
        ''' <param name="xmlMessage">XML文字列</param>
        Public Shared Function SetAuditLogStatus( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String _
        ) As String

            Dim xmlDocument As New Xml.XmlDocument()
            xmlDocument.XmlResolver = Nothing

            'XMLメッセージをXMLDocumentオブジェクトに設定
            xmlDocument.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを生成
            Dim nameSpaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            Try
                Dim nodeList As System.Xml.XmlNode

                ' This is a two-step lookup. A missing AuditLog element gives "". An AuditLog with
                ' no text has no text() node, so .Value on Nothing throws and the Catch also gives
                ' "". Only the first AuditLog under any LogStatus is read.
                nodeList = xmlDocument.SelectSingleNode("//LogStatus/AuditLog")
                If nodeList Is Nothing Then
                    Return ""
                End If

                Return xmlDocument.SelectSingleNode("//LogStatus/AuditLog/text()").Value
            Catch ex As Exception
                Return ""
            End Try
        End Function

#End Region

#Region "Function : SetReferLicenceGroup(string, string, ref CReferLicenceGroup) - ⑤"

        ''' <summary>ReferLicenceGroupパラメータのXML文字列をCReferLicenceGroupオブジェクトに設定する</summary>
        ''' <param name="xmlMessage">XML文字列</param>
        ''' <param name="ReferLicenceGroup">設定元となるCReferLicenceGroupオブジェクト</param>
        Public Shared Function SetReferLicenceGroup( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef ReferLicenceGroup As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup _
        ) As Boolean

            Dim xmlDocument As New Xml.XmlDocument()
            xmlDocument.XmlResolver = Nothing

            'XMLメッセージをXMLDocumentオブジェクトに設定
            xmlDocument.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを生成
            Dim nameSpaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            Try
                Dim nodeList As System.Xml.XmlNode
                ' Without a ReferLicenceGroup element, the object is left unchanged and True is
                ' returned.
                nodeList = xmlDocument.SelectSingleNode("//ReferLicenceGroup")
                If Not nodeList Is Nothing Then
                    ' Paths start at "//" and take the first match. SetReferLicenceSetting passes
                    ' in a single group's OuterXml, so that match is that group's own field.
                    ' ReferGroupNo and ReferPossibleLevel are required: a missing or empty one
                    ' throws and returns False, and ReferGroupNo may already be overwritten when
                    ' only ReferPossibleLevel fails.
                    ReferLicenceGroup.ReferGroupNo = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value
                    ' ReferGroupName is optional; an absent or empty name is stored as "".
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

#End Region

#End Region

#Region "Function : SetAddressConfiguration(string, string, ref CAddress) - ⑥"

        ''' <summary>
        ''' Reads the limits for abbreviated numbers, group entries and program keys from one
        ''' message into the three configuration objects of Address, which must already exist.
        ''' </summary>
        Public Shared Function SetAddressConfiguration( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef Address As DataObjectV62.Device.CAddress _
        ) As Boolean

            Dim xmlDocument As New Xml.XmlDocument()
            xmlDocument.XmlResolver = Nothing

            'XMLメッセージをXMLDocumentオブジェクトに設定
            xmlDocument.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを生成
            Dim nameSpaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            Try
                Dim nodeList As System.Xml.XmlNode
                nodeList = xmlDocument.SelectSingleNode("//Abbr")
                ' The GroupAbbr values are read only when an Abbr element exists, and then they
                ' are required. A missing GroupAbbr text throws after the Abbr fields were already
                ' stored.
                If Not nodeList Is Nothing Then
                    Address.AbbrConfiguration.Support = xmlDocument.SelectSingleNode("//Abbr/Support/text()").Value
                    Address.AbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//Abbr/MaxValue/text()").Value
                    Address.AbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//Abbr/UserEdit/text()").Value

                    Address.GroupAbbrConfiguration.Support = xmlDocument.SelectSingleNode("//GroupAbbr/Support/text()").Value
                    Address.GroupAbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                    Address.GroupAbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value
                End If

                ' ProgramKeyInfo is checked on its own. If it is absent, ProgramKeyConfiguration
                ' stays untouched and the call still succeeds.
                nodeList = xmlDocument.SelectSingleNode("//ProgramKeyInfo")
                If Not nodeList Is Nothing Then
                    Address.ProgramKeyConfiguration.Support = xmlDocument.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                    Address.ProgramKeyConfiguration.MaxValue = xmlDocument.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                    Address.ProgramKeyConfiguration.UserEdit = xmlDocument.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
                End If

                ' This line is reached only when every read succeeds. The Catch below is empty, so
                ' an exception falls through to End Function and the function yields False,
                ' Boolean's default value.
                Return True
            Catch ex As Exception
            End Try
        End Function

#End Region

#Region "Function : SetAbbrList(string, string, ref CAbbrCollection) - ⑭"

        ''' <summary>Abbrパラメータ複数数のXML文字列をCAbbrCollectionオブジェクトに設定する</summary>
        ''' <param name="xmlMessage">XML文字列</param>
        ''' <param name="AbbrCollection">設定元となるCAbbrCollectionオブジェクト</param>
        ''' <returns>受信したAbbrの数NN、Exceptionが発生した場合は0</returns>
        ''' <remarks>2010/04/30 don't care address and clear </remarks>
        Public Shared Function SetAbbrList( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef AbbrCollection As DataObjectV62.Device.Address.CAbbrCollection _
        ) As Integer

            Dim xmlDocument As New Xml.XmlDocument()
            xmlDocument.XmlResolver = Nothing
            ' Whitespace-only text inside each Abbr is kept, so the OuterXml handed to SetAbbr
            ' still contains values made only of spaces.
            xmlDocument.PreserveWhitespace = True

            'XMLメッセージをXMLDocumentオブジェクトに設定
            xmlDocument.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを生成
            Dim nameSpaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            Try
                Dim nodeList As System.Xml.XmlNodeList
                ' The name test is exact, so GroupAbbr elements are not matched here.
                nodeList = xmlDocument.SelectNodes("//Abbr")
                For Each node As Xml.XmlNode In nodeList
                    Dim Abbr As New DataObjectV62.Device.Address.CAbbr()
                    ' SetAbbr fills a fresh CAbbr from the fragment; its result is not checked
                    ' before the merge.
                    SetAbbr(node.OuterXml, MessageNamespace, Abbr)

                    ' Merging only replaces existing slots, matched by AbbrNo. Example: with a
                    ' collection holding AbbrNo 1, 2 and 3 and a message with Abbr 2 and 5, slot 2
                    ' is replaced, 5 is not added, and the call returns 2. If AbbrCollection is
                    ' Nothing and at least one Abbr exists, .Count throws and 0 is returned.
                    For Counter As Integer = 1 To AbbrCollection.Count
                        ' The loop does not exit on a match, so every slot sharing that AbbrNo
                        ' receives its own Copy.
                        If AbbrCollection.Item(Counter - 1).AbbrNo = Abbr.AbbrNo Then
                            AbbrCollection.Item(Counter - 1) = Abbr.Copy
                        End If
                    Next
                Next

                ' The count covers all Abbr elements in the message, including those that matched
                ' no slot.
                Return nodeList.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function

#End Region

#Region "Function : SetBoxList(string, string, ref CUserBoxList) - ⑯"

        ''' <summary>UserBoxパラメータ複数のXML文字列をCUserBoxList^オブジェクトに設定する</summary>
        ''' <param name="xmlMessage">XML文字列</param>
        ''' <param name="UserBoxList">設定元となるCUserBoxListオブジェクト</param>
        ''' <returns>受信したUserBoxの数NN、Exceptionが発生した場合は0</returns>
        Public Shared Function SetBoxList( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef UserBoxList As DataObjectV62.Device.Box.CUserBoxList _
        ) As Integer

            Dim xmlDocument As New Xml.XmlDocument()
            xmlDocument.XmlResolver = Nothing

            'XMLメッセージをXMLDocumentオブジェクトに設定
            xmlDocument.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを生成
            Dim nameSpaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            'パラメータが存在しない場合は0を返す
            If UserBoxList Is Nothing Then
                Return 0
            End If

            Try
                Dim nodeList As System.Xml.XmlNodeList
                nodeList = xmlDocument.SelectNodes("//BoxInfo")
                For Each node As Xml.XmlNode In nodeList
                    '各パラメータの設定
                    Dim UserBox As New DataObjectV62.Device.Box.CBoxInfo()
                    ' Each BoxInfo element's OuterXml is parsed by SetBox into a fresh CBoxInfo;
                    ' its result is not checked.
                    CMessageUtility.SetBox(node.OuterXml, MessageNamespace, UserBox)

                    ' Boxes are appended, not matched by number as in SetAbbrList, so repeated
                    ' calls accumulate entries.
                    UserBoxList.Add(UserBox.Copy)
                Next

                Return nodeList.Count
            Catch ex As Exception
                Return 0
            End Try

        End Function

#End Region

#Region "Function : SetGroupAbbrList(string, string, ref CGroupAbbrCollection) - ⑯"

        ''' <summary>GroupAbbrパラメータ複数のXML文字列をCGroupAbbrCollectionオブジェクトに設定する</summary>
        ''' <param name="xmlMessage">XML文字列</param>
        ''' <param name="GroupAbbrCollection">設定元となるCGroupAbbrCollectionオブジェクト</param>
        ''' <returns>受信したGroupAbbrの数NN、Exceptionが発生した場合は0</returns>
        Public Shared Function SetGroupAbbrList( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef GroupAbbrCollection As DataObjectV62.Device.Address.CGroupAbbrCollection _
        ) As Integer

            Dim xmlDocument As New Xml.XmlDocument()
            xmlDocument.XmlResolver = Nothing

            'XMLメッセージをXMLDocumentオブジェクトに設定
            xmlDocument.LoadXml(xmlMessage)

            'XmlNamespaceManagerオブジェクトを生成
            Dim nameSpaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            'パラメータが存在しない場合は0を返す
            If GroupAbbrCollection Is Nothing Then
                Return 0
            End If

            Try
                Dim nodeList As System.Xml.XmlNodeList
                nodeList = xmlDocument.SelectNodes("//GroupAbbr")
                For Each node As Xml.XmlNode In nodeList
                    '各パラメータの設定
                    Dim GroupAbbr As New DataObjectV62.Device.Address.CGroupAbbr()
                    CMessageUtility.SetGroupAbbr(node.OuterXml, MessageNamespace, GroupAbbr)

                    ' The scan reads Item for indexes 0 through 1999 and stops at the first
                    ' GroupAbbrNo match. Example: a match at index 4 replaces Item(4) after five
                    ' comparisons. Unlike SetAbbrList, only one slot is replaced, and a group with
                    ' no match is not stored. An exception from Item ends the whole call with 0.
                    Dim icnt As Integer = 0
                    While (icnt <= 1999)
                        If GroupAbbr.GroupAbbrNo = GroupAbbrCollection.Item(icnt).GroupAbbrNo Then
                            GroupAbbrCollection.Item(icnt) = GroupAbbr.Copy
                            Exit While
                        End If
                        icnt = icnt + 1
                    End While
                Next

                ' This counts every GroupAbbr element found, whether or not it matched a slot.
                Return nodeList.Count
            Catch ex As Exception
                Return 0
            End Try

        End Function

#End Region

    End Class
End Namespace
