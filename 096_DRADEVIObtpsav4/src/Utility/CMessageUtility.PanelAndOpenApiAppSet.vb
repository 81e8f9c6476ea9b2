' Parses XML response messages from a device into data objects, with one shared function per kind
' of setting, list or icon. Each function loads the message into an XmlDocument and selects
' elements by XPath. It copies their text values into a new collection or into an object the
' caller already built. It returns True when every step finishes, and False when a step inside its
' Try throws, because each Catch falls through to End Function and the Boolean default is
' returned. The two icon functions instead read a fixed-size byte buffer from a file, store it as
' Base64 and delete the file. These functions keep no state between calls.
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Runtime.Serialization.Formatters.Binary
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.PluginInterfaceV401
Imports DRADEVIO.bt.psa.v4.DataConvertV401.CCheckConnectDevice
Namespace Utility
    Partial Public Class CMessageUtility


#Region "OpenAPI対応(v5.9対応 2015.2)"

        ''' <summary>
        ''' OpenapiAppList データをXMLからパース
        ''' </summary>
        ''' <param name="xmlMessage">応答電文</param>
        ''' <param name="MessageNamespace">応答電文の名前空間</param>
        ''' <param name="OpenapiAppList">データクラス</param>
        ''' <remarks> </remarks> 
        Public Shared Function SetOpenapiAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppList As DataObjectV521.Device.AdminSetting.Permanent.COpenapiAppList) As Boolean
            ' Builds a fresh COpenapiAppList with one COpenapiApp per OpenapiAppList element found
            ' anywhere in the message, then returns True. An empty match gives an empty list and
            ' True.
            Dim xmlDocument As New XmlDocument

            Dim DeviceNodeList As XmlNodeList
            Dim DeviceNode As XmlNode
            Dim i As Integer = 0
            ' With no resolver, LoadXml does not fetch external DTDs or entities. LoadXml runs
            ' outside the Try, so malformed XML raises an XmlException to the caller rather than
            ' returning False. The same holds in every function below.
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDocument.NameTable)
            ' The queries below use unprefixed element names, which in XPath match only elements
            ' in no namespace, so the registered m prefix plays no part in what they select.
            ns.AddNamespace("m", MessageNamespace)

            Try
                DeviceNodeList = xmlDocument.SelectNodes("//OpenapiAppList")
                If DeviceNodeList Is Nothing Then
                    Return False
                End If

                ' The ByRef argument is replaced before the loop, so a failure part-way leaves the
                ' caller holding a partly filled list while the function returns False.
                OpenapiAppList = New DataObjectV521.Device.AdminSetting.Permanent.COpenapiAppList

                Dim NewOpenapiApp As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApp
                For Each DeviceNode In DeviceNodeList

                    NewOpenapiApp = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApp

                    ' The leading // makes the query start at the document root whatever
                    ' DeviceNode is, so values are paired with entries by position. With two
                    ' entries, i is 0 then 1, and the second entry takes the second
                    ' IconRegistration text in the document. The pairing holds only when every
                    ' entry carries each child exactly once. With fewer matches than entries,
                    ' Item(i) returns Nothing, .Value throws, and the result is False.
                    NewOpenapiApp.IconRegistration = DeviceNode.SelectNodes("//OpenapiAppList/IconRegistration/text()", ns).Item(i).Value

                    NewOpenapiApp.AppListName = DeviceNode.SelectNodes("//OpenapiAppList/AppListName/text()", ns).Item(i).Value

                    OpenapiAppList.Add(NewOpenapiApp)

                    ' i advances in step with For Each, so it always equals the zero-based
                    ' position of the current element among DeviceNodeList.
                    i = i + 1

                Next

                Return True
            Catch ex As Exception
                ' 失敗したら、
                DeviceNodeList = Nothing

            End Try

        End Function

        ''' <summary>
        ''' OpenapiApp Icon情報 データをXMLからパース
        ''' </summary>
        ''' <param name="xmlMessage">応答電文</param>
        ''' <param name="MessageNamespace">応答電文の名前空間</param>
        ''' <param name="OpenapiApp">データクラス</param>
        ''' <remarks> </remarks> 
        Public Shared Function SetOpenapiIconData_App(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiApp As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Boolean
            ' Stores a file's bytes as Base64 in OpenapiApp.IconData. The message is parsed here
            ' but nothing is read from it, and i is never used.
            Dim xmlDocument As New XmlDocument


            Dim i As Integer = 0

            xmlDocument.XmlResolver = Nothing
            ' This load sits outside the Try, so malformed XML throws before the file is opened.
            ' The Finally never runs in that case, and the file is left on disk.
            xmlDocument.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDocument.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim stream As System.IO.FileStream = Nothing
            Try

                ' FileMode.Open requires an existing file. A missing file throws, the Catch
                ' returns False, and the Finally's File.Exists check skips the delete.
                stream = New System.IO.FileStream(fileName, IO.FileMode.Open)

                ' The VB upper bound 15413 gives a 15414-byte buffer. Since 15414 is 3 × 5138, the
                ' Base64 text is always 20552 characters with no padding. Bytes beyond the end of
                ' a shorter file stay zero and are encoded with the rest, whatever count Read
                ' returns.
                Dim byt(15413) As Byte

                stream.Read(byt, 0, 15414)

                OpenapiApp.IconData = Convert.ToBase64String(byt)

                ' Returning from inside the Try still runs the Finally, so the stream is closed
                ' and the file deleted before the caller sees True.
                Return True

            Catch ex As Exception
                ' 失敗したら、
                Dim DeviceNodeList As XmlNodeList
                DeviceNodeList = Nothing

                Return False

            Finally

                ' The stream must be closed before File.Delete, or the open handle could make the
                ' delete fail. The file is deleted after success and after a caught failure alike,
                ' so each call consumes its file.
                If stream IsNot Nothing Then stream.Close()
                stream = Nothing

                If File.Exists(fileName) Then

                    File.Delete(fileName)

                End If
            End Try

        End Function


        ''' <summary>
        ''' OpenapiAppGroupList データをXMLからパース
        ''' </summary>
        ''' <param name="xmlMessage">応答電文</param>
        ''' <param name="MessageNamespace">応答電文の名前空間</param>
        ''' <param name="OpenapiAppGroupList">データクラス</param>
        ''' <remarks> </remarks> 
        Public Shared Function SetOpenapiAppGroupList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppGroupList As DataObjectV521.Device.AdminSetting.Permanent.COpenapiAppGroupList) As Boolean
            ' Builds a fresh COpenapiAppGroupList with one COpenapiAppGroup per OpenapiAppGroup
            ' element found anywhere in the message. It pairs four child values with each entry by
            ' position.
            Dim xmlDocument As New XmlDocument

            Dim DeviceNodeList As XmlNodeList
            Dim DeviceNode As XmlNode
            Dim i As Integer = 0
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDocument.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                DeviceNodeList = xmlDocument.SelectNodes("//OpenapiAppGroup")
                If DeviceNodeList Is Nothing Then
                    Return False
                End If

                ' The ByRef list is replaced before any entry is read, so on failure the caller
                ' keeps the partial list and gets False.
                OpenapiAppGroupList = New DataObjectV521.Device.AdminSetting.Permanent.COpenapiAppGroupList

                Dim NewOpenapiAppGroup As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup
                For Each DeviceNode In DeviceNodeList

                    NewOpenapiAppGroup = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup

                    ' Each of the four queries lists that child for all groups in document order.
                    ' With two groups where only the first has Enable, the Enable query yields one
                    ' node, so Item(1) returns Nothing. Reading .Value then throws, leaving one
                    ' group in the list and returning False.
                    NewOpenapiAppGroup.Index = DeviceNode.SelectNodes("//OpenapiAppGroup/Index/text()", ns).Item(i).Value
                    NewOpenapiAppGroup.IconRegistration = DeviceNode.SelectNodes("//OpenapiAppGroup/IconRegistration/text()", ns).Item(i).Value
                    NewOpenapiAppGroup.Enable = DeviceNode.SelectNodes("//OpenapiAppGroup/Enable/text()", ns).Item(i).Value
                    NewOpenapiAppGroup.GroupName = DeviceNode.SelectNodes("//OpenapiAppGroup/GroupName/text()", ns).Item(i).Value

                    OpenapiAppGroupList.Add(NewOpenapiAppGroup)

                    i = i + 1

                Next

                Return True
            Catch ex As Exception
                ' 失敗したら、
                DeviceNodeList = Nothing

            End Try

        End Function

        ''' <summary>
        ''' OpenapiAppGroup Icon情報 データをXMLからパース
        ''' </summary>
        ''' <param name="xmlMessage">応答電文</param>
        ''' <param name="MessageNamespace">応答電文の名前空間</param>
        ''' <param name="OpenapiAppGroup">データクラス</param>
        ''' <remarks> </remarks> 
        Public Shared Function SetOpenapiIconData_Group(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiAppGroup As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup) As Boolean
            ' Does the same as SetOpenapiIconData_App but stores the Base64 text in
            ' OpenapiAppGroup.IconData. Its Catch has no Return, yet a failure still reaches End
            ' Function and yields False.
            Dim xmlDocument As New XmlDocument


            Dim i As Integer = 0

            xmlDocument.XmlResolver = Nothing
            ' Malformed XML throws here, outside the Try, so the file named by fileName is neither
            ' read nor deleted.
            xmlDocument.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDocument.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim stream As System.IO.FileStream = Nothing
            Try

                stream = New System.IO.FileStream(fileName, IO.FileMode.Open)

                ' The buffer again holds 15414 bytes, giving 20552 Base64 characters; any unread
                ' tail stays zero.
                Dim byt(15413) As Byte

                stream.Read(byt, 0, 15414)

                OpenapiAppGroup.IconData = Convert.ToBase64String(byt)

                Return True

            Catch ex As Exception
                ' 失敗したら、
                Dim DeviceNodeList As XmlNodeList
                DeviceNodeList = Nothing

            Finally

                If stream IsNot Nothing Then stream.Close()
                stream = Nothing

                ' The delete runs on both success and caught failure, so the caller must not
                ' expect the file afterwards.
                If File.Exists(fileName) Then

                    File.Delete(fileName)

                End If
            End Try

        End Function

        ''' <summary>
        ''' GroupAffiliationAppList データをXMLからパース
        ''' </summary>
        ''' <param name="xmlMessage">応答電文</param>
        ''' <param name="MessageNamespace">応答電文の名前空間</param>
        ''' <param name="GroupAffiliationAppList">データクラス</param>
        ''' <remarks> </remarks> 
        Public Shared Function SetGroupAffiliationAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAffiliationAppList As DataObjectV521.Device.AdminSetting.Permanent.CGroupAffiliationAppList) As Boolean
            ' Builds a fresh CGroupAffiliationAppList with one CGroupAffiliationApp per
            ' GroupAffiliationApp element found anywhere in the message.
            Dim xmlDocument As New XmlDocument

            Dim DeviceNodeList As XmlNodeList
            Dim DeviceNode As XmlNode
            Dim i As Integer = 0
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDocument.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim xnl_Child As System.Xml.XmlNode

            Try
                DeviceNodeList = xmlDocument.SelectNodes("//GroupAffiliationApp")
                If DeviceNodeList Is Nothing Then
                    Return False
                End If

                ' The ByRef list is replaced before the loop, so a throw part-way leaves a partial
                ' list behind the False result.
                GroupAffiliationAppList = New DataObjectV521.Device.AdminSetting.Permanent.CGroupAffiliationAppList

                Dim NewGroupAffiliationApp As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp
                For Each DeviceNode In DeviceNodeList

                    NewGroupAffiliationApp = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp

                    ' Each field here is optional. When this entry has no text for it, the property
                    ' keeps its default instead of failing the whole parse.
                    xnl_Child = DeviceNode.SelectSingleNode("AppId/text()", ns)
                    ' The relative paths resolve against the current GroupAffiliationApp, so each
                    ' entry reads only its own children. Unlike the positional lookups elsewhere,
                    ' one entry lacking a field cannot shift values onto another. i is counted but
                    ' not used for any lookup here.
                    If xnl_Child IsNot Nothing Then NewGroupAffiliationApp.AppId = DeviceNode.SelectSingleNode("AppId/text()", ns).Value
                    xnl_Child = DeviceNode.SelectSingleNode("AppName/text()", ns)
                    If xnl_Child IsNot Nothing Then NewGroupAffiliationApp.AppName = DeviceNode.SelectSingleNode("AppName/text()", ns).Value
                    xnl_Child = DeviceNode.SelectSingleNode("AppGroupIndex/text()", ns)
                    If xnl_Child IsNot Nothing Then NewGroupAffiliationApp.AppGroupIndex = DeviceNode.SelectSingleNode("AppGroupIndex/text()", ns).Value

                    GroupAffiliationAppList.Add(NewGroupAffiliationApp)

                    i = i + 1

                Next

                Return True
            Catch ex As Exception
                ' 失敗したら、
                DeviceNodeList = Nothing

            End Try

        End Function

        ''' <summary>
        ''' PanelTopMenu情報をXML解析する
        ''' </summary>
        ''' <param name="xmlMessage">応答電文</param>
        ''' <param name="MessageNamespace">応答電文の名前空間</param>
        ''' <param name="PanelTopMenuList">データクラス</param>
        ''' <remarks> </remarks> 
        Public Shared Function SetPanelTopMenu(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef PanelTopMenuList As DataObjectV521.Device.AdminSetting.Permanent.CPanelTopMenuList) As Boolean
            ' Builds a fresh CPanelTopMenuList in which each element named PanelTopMenuList is one
            ' menu entry. OpenapiAppGroupId is read only for entries whose SelectFunction names a
            ' group.
            Dim xmlDocument As New XmlDocument

            Dim DeviceNodeList As XmlNodeList
            Dim DeviceNode As XmlNode
            Dim i As Integer = 0
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDocument.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                DeviceNodeList = xmlDocument.SelectNodes("//PanelTopMenuList")
                If DeviceNodeList Is Nothing Then
                    Return False
                End If

                ' The ByRef list is replaced first, so a failing entry leaves the earlier entries
                ' in it and the function returns False.
                PanelTopMenuList = New DataObjectV521.Device.AdminSetting.Permanent.CPanelTopMenuList

                Dim NewPanelTopMenuList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
                For Each DeviceNode In DeviceNodeList

                    NewPanelTopMenuList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu

                    ' Index and SelectFunction are paired with entries by document position
                    ' through i, so every entry must carry both children exactly once.
                    NewPanelTopMenuList.Index = DeviceNode.SelectNodes("//PanelTopMenuList/Index/text()", ns).Item(i).Value
                    NewPanelTopMenuList.SelectFunction = DeviceNode.SelectNodes("//PanelTopMenuList/SelectFunction/text()", ns).Item(i).Value


                    ' String.Equals is an ordinal, case-sensitive comparison, so only the exact
                    ' text OpenapiAppGroup triggers the group lookup. For any other value
                    ' OpenapiAppGroupId keeps its default.
                    If NewPanelTopMenuList.SelectFunction.Equals("OpenapiAppGroup") Then
                        ' The entry's own Index is placed in a 1-based XPath position predicate.
                        ' For example, Index 3 gives
                        ' //PanelTopMenuList[3]/OpenapiAppGroupId/text(), which picks
                        ' PanelTopMenuList elements that are third among their siblings. Index
                        ' must therefore match that position. If no node matches, .Value on
                        ' Nothing throws and the function returns False.
                        NewPanelTopMenuList.OpenapiAppGroupId = DeviceNode.SelectSingleNode(String.Format("//PanelTopMenuList[{0}]/OpenapiAppGroupId/text()", NewPanelTopMenuList.Index)).Value
                    End If


                    PanelTopMenuList.Add(NewPanelTopMenuList)

                    i = i + 1

                Next

                Return True
            Catch ex As Exception
                ' 失敗したら、
                DeviceNodeList = Nothing

            End Try

        End Function

        ''' <summary>
        ''' OpenapiApplicationEntryList データをXMLからパース
        ''' </summary>
        ''' <param name="xmlMessage">応答電文</param>
        ''' <param name="MessageNamespace">応答電文の名前空間</param>
        ''' <param name="OpenapiApplicationEntryList">データクラス</param>
        ''' <remarks> </remarks> 
        Public Shared Function SetOpenapiApplicationEntryList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiApplicationEntryList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList) As Boolean
            ' Builds a fresh COpenapiApplicationEntryList with one COpenapiApplicationEntry per
            ' OpenapiApplicationEntry element, reading Index and Name for each.
            Dim xmlDocument As New XmlDocument

            Dim DeviceNodeList As XmlNodeList
            Dim DeviceNode As XmlNode
            Dim i As Integer = 0
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDocument.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            DeviceNodeList = xmlDocument.SelectNodes("//OpenapiApplicationEntry")

            Try
                DeviceNodeList = xmlDocument.SelectNodes("//OpenapiApplicationEntry")
                If DeviceNodeList Is Nothing Then
                    Return False
                End If

                ' The ByRef list is replaced before the loop, so a mid-loop failure leaves a
                ' partial list and False.
                OpenapiApplicationEntryList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList

                Dim NewOpenapiApp As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntry
                For Each DeviceNode In DeviceNodeList

                    NewOpenapiApp = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntry

                    ' Both queries start at the document root, so the i-th Index and Name texts in
                    ' document order go to the i-th entry. Each entry needs both children exactly
                    ' once for the pairing to stay aligned.
                    NewOpenapiApp.Index = DeviceNode.SelectNodes("//OpenapiApplicationEntry/Index/text()", ns).Item(i).Value
                    NewOpenapiApp.Name = DeviceNode.SelectNodes("//OpenapiApplicationEntry/Name/text()", ns).Item(i).Value

                    OpenapiApplicationEntryList.Add(NewOpenapiApp)

                    i = i + 1

                Next

                Return True
            Catch ex As Exception
                ' 失敗したら、
                DeviceNodeList = Nothing

            End Try

        End Function

#End Region


        ''' <summary>
        ''' システム設定を解析
        ''' </summary>
        ''' <param name="xmlMessage">応答電文</param>
        ''' <param name="MessageNamespace">応答電文の名前空間</param>
        ''' <param name="SystemPermanentSetting">データクラス</param>
        ''' <remarks> </remarks> 
        Public Shared Function SetSystemSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As DataObjectV521.Device.AdminSetting.Permanent.CSystemPermanentSetting) As Boolean
            ' Writes into the caller's existing CSystemPermanentSetting rather than creating one,
            ' so the object and its DeviceNameAddrSetting must already exist. If either is
            ' Nothing, the assignment throws and the function returns False.
            Dim xmlDocument As New XmlDocument

            Dim DeviceNode As XmlNode
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDocument.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            DeviceNode = xmlDocument.SelectSingleNode("//System")

            Try
                ' A System element at any depth satisfies this check. Without one, the function
                ' returns False and changes nothing.
                DeviceNode = xmlDocument.SelectSingleNode("//System")
                If DeviceNode Is Nothing Then
                    Return False
                End If


                ' Each field is optional. A missing text node leaves the property holding whatever
                ' the caller's object already had.
                DeviceNode = xmlDocument.SelectSingleNode("//System/KeyMode/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.KeyMode = DeviceNode.Value
                End If

                DeviceNode = xmlDocument.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Address = DeviceNode.Value
                End If

                DeviceNode = xmlDocument.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Name = DeviceNode.Value
                End If

                Return True
            Catch ex As Exception
                ' 失敗したら、
                DeviceNode = Nothing

            End Try
        End Function

        ''' <summary>
        ''' 機器の日時設定情報をXMLからパース
        ''' </summary>
        ''' <param name="xmlMessage">応答電文</param>
        ''' <param name="MessageNamespace">応答電文の名前空間</param>
        ''' <param name="SystemPermanentSetting">データクラス</param>
        ''' <remarks> </remarks> 
        Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As DataObjectV521.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            ' Writes date, time, time-zone and summer-time values into the caller's existing
            ' CDateTimeSetting. Its ComDateTime, ComDateTime.TimeZone2 and SummerTime members must
            ' already be set, or an assignment throws and the result is False.
            Dim xmlDocument As New XmlDocument

            Dim DeviceNode As XmlNode
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDocument.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            DeviceNode = xmlDocument.SelectSingleNode("//DateTime")

            Try
                ' Without a DateTime element anywhere, the function returns False before touching
                ' the object.
                DeviceNode = xmlDocument.SelectSingleNode("//DateTime")
                If DeviceNode Is Nothing Then
                    Return False
                End If

                ' Fields are optional and written in order. A throw part-way, such as from a
                ' Nothing member object, leaves the earlier fields updated while the function
                ' returns False.
                DeviceNode = xmlDocument.SelectSingleNode("//DateTime/Time/Year/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Year = DeviceNode.Value
                End If

                DeviceNode = xmlDocument.SelectSingleNode("//DateTime/Time/Month/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Month = DeviceNode.Value
                End If

                DeviceNode = xmlDocument.SelectSingleNode("//DateTime/Time/Day/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Day = DeviceNode.Value
                End If

                DeviceNode = xmlDocument.SelectSingleNode("//DateTime/Time/Hour/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Hour = DeviceNode.Value
                End If

                DeviceNode = xmlDocument.SelectSingleNode("//DateTime/Time/Minute/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Minute = DeviceNode.Value
                End If

                ' TimeZone2 values come from under Time, while SummerTime below sits directly
                ' under DateTime.
                DeviceNode = xmlDocument.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Enable = DeviceNode.Value
                End If

                DeviceNode = xmlDocument.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = DeviceNode.Value
                End If

                DeviceNode = xmlDocument.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Hour = DeviceNode.Value
                End If

                DeviceNode = xmlDocument.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Minute = DeviceNode.Value
                End If

                DeviceNode = xmlDocument.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Enable = DeviceNode.Value
                End If

                DeviceNode = xmlDocument.SelectSingleNode("//DateTime/SummerTime/Value/text()")
                If DeviceNode IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Value = DeviceNode.Value
                End If


                Return True
            Catch ex As Exception
                ' 失敗したら、
                DeviceNode = Nothing

            End Try
        End Function

        ''' <summary>
        ''' オペレーションレベルを解析
        ''' </summary>
        ''' <param name="xmlMessage">応答電文</param>
        ''' <param name="MessageNamespace">応答電文の名前空間</param>
        ''' <param name="OperationLevel">データクラス</param>
        ''' <remarks> </remarks> 
        Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OperationLevel As DataObjectV521.Device.AdminSetting.Permanent.COperationLevel) As Boolean

            ' Fills the caller's existing COperationLevel with lock flags and rebuilds its
            ' ProtectCopyProgramList from ProtectCopyProgram elements.
            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim ns As New XmlNamespaceManager(xmlDocument.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim xnl_Child As System.Xml.XmlNode
            Dim xnl_ChildList As System.Xml.XmlNodeList

            Dim NewProtectCopyProgram As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram

            xnl_Child = xmlDocument.SelectSingleNode("//OperationLevel")
            Try
                xnl_Child = xmlDocument.SelectSingleNode("//OperationLevel")
                ' Without an OperationLevel element, the function returns False with the object
                ' unchanged.
                If xnl_Child Is Nothing Then
                    Return False
                End If


                ' This field and the others read without a Nothing check are required. A missing
                ' one makes .Value throw, so the function returns False after writing only the
                ' fields before it.
                OperationLevel.AddressLock = xmlDocument.SelectSingleNode("//OperationLevel/AddressLock/text()", ns).Value

                OperationLevel.DeleteJobLock = xmlDocument.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", ns).Value

                OperationLevel.DirectEditAddressLock2 = xmlDocument.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", ns).Value

                ' FromAddressLock2 and ChangeSynchronizedTrack are optional and keep their
                ' previous values when absent.
                xnl_Child = xmlDocument.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", ns)
                If xnl_Child IsNot Nothing Then
                    OperationLevel.FromAddressLock2 = xnl_Child.Value
                End If

                OperationLevel.MagnificationLock = xmlDocument.SelectSingleNode("//OperationLevel/MagnificationLock/text()", ns).Value

                OperationLevel.OverlayLock = xmlDocument.SelectSingleNode("//OperationLevel/OverlayLock/text()", ns).Value

                OperationLevel.PriorityJobChangeLock = xmlDocument.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", ns).Value

                OperationLevel.AuthDataRegisterLock = xmlDocument.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", ns).Value

                OperationLevel.OriginalSizeAutoDetectByUser = xmlDocument.SelectSingleNode("//OperationLevel/OriginalSizeAutoDetectByUser/text()", ns).Value

                OperationLevel.ProgramFunctionByUser = xmlDocument.SelectSingleNode("//OperationLevel/ProgramFunctionByUser/text()", ns).Value

                xnl_Child = xmlDocument.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", ns)
                If xnl_Child IsNot Nothing Then
                    OperationLevel.ChangeSynchronizedTrack = xnl_Child.Value
                End If
                ' The list is rebuilt only after every required field above was read. A failure
                ' among those fields therefore leaves the old ProtectCopyProgramList in place.
                xnl_ChildList = xmlDocument.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")

                'ProtectProgramList情報初期化
                OperationLevel.ProtectCopyProgramList = Nothing
                ' A fresh collection discards entries from any earlier call. A message with no
                ' ProtectCopyProgram elements gives an empty collection and True.
                OperationLevel.ProtectCopyProgramList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection

                ' nodeの数だけLoop処理
                For Each xnl_ProgramNode As System.Xml.XmlNode In xnl_ChildList

                    ' データクラスを宣言
                    NewProtectCopyProgram = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram

                    ' 機器の情報をやり取りするデータクラスに格納
                    NewProtectCopyProgram.KeyNo = xnl_ProgramNode.SelectSingleNode("KeyNo/text()", ns).Value
                    NewProtectCopyProgram.Lock = xnl_ProgramNode.SelectSingleNode("Lock/text()", ns).Value

                    OperationLevel.ProtectCopyProgramList.Add(NewProtectCopyProgram)

                Next
                Return True
            Catch ex As Exception
                xnl_Child = Nothing

            End Try
        End Function

        ''' <summary>
        ''' StorageInf データをXMLからパース
        ''' </summary>
        ''' <param name="xmlMessage">応答電文</param>
        ''' <param name="MessageNamespace">応答電文の名前空間</param>
        ''' <param name="StorageInf">データクラス</param>
        ''' <remarks> </remarks> 
        Public Shared Function SetStorageInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StorageInf As DataObjectV521.Device.AdminInfo.CStorageInf) As Boolean
            ' Rebuilds the hard-disk and RAM lists inside the caller's existing CStorageInf. It
            ' requires a Storage element and pairs child values with entries by position.
            Dim xmlDocument As New XmlDocument

            Dim DeviceNodeList As XmlNodeList
            Dim DeviceNode As XmlNode
            Dim i As Integer = 0

            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDocument.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                ' Without a Storage element anywhere, the function returns False and neither list
                ' is touched.
                DeviceNode = xmlDocument.SelectSingleNode("//Storage")
                If DeviceNode Is Nothing Then
                    Return False
                End If


                'HardDiskList情報初期化
                StorageInf.HardDiskList = Nothing
                ' HardDiskList hangs directly on StorageInf, while RamList below hangs on
                ' StorageInf.Storage, which must already exist.
                StorageInf.HardDiskList = New DataObjectV521.Device.AdminInfo.Storage.CHardDiskList

                Dim NewHardDiskList As DataObjectV521.Device.AdminInfo.Storage.CHardDisk

                DeviceNodeList = xmlDocument.SelectNodes("//Storage/HardDiskList/HardDisk")
                For Each HardDiskNode As XmlNode In DeviceNodeList

                    NewHardDiskList = New DataObjectV521.Device.AdminInfo.Storage.CHardDisk

                    ' The //HardDisk queries list the values of every HardDisk element in the
                    ' document in document order. The i-th value goes to the i-th disk under
                    ' Storage/HardDiskList, so each disk needs one Name, Size and Used.
                    NewHardDiskList.Name = HardDiskNode.SelectNodes("//HardDisk/Name/text()", ns).Item(i).Value

                    NewHardDiskList.Size = HardDiskNode.SelectNodes("//HardDisk/Size/text()", ns).Item(i).Value

                    NewHardDiskList.Used = HardDiskNode.SelectNodes("//HardDisk/Used/text()", ns).Item(i).Value


                    StorageInf.HardDiskList.Add(NewHardDiskList)

                    i = i + 1

                Next

                ' RAM values are looked up by position in their own node lists, so the counter
                ' must restart at 0 after the hard-disk loop.
                i = 0

                'RamList情報初期化
                StorageInf.Storage.RamList = Nothing
                ' This reset happens only after every hard disk parsed. A hard-disk failure
                ' therefore leaves the previous RamList in place.
                StorageInf.Storage.RamList = New DataObjectV521.Device.AdminInfo.Storage.CRamList

                Dim NewRamList As DataObjectV521.Device.AdminInfo.Storage.CRam

                DeviceNodeList = xmlDocument.SelectNodes("//Storage/RamList/Ram")
                For Each RamNode As XmlNode In DeviceNodeList

                    NewRamList = New DataObjectV521.Device.AdminInfo.Storage.CRam

                    ' The // after Ram matches Size at any depth below a Ram. A Ram holding two
                    ' Size descendants adds an extra match and shifts every later Ram's value by
                    ' one.
                    NewRamList.Size = RamNode.SelectNodes("//RamList/Ram//Size/text()", ns).Item(i).Value
                    NewRamList.StorageType = RamNode.SelectNodes("//RamList/Ram//StorageType/text()", ns).Item(i).Value
                    NewRamList.Used = RamNode.SelectNodes("//RamList/Ram//Used/text()", ns).Item(i).Value

                    StorageInf.Storage.RamList.Add(NewRamList)

                    i = i + 1

                Next

                ' True means both lists were rebuilt. An empty HardDiskList or RamList in the
                ' message yields an empty collection.
                Return True
            Catch ex As Exception
                ' 失敗したら、
                DeviceNode = Nothing

            End Try

        End Function



    End Class

End Namespace
