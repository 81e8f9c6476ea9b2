' Parses device XML messages into the DataObjectV322 setting and part-status objects that callers
' pass ByRef, with one shared function per message kind. Each function loads the string into a new
' XmlDocument with no resolver, registers MessageNamespace under the prefix m, and reads values by
' XPath. The paths carry no prefix, so they match only elements that are in no namespace. The
' weekly-timer, tray and toner readers build a new collection and assign it back through the
' argument, the working-day reader appends to the list already on its argument, and the other
' readers write into members of the object they are given. Most readers return False when a step
' inside their Try throws, but XML parse errors and any step placed before a Try reach the caller
' as exceptions.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Namespace Utility
    Partial Public Class CMessageUtility


        ''' <summary>
        ''' Alert メッセージのパース.
        ''' </summary>
        ''' <param name="xmlMessage">Xml メッセージ本文</param>
        ''' <param name="MessageNamespace">Xml メッセージのネームスペース</param>
        ''' <param name="Alert">パース後のAlert 設定</param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetAlertSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Alert As DataObjectV322.Device.AdminSetting.Permanent.CAlert) As Boolean


            ' The Alert argument must already hold an instance with a ReportItem, because values
            ' are written into its members rather than replacing it.
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            ' With XmlResolver set to Nothing, loading never fetches external DTDs or entities.
            ' LoadXml sits before the Try, so malformed XML raises XmlException to the caller
            ' instead of returning False.
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            '応答メッセージ部取得
            Dim node As XmlNode
            Try
                ' アラート設定情報
                node = xmlDoc.SelectSingleNode("//Alert")
                ' Without an Alert element the function returns False before touching any member
                ' of Alert.
                If (node Is Nothing) Then
                    Return False
                End If
                ' Each query below needs its text node. A missing or empty element gives Nothing,
                ' .Value then throws NullReferenceException, and the Catch ends the call with the
                ' members set so far kept. For example, with no NoToner element, Enable through
                ' NoStaple are already updated when the call fails.
                Alert.Enable = xmlDoc.SelectSingleNode("//Alert/Enable/text()", xmlNS).Value
                Alert.ReportAddress = xmlDoc.SelectSingleNode("//Alert/ReportAddress/text()", xmlNS).Value
                Alert.ReportTime = xmlDoc.SelectSingleNode("//Alert/ReportTime/text()", xmlNS).Value
                Alert.ReportItem.Jam = xmlDoc.SelectSingleNode("//Alert/ReportItem/Jam/text()", xmlNS).Value
                Alert.ReportItem.JobDone = xmlDoc.SelectSingleNode("//Alert/ReportItem/JobDone/text()", xmlNS).Value
                Alert.ReportItem.Maintenance = xmlDoc.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", xmlNS).Value
                Alert.ReportItem.NoPaper = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", xmlNS).Value
                Alert.ReportItem.NoStaple = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", xmlNS).Value
                Alert.ReportItem.NoToner = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoToner/text()", xmlNS).Value
                Alert.ReportItem.OutputFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", xmlNS).Value
                Alert.ReportItem.PunchDustFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", xmlNS).Value
                Alert.ReportItem.ServiceCall = xmlDoc.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", xmlNS).Value
                Alert.ReportItem.UnCompletedJob = xmlDoc.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", xmlNS).Value


                ' Reached only when all thirteen values were read.
                Return True
            Catch ex As Exception
                ' The Catch has no Return, so control falls out of the function and Visual Basic
                ' returns the Boolean default, False.
                node = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copy メッセージのパース.
        ''' </summary>
        ''' <param name="xmlMessage">Xml メッセージ本文</param>
        ''' <param name="MessageNamespace">Xml メッセージのネームスペース</param>
        ''' <param name="CopyConfiguration">パース後のCopyConfiguration </param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CopyConfiguration As DataObjectV322.Device.Address.CCopyConfiguration) As Boolean


            ' CopyConfiguration must be an existing instance, because its two members are filled
            ' in place.
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            ' As in every reader here, a resolver-free load comes first and a parse error is not
            ' turned into False.
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            '応答メッセージ部取得
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//CopyProgramInfo")
            Try
                ' MaxValue is written before Support is looked up, so a message lacking Support
                ' still updates MaxValue and then returns False through the Catch.
                CopyConfiguration.MaxValue = xmlDoc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", xmlNS).Value
                CopyConfiguration.Support = xmlDoc.SelectSingleNode("//CopyProgramInfo/Support/text()", xmlNS).Value

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 省エネ設定メッセージのパース.
        ''' </summary>
        ''' <param name="xmlMessage">Xml メッセージ本文</param>
        ''' <param name="MessageNamespace">Xml メッセージのネームスペース</param>
        ''' <param name="Power">パース後の省エネ設定</param>
        ''' <returns>True, 成功した場合</returns>
        Public Overloads Shared Function SetPowerSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Power As DataObjectV322.Device.AdminSetting.Permanent.CPower) As Boolean

            ' This reader has no Try, so a parse failure, a missing Power element or a
            ' deserialization error all surface as exceptions to the caller.
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            '応答メッセージ部取得
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//Power")

            '復元データ取得
            Dim obj As Object
            Dim serializer As XmlSerializer
            'DataObjectクラスの種類とルートエレメント名をセットしてシリアライズ化
            serializer = New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Permanent.CPower))
            ' Only the first Power element found anywhere in the document is deserialized. With
            ' none, node is Nothing and reading OuterXml throws NullReferenceException.
            ' XmlSerializer throws InvalidOperationException when the element does not fit the
            ' serialization mapping of CPower.
            obj = serializer.Deserialize(New StringReader(node.OuterXml))

            If (Not obj Is Nothing) Then
                ' The Power argument is replaced by the newly built object, so the caller's
                ' previous instance is not merged with the message.
                Power = CType(obj, DataObjectV322.Device.AdminSetting.Permanent.CPower)
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' WeeklyTimer設定の解析.
        ''' </summary>
        ''' <param name="xmlMessage">メッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <param name="WeeklyTimer">各パースしたデータ</param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WeeklyTimer As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean

            ' The top-level, lunch-time and over-time values are read before the Try, so a missing
            ' one throws to the caller instead of returning False.
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument
            Dim WeeklyTimerSetting As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            Dim nodeCollection As Xml.XmlNodeList                       'ノード要素一覧

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            'WEEKLYタイマー設定
            WeeklyTimer.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/Enable/text()", xmlNS).Value

            ' LunchTime and its OffTime and OnTime members must already exist on WeeklyTimer,
            ' since only their fields are assigned here.
            WeeklyTimer.LunchTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", xmlNS).Value
            WeeklyTimer.LunchTime.OffTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", xmlNS).Value
            WeeklyTimer.LunchTime.OffTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", xmlNS).Value

            WeeklyTimer.LunchTime.OnTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", xmlNS).Value
            WeeklyTimer.LunchTime.OnTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", xmlNS).Value

            WeeklyTimer.OverTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", xmlNS).Value

            '応答メッセージ部取得
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
            ' Password is optional. When it is absent, the caller's existing Password is left as
            ' it was. InnerText gives the element's whole text, or an empty string for an empty
            ' element.
            If (Not node Is Nothing) Then
                WeeklyTimer.OverTime.Password = node.InnerText
            End If

            Try
                'WeeklyTimerSettingList配下をコレクションで取得
                nodeCollection = xmlDoc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")
                'プロパティを初期化
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                ' The list is replaced by a new, empty collection before the loop, so earlier
                ' entries are never merged. With no WeeklyTimerSetting elements, the caller gets
                ' an empty list and True.
                WeeklyTimer.WeeklyTimerSettingList = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

                ' ノード分ループしてコレクションへ追加
                Dim xNode As XmlNode
                ' Entries keep document order; for example, two WeeklyTimerSetting elements become
                ' items 0 and 1 of the list.
                For Each xNode In nodeCollection
                    '応答メッセージ部取得
                    node = xNode
                    ' A new setting object for each element keeps values from one entry from
                    ' carrying into the next.
                    WeeklyTimerSetting = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    WeeklyTimerSetting.Enable = isNullStr(xNode.SelectSingleNode("Enable/text()"))
                    WeeklyTimerSetting.Week = isNullStr(xNode.SelectSingleNode("Week/text()"))
                    WeeklyTimerSetting.OnTime.Hour = isNullStr(xNode.SelectSingleNode("OnTime/Hour/text()"))
                    WeeklyTimerSetting.OnTime.Minute = isNullStr(xNode.SelectSingleNode("OnTime/Minute/text()"))
                    WeeklyTimerSetting.OffTime.Hour = isNullStr(xNode.SelectSingleNode("OffTime/Hour/text()"))
                    WeeklyTimerSetting.OffTime.Minute = isNullStr(xNode.SelectSingleNode("OffTime/Minute/text()"))

                    ' What is added is the result of Copy, not the working object itself.
                    WeeklyTimer.WeeklyTimerSettingList.Add(WeeklyTimerSetting.Copy)
                Next xNode

                Return True
            Catch ex As Exception
                ' An exception here leaves WeeklyTimerSettingList holding the entries added before
                ' the failure.
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' WorkingDaySetting設定の解析.
        ''' </summary>
        ''' <param name="xmlMessage">メッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <param name="WorkingDaySetting">各パースしたデータ</param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WorkingDaySetting As DataObjectV322.Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean
            ' Items are appended to the WorkingDaySettingList already on the argument, which must
            ' exist. Nothing clears it first, so calling twice on the same object adds the days
            ' twice.
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument                               'XmlDocumentオブジェクトを宣言
            Dim WorkingDay As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWorkingDay     '稼働日設定
            Dim nodeCollection As XmlNodeList                           'ノード要素一覧
            Dim year, month As String

            year = ""
            month = ""

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            '年設定
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//Year")
            ' Year and Month are read once, outside the Try, from the first such elements in the
            ' document. If either has no text node, .Value on Nothing throws to the caller. Every
            ' day in this message gets the same pair.
            year = xmlDoc.SelectSingleNode("//Year/text()").Value
            node = xmlDoc.SelectSingleNode("//Month")
            month = xmlDoc.SelectSingleNode("//Month/text()").Value

            Try
                '稼働日設定
                Dim index As Integer = 0
                ' Only WorkingDay elements directly under a WorkingDaySettingList are taken, in
                ' document order.
                nodeCollection = xmlDoc.SelectNodes("//WorkingDaySettingList/WorkingDay")

                ' ノード分ループしてコレクションへ追加
                Dim xNode As XmlNode
                For Each xNode In nodeCollection
                    WorkingDay = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWorkingDay

                    WorkingDay.Year = year
                    WorkingDay.Month = month
                    ' These paths start with //, so they search the whole document rather than
                    ' xNode, and index pairs the n-th WorkingDay with the n-th Enable and Day text
                    ' nodes. With three days, index runs 0, 1 and 2, and Item(2) gives the third
                    ' text node. If there are fewer Enable text nodes than days, Item returns
                    ' Nothing at the last index, .Value throws, and the Catch returns False.
                    WorkingDay.Enable = xNode.SelectNodes("//WorkingDay/Enable/text()").Item(index).Value
                    WorkingDay.Day = xNode.SelectNodes("//WorkingDay/Day/text()").Item(index).Value

                    WorkingDaySetting.WorkingDaySettingList.Add(WorkingDay.Copy)
                    ' Each day is added before index advances, so index always equals the number
                    ' of days added so far.
                    index = index + 1
                Next xNode

                Return True
            Catch ex As Exception
                node = Nothing
                ' Days added before a failure stay in the caller's list.
                Return False
            End Try
        End Function

        ''' <summary>
        '''  FeedTrayStatus 設定の解析
        ''' </summary>
        ''' <param name="xmlMessage">メッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <param name="FeedTrayStatusList">各パース結果　コレクション</param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FeedTrayStatusList As DataObjectV322.Device.AdminInfo.PartStatus.CFeedTrayStatusList) As Boolean
            ' The caller receives a collection built here; its previous list reference is dropped
            ' once the Try is entered.
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument                                   'XmlDocumentオブジェクトを宣言
            Dim FeedTrayStatus As DataObjectV322.Device.AdminInfo.PartStatus.CFeedTrayStatus    'FeedTrayStatus設定
            Dim nodeCollection As XmlNodeList                       'ノード要素一覧

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            Try
                'FeedTray設定
                Dim index As Integer = 0
                ' Trays are taken from every FeedTrayStatusList in the document, in document
                ' order.
                nodeCollection = xmlDoc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")

                ' ノード分ループしてコレクションへ追加
                Dim xNode As XmlNode
                FeedTrayStatusList = Nothing
                ' With no FeedTrayStatus elements the caller receives this empty list and True.
                FeedTrayStatusList = New DataObjectV322.Device.AdminInfo.PartStatus.CFeedTrayStatusList

                '  例外の発生を回避する（Item(index).Valueに空文字を代入する)
                '  文字列用
                For Each xNode In nodeCollection
                    FeedTrayStatus = New DataObjectV322.Device.AdminInfo.PartStatus.CFeedTrayStatus

                    ' Each query runs within xNode, so every value is this tray's own. A missing or empty
                    ' child has no text node, and that Nothing is what isNullStr receives.
                    FeedTrayStatus.Name = isNullStr(xNode.SelectSingleNode("Name/text()", xmlNS))
                    FeedTrayStatus.PaperStatus = isNullStr(xNode.SelectSingleNode("PaperStatus/text()", xmlNS))
                    FeedTrayStatus.PaperType = isNullStr(xNode.SelectSingleNode("PaperType/text()", xmlNS))
                    FeedTrayStatus.Remain = isNullStr(xNode.SelectSingleNode("Remain/text()", xmlNS))
                    FeedTrayStatus.TemporaryRescue = isNullStr(xNode.SelectSingleNode("TemporaryRescue/text()", xmlNS))
                    FeedTrayStatus.Type = isNullStr(xNode.SelectSingleNode("Type/text()", xmlNS))

                    ' PaperSize must already exist on a new CFeedTrayStatus, since only its
                    ' SizeCode and FeedDirection are assigned.
                    FeedTrayStatus.PaperSize.SizeCode = isNullStr(xNode.SelectSingleNode("PaperSize/SizeCode/text()", xmlNS))
                    FeedTrayStatus.PaperSize.FeedDirection = isNullStr(xNode.SelectSingleNode("PaperSize/FeedDirection/text()", xmlNS))

                    FeedTrayStatusList.Add(FeedTrayStatus.Copy)
                    index = index + 1
                Next xNode

                Return True
            Catch ex As Exception
                ' A failure mid-loop returns False, leaving the caller with the new list holding
                ' only the trays added so far.
                Return False
            End Try
        End Function

        ''' <summary>
        '''  OutputTray 設定の解析
        ''' </summary>
        ''' <param name="xmlMessage">メッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <param name="OutputTrayStatusList">各パース結果　コレクション</param>
        ''' <returns>True, 成功した場合</returns>
        Public Overloads Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OutputTrayStatusList As DataObjectV322.Device.AdminInfo.PartStatus.COutputTrayStatusList) As Boolean
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument
            Dim OutputTrayStatus As DataObjectV322.Device.AdminInfo.PartStatus.COutputTray
            Dim nodeCollection As XmlNodeList
            Dim status, type As String

            status = ""
            type = ""

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            Try
                'OutputTray設定
                Dim index As Integer = 0
                ' Output trays are gathered across every OutputTrayStatusList in the document and
                ' kept in document order. If none are found, the result is an empty list and True.
                nodeCollection = xmlDoc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")

                ' ノード分ループしてコレクションへ追加
                Dim xNode As XmlNode
                OutputTrayStatusList = Nothing
                OutputTrayStatusList = New DataObjectV322.Device.AdminInfo.PartStatus.COutputTrayStatusList

                '  例外の発生を回避する（Item(index).Valueに空文字を代入する)
                '  文字列用
                For Each xNode In nodeCollection
                    OutputTrayStatus = New DataObjectV322.Device.AdminInfo.PartStatus.COutputTray

                    ' As with the feed trays, Status and Type are read from the loop's own element.
                    OutputTrayStatus.Status = isNullStr(xNode.SelectSingleNode("Status/text()", xmlNS))
                    OutputTrayStatus.Type = isNullStr(xNode.SelectSingleNode("Type/text()", xmlNS))

                    ' Each tray is appended through Copy of the object built for it, and the next
                    ' pass starts from a new COutputTray.
                    OutputTrayStatusList.Add(OutputTrayStatus.Copy)
                    index = index + 1
                Next xNode

                Return True
            Catch ex As Exception
                ' As with the feed trays, a failure leaves the partly filled new list on the
                ' argument.
                Return False
            End Try
        End Function

        ''' <summary>
        '''  TonerStatus 設定の解析
        ''' </summary>
        ''' <param name="xmlMessage">メッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <param name="TonerStatusList">各パース結果　コレクション</param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TonerStatusList As DataObjectV322.Device.AdminInfo.PartStatus.CTonerStatusList) As Boolean
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument
            Dim TonerStatus As DataObjectV322.Device.AdminInfo.PartStatus.CTonerStatus
            Dim nodeCollection As XmlNodeList

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            ' Clearing the argument before the Try means the caller sees Nothing rather than its
            ' old list if anything throws before the new list is created.
            TonerStatusList = Nothing

            Try
                'Toner設定
                Dim index As Integer = 0
                ' Only TonerStatus elements under Toner/TonerStatusList drive the loop, but the
                ' field queries below search the whole document.
                nodeCollection = xmlDoc.SelectNodes("//Toner/TonerStatusList/TonerStatus")

                ' ノード分ループしてコレクションへ追加
                Dim xNode As XmlNode
                TonerStatusList = Nothing
                TonerStatusList = New DataObjectV322.Device.AdminInfo.PartStatus.CTonerStatusList

                '  例外の発生を回避する（Item(index).Valueに空文字を代入する)
                '  文字列用
                For Each xNode In nodeCollection
                    TonerStatus = New DataObjectV322.Device.AdminInfo.PartStatus.CTonerStatus
                    ' Each // path ignores xNode and collects matching text nodes document-wide,
                    ' and Item(index) picks the one at this toner's position. For three toners
                    ' that each have a Color, entry 1 gets the second Color text. Text nodes are
                    ' counted, not elements, so an empty Color element moves the positions of
                    ' those after it. An index past the end makes Item return Nothing, which
                    ' isNullStr then receives.
                    TonerStatus.Color = isNullStr(xNode.SelectNodes("//TonerStatus/Color/text()", xmlNS).Item(index))
                    TonerStatus.Exist = isNullStr(xNode.SelectNodes("//TonerStatus/Exist/text()", xmlNS).Item(index))
                    TonerStatus.LevelPer = isNullStr(xNode.SelectNodes("//TonerStatus/LevelPer/text()", xmlNS).Item(index))
                    TonerStatus.Status = isNullStr(xNode.SelectNodes("//TonerStatus/Status/text()", xmlNS).Item(index))
                    TonerStatus.TemporaryRescue = isNullStr(xNode.SelectNodes("//TonerStatus/TemporaryRescue/text()", xmlNS).Item(index))

                    TonerStatusList.Add(TonerStatus.Copy)
                    ' index grows by one per toner, so it always equals the list's count before
                    ' the next add.
                    index = index + 1
                Next xNode

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        '''  ADF 設定の解析
        ''' </summary>
        ''' <param name="xmlMessage">メッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <param name="AdfStatus">各パース結果　コレクション</param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AdfStatus As DataObjectV322.Device.AdminInfo.PartStatus.CAdfStatus) As Boolean
            ' AdfStatus must be an existing instance, because its fields are set in place.
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            Try
                'ADF設定
                Dim node As XmlNode

                ' Type is required. Without its text node, .Value throws and the call returns
                ' False before Open, PaperExist or TemporaryRescue are read.
                AdfStatus.Type = xmlDoc.SelectSingleNode("//Adf/Type/text()", xmlNS).Value
                ' Open, PaperExist and TemporaryRescue are optional. An absent element leaves the
                ' caller's value unchanged, and InnerText gives an empty string for an empty
                ' element instead of throwing.
                node = xmlDoc.SelectSingleNode("//Adf/Open")
                If node IsNot Nothing Then
                    AdfStatus.Open = node.InnerText
                End If
                node = xmlDoc.SelectSingleNode("//Adf/PaperExist")
                If node IsNot Nothing Then
                    AdfStatus.PaperExist = node.InnerText
                End If
                node = xmlDoc.SelectSingleNode("//Adf/TemporaryRescue")
                If node IsNot Nothing Then
                    AdfStatus.TemporaryRescue = node.InnerText
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        '''  Platen 設定の解析
        ''' </summary>
        ''' <param name="xmlMessage">メッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <param name="Platen">各パース結果　コレクション</param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Platen As DataObjectV322.Device.AdminInfo.PartStatus.CPlaten) As Boolean
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            '応答メッセージ部取得
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//Platen")
            Try
                ' Open and PaperExist are required. A missing text node for either throws and
                ' returns False, with Open already set if only PaperExist is absent.
                Platen.Open = xmlDoc.SelectSingleNode("//Platen/Open/text()", xmlNS).Value
                Platen.PaperExist = xmlDoc.SelectSingleNode("//Platen/PaperExist/text()", xmlNS).Value
                ' TemporaryRescue is looked up as a text node, so an empty element counts as
                ' absent and also yields Off.
                Dim tempNode As XmlNode = xmlDoc.SelectSingleNode("//Platen/TemporaryRescue/text()", xmlNS)
                If (Not tempNode Is Nothing) Then
                    Platen.TemporaryRescue = tempNode.Value
                Else
                    '非対応のため取得失敗の場合はダミーデータを設定
                    Platen.TemporaryRescue = "Off"
                End If

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        '''  KeyDevice 設定の解析
        ''' </summary>
        ''' <param name="xmlMessage">メッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <param name="KeyDevice">各パース結果　コレクション</param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef KeyDevice As DataObjectV322.Device.AdminInfo.PartStatus.CKeyDevice) As Boolean
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            '応答メッセージ部取得
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//KeyDevice")
            Try
                ' Installed is required and stored before the check, so a successful call always
                ' updates it.
                KeyDevice.Installed = xmlDoc.SelectSingleNode("//KeyDevice/Installed/text()", xmlNS).Value
                ' The comparison ignores case through ToUpper, so True, true or TRUE lead to
                ' reading Status and Type. False or any other value leaves both as the caller had
                ' them and still returns True.
                If KeyDevice.Installed.ToUpper = "TRUE" Then
                    '未装着で"false"が返却されることをへの対策
                    KeyDevice.Status = xmlDoc.SelectSingleNode("//KeyDevice/Status/text()", xmlNS).Value
                    ' Once the device is installed, Status and Type are both required. A missing
                    ' one returns False with Installed already written, and Status too if it was
                    ' reached.
                    KeyDevice.Type = xmlDoc.SelectSingleNode("//KeyDevice/Type/text()", xmlNS).Value
                End If
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        '''  HDD 設定の解析
        ''' </summary>
        ''' <param name="xmlMessage">メッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <param name="Hdd">各パース結果　コレクション</param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Hdd As DataObjectV322.Device.AdminInfo.PartStatus.CHdd) As Boolean
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            '応答メッセージ部取得
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//Hdd")
            Try
                ' Exist is the only required value here. Status and TemporaryRescue below are read
                ' with InnerText only when their elements exist, so their absence leaves the
                ' caller's values untouched.
                Hdd.Exist = xmlDoc.SelectSingleNode("//Hdd/Exist/text()", xmlNS).Value
                node = xmlDoc.SelectSingleNode("//Hdd/Status")
                If node IsNot Nothing Then
                    Hdd.Status = node.InnerText
                End If
                node = xmlDoc.SelectSingleNode("//Hdd/TemporaryRescue")
                If node IsNot Nothing Then
                    Hdd.TemporaryRescue = node.InnerText
                End If

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        '''  Rds 設定の解析
        ''' </summary>
        ''' <param name="xmlMessage">メッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <param name="Rds">各パース結果　コレクション</param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Rds As DataObjectV322.Device.AdminInfo.PartStatus.CRds) As Boolean
            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            '応答メッセージ部取得
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//Rds")
            Try
                ' Both values are required and read in this order, so a missing Controller returns
                ' False after Modem has already been updated.
                Rds.Modem = xmlDoc.SelectSingleNode("//Rds/Modem/text()", xmlNS).Value
                Rds.Controller = xmlDoc.SelectSingleNode("//Rds/Controller/text()", xmlNS).Value

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' BoxConfigurationメッセージのパース.
        ''' </summary>
        ''' <param name="xmlMessage">Xml メッセージ本文</param>
        ''' <param name="MessageNamespace">Xml メッセージのネームスペース</param>
        ''' <param name="BoxConfigurationInfo">パース後のCBoxConfigurationInfo </param>
        ''' <returns>True, 成功した場合</returns>
        Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef BoxConfigurationInfo As DataObjectV322.Device.Box.CBoxConfigurationInfo) As Boolean


            Dim xmlNS As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument

            'パース対象文字列の設定 
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            '名前空間の設定 
            xmlNS = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNS.AddNamespace("m", MessageNamespace)

            '応答メッセージ部取得
            Dim tmp As DataObjectV322.Device.Box.CBoxConfiguration

            ' tmp is taken from BoxConfigurationInfo.BoxConfiguration. Its BulletinBoard, Relay
            ' and User members must already exist, since only their two counts are assigned.
            Try
                '最新にする
                '   BoxConfiguration
                tmp = BoxConfigurationInfo.BoxConfiguration
                ' バリュー操作
                '   BulletinBoard
                tmp.BulletinBoard.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", xmlNS).Value
                ' The six counts are read in the order BulletinBoard, Relay, User. A missing text
                ' node throws, and the call returns False with the counts before it already
                ' written through tmp.
                tmp.BulletinBoard.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", xmlNS).Value
                '   Relay 
                tmp.Relay.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", xmlNS).Value
                tmp.Relay.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", xmlNS).Value
                '   User 
                tmp.User.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", xmlNS).Value
                tmp.User.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", xmlNS).Value

                ' Clearing tmp only drops the local variable; BoxConfigurationInfo is not touched.
                tmp = Nothing
            Catch ex As Exception
                Return False
            End Try

            ' True is returned after the Try and is reached only when no query threw.
            Return True
        End Function


    End Class
End Namespace
