' Each shared function takes an XML message string, loads it into its own XmlDocument and copies
' element text into a data object that the caller passes ByRef. The functions share no state and
' need no call order. Some build a fresh collection and assign it to the ByRef parameter. Others
' write into the object as given, so the caller must supply it with its nested objects already
' created. A function returns True only when its gate element exists and every read completes, and
' False otherwise. The two icon functions instead Base64-encode a fixed-length temporary file and
' delete it.
Imports System.Xml
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminInfo.Storage

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Builds a new COpenapiAppList with one COpenapiApp per OpenapiAppList element, matched
        ''' anywhere in the document. The values come from document-wide text-node lists picked by
        ''' position, not from each element's own children.
        ''' </summary>
        Public Shared Function SetOpenapiAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppList As COpenapiAppList) As Boolean
            Dim doc As New XmlDocument()
            Dim Node As XmlNode
            Dim NodeList As XmlNodeList
            Dim ns As XmlNamespaceManager
            Dim OpenapiApp As COpenapiApp
            Dim nodeNO As Integer = 0
            ' With no resolver, the document does not fetch external resources such as a
            ' referenced DTD. LoadXml sits outside the Try, so malformed XML throws to the caller
            ' instead of returning False. The same holds in every function here.
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                NodeList = doc.SelectNodes("//OpenapiAppList")
                If NodeList Is Nothing Then
                    Return False
                End If

                ' The ByRef list is replaced only after the match succeeds. If a later read
                ' throws, the caller keeps this new, partly filled list and gets False.
                OpenapiAppList = New COpenapiAppList()
                For Each Node In NodeList
                    OpenapiApp = New COpenapiApp()

                    ' A path starting with "//" ignores Node and searches the whole document, so
                    ' Item(nodeNO) takes the k-th IconRegistration text node for the k-th entry.
                    ' If entry 2 of 3 lacks the element or has it empty, the list has 2 items.
                    ' Entry 2 then gets entry 3's value, and Item(2) on the third pass is Nothing,
                    ' so reading Value throws.
                    OpenapiApp.IconRegistration = Node.SelectNodes("//OpenapiAppList/IconRegistration/text()", ns).Item(nodeNO).Value
                    OpenapiApp.AppListName = Node.SelectNodes("//OpenapiAppList/AppListName/text()", ns).Item(nodeNO).Value

                    OpenapiAppList.Add(OpenapiApp)

                    ' The counter advances in step with For Each, so it always equals the position
                    ' of Node in NodeList.
                    nodeNO = nodeNO + 1
                Next Node

                Return True

            Catch ex As Exception
                ' Control then reaches End Function with no Return, so the function yields the
                ' Boolean default, False.
                NodeList = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Reads the first 15414 bytes of the file at fileName into a buffer and stores them
        ''' Base64-encoded in OpenapiApp.IconData. The XML is loaded but not used for the icon. The
        ''' file is deleted afterwards in every case that reaches the Try.
        ''' </summary>
        Public Shared Function SetOpenapiIconData_App(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef fileName As String, _
                                            ByRef OpenapiApp As COpenapiApp) As Boolean
            Dim docFeatureConfig As New XmlDocument()
            Dim ns As XmlNamespaceManager
            Dim NodeList As XmlNodeList
            Dim nodeNO As Integer = 0
            Dim fs As FileStream = Nothing
            Dim bytData() As Byte
            ' The buffer is always this length whatever the file holds, so the encoding is always
            ' 15414 / 3 = 5138 groups × 4 = 20552 characters. Any bytes that Read does not fill
            ' stay zero.
            Dim fileSize As Int32 = 15414

            docFeatureConfig.XmlResolver = Nothing
            docFeatureConfig.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(docFeatureConfig.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                ' FileMode.Open throws when the file does not exist, so the Catch returns False
                ' and the Finally then finds nothing to delete.
                fs = New FileStream(fileName, FileMode.Open)
                ReDim bytData(fileSize - 1)
                fs.Read(bytData, 0, fileSize)
                OpenapiApp.IconData = Convert.ToBase64String(bytData)
                Return True
            Catch ex As Exception
                NodeList = Nothing
                Return False
            Finally
                ' The Finally runs after either Return, so the stream is closed before the delete.
                ' Without the close, the delete could fail on a file still held open.
                If fs IsNot Nothing Then
                    fs.Close()
                End If
                fs = Nothing
                ' The file is removed even when reading or encoding failed, so the caller cannot
                ' retry from the same file.
                If File.Exists(fileName) Then
                    File.Delete(fileName)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Builds a new COpenapiAppGroupList with one COpenapiAppGroup per OpenapiAppGroup element.
        ''' It uses the same positional, document-wide lookup as SetOpenapiAppList.
        ''' </summary>
        Public Shared Function SetOpenapiAppGroupList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppGroupList As COpenapiAppGroupList) As Boolean
            Dim doc As New XmlDocument()
            Dim Node As XmlNode
            Dim NodeList As XmlNodeList
            Dim ns As XmlNamespaceManager
            Dim OpenapiAppGroup As COpenapiAppGroup
            Dim nodeNO As Integer = 0
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                NodeList = doc.SelectNodes("//OpenapiAppGroup")
                If NodeList Is Nothing Then
                    Return False
                End If

                OpenapiAppGroupList = New COpenapiAppGroupList()
                For Each Node In NodeList
                    OpenapiAppGroup = New COpenapiAppGroup()

                    ' All four fields index their own document-wide list with the same nodeNO.
                    ' Every group must have non-empty Index, IconRegistration, Enable and
                    ' GroupName, or values shift between groups or a missing item throws and the
                    ' function returns False.
                    OpenapiAppGroup.Index = Node.SelectNodes("//OpenapiAppGroup/Index/text()", ns).Item(nodeNO).Value
                    OpenapiAppGroup.IconRegistration = Node.SelectNodes("//OpenapiAppGroup/IconRegistration/text()", ns).Item(nodeNO).Value
                    OpenapiAppGroup.Enable = Node.SelectNodes("//OpenapiAppGroup/Enable/text()", ns).Item(nodeNO).Value
                    OpenapiAppGroup.GroupName = Node.SelectNodes("//OpenapiAppGroup/GroupName/text()", ns).Item(nodeNO).Value


                    OpenapiAppGroupList.Add(OpenapiAppGroup)

                    nodeNO = nodeNO + 1
                Next Node

                Return True

            Catch ex As Exception
                NodeList = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Identical to SetOpenapiIconData_App except that the encoded 15414-byte buffer goes into
        ''' OpenapiAppGroup.IconData. It also closes and deletes the file in the Finally.
        ''' </summary>
        Public Shared Function SetOpenapiIconData_Group(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef fileName As String, _
                                            ByRef OpenapiAppGroup As COpenapiAppGroup) As Boolean
            Dim docFeatureConfig As New XmlDocument()
            Dim ns As XmlNamespaceManager
            Dim NodeList As XmlNodeList
            Dim nodeNO As Integer = 0
            Dim fs As FileStream = Nothing
            Dim bytData() As Byte
            Dim fileSize As Int32 = 15414

            docFeatureConfig.XmlResolver = Nothing
            docFeatureConfig.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(docFeatureConfig.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                fs = New FileStream(fileName, FileMode.Open)
                ReDim bytData(fileSize - 1)
                fs.Read(bytData, 0, fileSize)
                OpenapiAppGroup.IconData = Convert.ToBase64String(bytData)
                Return True
            Catch ex As Exception
                NodeList = Nothing
                Return False
            Finally
                If fs IsNot Nothing Then
                    fs.Close()
                End If
                fs = Nothing
                If File.Exists(fileName) Then
                    File.Delete(fileName)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Builds a new CGroupAffiliationAppList with one entry per GroupAffiliationApp element.
        ''' Unlike the lists above, the paths here are relative to Node, so each entry reads only
        ''' its own children and a gap in one entry cannot shift values into another.
        ''' </summary>
        Public Shared Function SetGroupAffiliationAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAffiliationAppList As CGroupAffiliationAppList) As Boolean
            Dim doc As New XmlDocument()
            Dim Node As XmlNode
            Dim NodeList As XmlNodeList
            Dim ns As XmlNamespaceManager
            Dim GroupAffiliationApp As CGroupAffiliationApp
            Dim nodeNO As Integer = 0
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                NodeList = doc.SelectNodes("//GroupAffiliationApp")
                If NodeList Is Nothing Then
                    Return False
                End If

                GroupAffiliationAppList = New CGroupAffiliationAppList()
                For Each Node In NodeList
                    GroupAffiliationApp = New CGroupAffiliationApp()

                    ' Each field is optional, and a missing or empty element in this entry leaves the
                    ' property at its default.
                    If Not Node.SelectSingleNode("AppId/text()", ns) Is Nothing Then
                        GroupAffiliationApp.AppId = Node.SelectSingleNode("AppId/text()", ns).Value
                    End If
                    If Not Node.SelectSingleNode("AppName/text()", ns) Is Nothing Then
                        GroupAffiliationApp.AppName = Node.SelectSingleNode("AppName/text()", ns).Value
                    End If
                    If Not Node.SelectSingleNode("AppGroupIndex/text()", ns) Is Nothing Then
                        GroupAffiliationApp.AppGroupIndex = Node.SelectSingleNode("AppGroupIndex/text()", ns).Value
                    End If

                    GroupAffiliationAppList.Add(GroupAffiliationApp)

                    nodeNO = nodeNO + 1
                Next Node

                Return True

            Catch ex As Exception
                NodeList = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds a new CPanelTopMenuList from PanelTopMenuList elements. Index and SelectFunction
        ''' come from the positional document-wide lists. OpenapiAppGroupId is read only for menus
        ''' whose function is an app group.
        ''' </summary>
        Public Shared Function SetPanelTopMenu(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef PanelTopMenuList As CPanelTopMenuList) As Boolean
            Dim doc As New XmlDocument()
            Dim Node As XmlNode
            Dim NodeList As XmlNodeList
            Dim ns As XmlNamespaceManager
            Dim PanelTopMenu As CPanelTopMenu
            Dim nodeNO As Integer = 0
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                NodeList = doc.SelectNodes("//PanelTopMenuList")
                If NodeList Is Nothing Then
                    Return False
                End If

                PanelTopMenuList = New CPanelTopMenuList()
                For Each Node In NodeList
                    PanelTopMenu = New CPanelTopMenu()

                    PanelTopMenu.Index = Node.SelectNodes("//PanelTopMenuList/Index/text()", ns).Item(nodeNO).Value
                    PanelTopMenu.SelectFunction = Node.SelectNodes("//PanelTopMenuList/SelectFunction/text()", ns).Item(nodeNO).Value
                    ' String.Equals here is ordinal and case-sensitive, so only the exact text
                    ' "OpenapiAppGroup" triggers the group-id lookup.
                    If PanelTopMenu.SelectFunction.Equals("OpenapiAppGroup") Then
                        ' The Index text becomes an XPath position predicate. With Index "3" the
                        ' path is "//PanelTopMenuList[3]/OpenapiAppGroupId/text()", which matches
                        ' a PanelTopMenuList that is the third such child of its parent, not the
                        ' element whose Index is 3. When nothing matches, for example Index "0",
                        ' reading Value throws and the function returns False.
                        PanelTopMenu.OpenapiAppGroupId = Node.SelectSingleNode(String.Format("//PanelTopMenuList[{0}]/OpenapiAppGroupId/text()", PanelTopMenu.Index)).Value
                    End If
                    PanelTopMenuList.Add(PanelTopMenu)

                    nodeNO = nodeNO + 1
                Next Node

                Return True

            Catch ex As Exception
                NodeList = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds a new COpenapiApplicationEntryList from OpenapiApplicationEntry elements. Index
        ''' and Name come from document-wide text-node lists picked by position.
        ''' </summary>
        Public Shared Function SetOpenapiApplicationEntryList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiApplicationEntryList As COpenapiApplicationEntryList) As Boolean
            Dim doc As New XmlDocument()
            Dim Node As XmlNode
            Dim NodeList As XmlNodeList
            Dim ns As XmlNamespaceManager
            Dim OpenapiApplicationEntry As COpenapiApplicationEntry
            Dim nodeNO As Integer = 0
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            NodeList = doc.SelectNodes("//OpenapiApplicationEntry")

            Try
                NodeList = doc.SelectNodes("//OpenapiApplicationEntry")
                If NodeList Is Nothing Then
                    Return False
                End If

                OpenapiApplicationEntryList = New COpenapiApplicationEntryList()
                For Each Node In NodeList
                    OpenapiApplicationEntry = New COpenapiApplicationEntry()

                    ' Both lookups share nodeNO, so each entry needs both a non-empty Index and a
                    ' non-empty Name to keep later entries aligned.
                    OpenapiApplicationEntry.Index = Node.SelectNodes("//OpenapiApplicationEntry/Index/text()", ns).Item(nodeNO).Value
                    OpenapiApplicationEntry.Name = Node.SelectNodes("//OpenapiApplicationEntry/Name/text()", ns).Item(nodeNO).Value

                    OpenapiApplicationEntryList.Add(OpenapiApplicationEntry)

                    nodeNO = nodeNO + 1
                Next Node

                Return True

            Catch ex As Exception
                NodeList = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Writes KeyMode and the device name and address into the existing SystemPermanentSetting
        ''' without replacing it. Each of the three values is optional, and an absent one leaves the
        ''' current property value unchanged.
        ''' </summary>
        Public Shared Function SetSystemSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As CSystemPermanentSetting) As Boolean
            Dim doc As New XmlDocument()
            Dim Node As XmlNode
            Dim ns As XmlNamespaceManager
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Node = doc.SelectSingleNode("//System")



            Try
                ' A message without any System element returns False before anything is written.
                Node = doc.SelectSingleNode("//System")
                If Node Is Nothing Then
                    Return False
                End If

                Node = doc.SelectSingleNode("//System/KeyMode/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.KeyMode = Node.Value
                End If

                Node = doc.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
                If Not Node Is Nothing Then
                    ' This assumes the DeviceNameAddrSetting child object already exists. If it is
                    ' Nothing, the assignment throws, the Catch returns False, and KeyMode has
                    ' already been written.
                    SystemPermanentSetting.DeviceNameAddrSetting.Address = Node.Value
                End If

                Node = doc.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Name = Node.Value
                End If
                Return True

            Catch ex As Exception
                Node = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Fills the storage and client settings of the passed CUbiquitousPrintSetting from
        ''' optional elements. It then rebuilds the machine list from the Machine elements under
        ''' GroupSetting/MachineList.
        ''' </summary>
        Public Shared Function SetUbiquitousPrintSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UbiquitousPrintSetting As CUbiquitousPrintSetting) As Boolean
            Dim doc As New XmlDocument()
            Dim Node As XmlNode
            Dim NodeList As XmlNodeList
            Dim ns As XmlNamespaceManager
            Dim MachineSetting As CMachineSetting
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Node = doc.SelectSingleNode("//UbiquitousPrint")

            Try
                Node = doc.SelectSingleNode("//UbiquitousPrint")
                If Node Is Nothing Then
                    Return False
                End If

                Node = doc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/Enable/text()")
                If Not Node Is Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.Enable = Node.Value
                End If

                Node = doc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DeleteAfterPrint/text()")
                If Not Node Is Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DeleteAfterPrint = Node.Value
                End If

                Node = doc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/Time/text()")
                If Not Node Is Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.Time = Node.Value
                End If

                Node = doc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/AnyValue/text()")
                If Not Node Is Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.AnyValue = Node.Value
                End If

                Node = doc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Enable/text()")
                If Not Node Is Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Enable = Node.Value
                End If

                Node = doc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Protocol/text()")
                If Not Node Is Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Protocol = Node.Value
                End If

                Node = doc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/ConnectionTimeout/text()")
                If Not Node Is Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.ConnectionTimeout = Node.Value
                End If

                ' The list is replaced on every call, so machines from an earlier message never
                ' survive. An exception during the loop leaves the list holding only the machines
                ' added so far.
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = Nothing
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = New CMachineSettingCollection()

                ' Node is reused as the loop variable, so the single-value lookups above must all
                ' finish before this loop starts.
                NodeList = doc.SelectNodes("//UbiquitousPrint/GroupSetting/MachineList/Machine")
                If Not NodeList Is Nothing Then
                    For Each Node In NodeList
                        MachineSetting = New CMachineSetting()

                        ' Index is read only from a direct child of this Machine, so a Machine
                        ' without one is still added with the default Index.
                        If Not Node.SelectSingleNode("Index/text()", ns) Is Nothing Then
                            MachineSetting.Index = Node.SelectSingleNode("Index/text()", ns).Value
                        End If

                        ' ".//Address" matches an Address at any depth below this Machine.
                        If Not Node.SelectSingleNode(".//Address/text()", ns) Is Nothing Then
                            MachineSetting.Address = Node.SelectSingleNode(".//Address/text()", ns).Value
                        End If

                        UbiquitousPrintSetting.GroupSetting.MachineSettingList.Add(MachineSetting)
                    Next Node
                End If

                Return True

            Catch ex As Exception
                Node = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Copies date, time, second time-zone and summer-time values into the passed object, whose
        ''' parameter name is SystemPermanentSetting although its type is CDateTimeSetting. Every
        ''' value is optional, and a missing one leaves the existing property as it was.
        ''' </summary>
        Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As CDateTimeSetting) As Boolean
            Dim doc As New XmlDocument()
            Dim Node As XmlNode
            Dim ns As XmlNamespaceManager
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Node = doc.SelectSingleNode("//DateTime")


            Try
                Node = doc.SelectSingleNode("//DateTime")
                If Node Is Nothing Then
                    Return False
                End If

                ' ComDateTime, TimeZone2 and SummerTime must already be non-null objects, or the
                ' first assignment into them throws and the function returns False.
                Node = doc.SelectSingleNode("//DateTime/Time/Year/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Year = Node.Value
                End If

                Node = doc.SelectSingleNode("//DateTime/Time/Month/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Month = Node.Value
                End If

                Node = doc.SelectSingleNode("//DateTime/Time/Day/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Day = Node.Value
                End If

                ' This path names Hour as a direct child of Time, so it does not pick up the
                ' TimeZone2 Hour read further down, which has its own path.
                Node = doc.SelectSingleNode("//DateTime/Time/Hour/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Hour = Node.Value
                End If

                Node = doc.SelectSingleNode("//DateTime/Time/Minute/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Minute = Node.Value
                End If

                Node = doc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Enable = Node.Value
                End If

                Node = doc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = Node.Value
                End If

                Node = doc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Hour = Node.Value
                End If

                Node = doc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Minute = Node.Value
                End If

                Node = doc.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.SummerTime.Enable = Node.Value
                End If

                Node = doc.SelectSingleNode("//DateTime/SummerTime/Value/text()")
                If Not Node Is Nothing Then
                    SystemPermanentSetting.SummerTime.Value = Node.Value
                End If

                Return True

            Catch ex As Exception
                Node = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copies the lock flags and the protected copy program list into the passed
        ''' COperationLevel. Some flags are required and some are optional.
        ''' </summary>
        Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OperationLevel As COperationLevel) As Boolean
            Dim doc As New XmlDocument()
            Dim Node As XmlNode
            Dim ns As XmlNamespaceManager
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Node = doc.SelectSingleNode("//OperationLevel")

            Try
                Node = doc.SelectSingleNode("//OperationLevel")
                If Node Is Nothing Then
                    Return False
                End If

                ' These eight flags are read without a Nothing check, so each must exist with
                ' text. If one is missing, the function throws and returns False, and the flags
                ' before it have already been written.
                OperationLevel.AddressLock = doc.SelectSingleNode("//OperationLevel/AddressLock/text()", ns).Value
                OperationLevel.DeleteJobLock = doc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", ns).Value
                OperationLevel.DirectEditAddressLock2 = doc.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", ns).Value

                ' FromAddressLock2 and ChangeSynchronizedTrack are the only optional flags here.
                ' When absent, they keep whatever value the object already had.
                Node = doc.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", ns)
                If Not Node Is Nothing Then
                    OperationLevel.FromAddressLock2 = Node.Value
                End If
                OperationLevel.MagnificationLock = doc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", ns).Value
                OperationLevel.OverlayLock = doc.SelectSingleNode("//OperationLevel/OverlayLock/text()", ns).Value
                OperationLevel.PriorityJobChangeLock = doc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", ns).Value
                OperationLevel.AuthDataRegisterLock = doc.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", ns).Value
                OperationLevel.ProgramFunctionByUser = doc.SelectSingleNode("//OperationLevel/ProgramFunctionByUser/text()", ns).Value

                Node = doc.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", ns)
                If Not Node Is Nothing Then
                    OperationLevel.ChangeSynchronizedTrack = Node.Value
                End If

                ' The list is replaced before the loop, so a message with no ProtectCopyProgram
                ' elements leaves an empty collection rather than the previous entries.
                Dim NodeList As XmlNodeList = doc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")
                OperationLevel.ProtectCopyProgramList = Nothing
                OperationLevel.ProtectCopyProgramList = New CProtectCopyProgramCollection()

                For Each TmpNode As XmlNode In NodeList
                    Dim ProtectCopyProgram As New CProtectCopyProgram()
                    ' KeyNo and Lock are relative to TmpNode and unchecked, so every
                    ' ProtectCopyProgram must have both. One bad entry makes the whole call return
                    ' False, with the list holding the entries before it.
                    ProtectCopyProgram.KeyNo = TmpNode.SelectSingleNode("KeyNo/text()", ns).Value
                    ProtectCopyProgram.Lock = TmpNode.SelectSingleNode("Lock/text()", ns).Value
                    OperationLevel.ProtectCopyProgramList.Add(ProtectCopyProgram)

                Next

                Return True

            Catch ex As Exception
                Node = Nothing
            End Try


        End Function

        ''' <summary>
        ''' Rebuilds the hard disk list on StorageInf and the RAM list on StorageInf.Storage from a
        ''' Storage element. Each entry is filled by positional lookup into document-wide text-node
        ''' lists.
        ''' </summary>
        Public Shared Function SetStorageInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StorageInf As DataObjectV55.Device.AdminInfo.CStorageInf) As Boolean
            Dim doc As New XmlDocument()
            Dim Node As XmlNode
            Dim NodeList As XmlNodeList
            Dim ns As XmlNamespaceManager
            Dim nodeNO As Integer = 0
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            ns = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                ' This gate checks only that some Storage element exists, and StorageInf itself
                ' must not be Nothing.
                Node = doc.SelectSingleNode("//Storage")
                If Node Is Nothing Then
                    Return False
                End If

                'HardDisk
                Dim tmpHardDisk As CHardDisk
                ' The old list is dropped before parsing, so a failure partway through leaves a
                ' new, partial hard disk list.
                StorageInf.HardDiskList = Nothing
                StorageInf.HardDiskList = New CHardDiskList()

                NodeList = doc.SelectNodes("//Storage/HardDiskList/HardDisk")
                For Each Node In NodeList
                    ' Name, Size and Used come from "//HardDisk/..." lists that cover every
                    ' HardDisk in the document, including any outside Storage/HardDiskList. With
                    ' two disks, nodeNO 0 and 1 pick the first and second Name, Size and Used text
                    ' nodes.
                    tmpHardDisk = New CHardDisk()

                    '#Name
                    tmpHardDisk.Name = Node.SelectNodes("//HardDisk/Name/text()", ns).Item(nodeNO).Value
                    '#Size
                    tmpHardDisk.Size = Node.SelectNodes("//HardDisk/Size/text()", ns).Item(nodeNO).Value
                    '#Used
                    tmpHardDisk.Used = Node.SelectNodes("//HardDisk/Used/text()", ns).Item(nodeNO).Value

                    StorageInf.HardDiskList.Add(tmpHardDisk)
                    nodeNO += 1

                Next Node

                ' The RAM loop indexes different lists with the same counter, so it must start
                ' again at 0. Otherwise the first Ram would read item 2 after two hard disks.
                nodeNO = 0

                'Ram
                Dim tmpRam As CRam
                ' The RAM list lives on StorageInf.Storage, not on StorageInf, so that nested
                ' object must already exist or this line throws.
                StorageInf.Storage.RamList = Nothing
                StorageInf.Storage.RamList = New CRamList()


                ' The "//RamList/Ram//Size" style paths match Size, StorageType and Used at any
                ' depth under any Ram. A Ram with a nested duplicate of these elements would
                ' therefore shift the positions used for later entries.
                NodeList = doc.SelectNodes("//Storage/RamList/Ram")
                For Each Node In NodeList
                    tmpRam = New CRam()
                    '#Size
                    tmpRam.Size = Node.SelectNodes("//RamList/Ram//Size/text()", ns).Item(nodeNO).Value
                    '#StorageType
                    tmpRam.StorageType = Node.SelectNodes("//RamList/Ram//StorageType/text()", ns).Item(nodeNO).Value
                    '#Used
                    tmpRam.Used = Node.SelectNodes("//RamList/Ram//Used/text()", ns).Item(nodeNO).Value

                    StorageInf.Storage.RamList.Add(tmpRam)
                    nodeNO += 1

                Next Node

                ' True means both lists were rebuilt completely. Either list may be empty when the
                ' message has no matching entries.
                Return True

            Catch ex As Exception
                ' An exception anywhere after the gate ends here, and the function returns False
                ' with whichever lists were already replaced left in place.
                Node = Nothing
            End Try
        End Function


    End Class
End Namespace
