' Parses XML reply messages into the caller's device setting and storage objects, one shared
' function per section of the message. Each function loads the string into an XmlDocument with
' external resolution turned off, then copies element text into the ByRef object or into a newly
' built list. Each returns True when it finishes and False when anything inside its Try throws.
' The two icon functions instead read an icon file, store it as Base64 and then delete the file.
' The functions share no state, so they can be called in any order.
Imports System.Xml
Imports System.IO

Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Builds a new list in OpenapiAppList with one COpenapiApp per OpenapiAppList element. The
        ''' '//' paths in the loop search the whole document even though they are called on node, so
        ''' the i-th element is paired with the i-th IconRegistration and AppListName texts in
        ''' document order. Example: with two OpenapiAppList elements, the second pass reads Item(1)
        ''' of each text list. When a text list is shorter than the element list, Item(i) returns
        ''' Nothing, .Value throws, and the function returns False with the entries added so far
        ''' left in the list.
        ''' </summary>
        Public Shared Function SetOpenapiAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppList As DataObjectV54.Device.AdminSetting.Permanent.COpenapiAppList) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim i As Integer

            i = 0
            ' Setting XmlResolver to Nothing keeps the document from fetching external DTDs or
            ' entities while the message loads; every function here does the same.
            xmlDoc.XmlResolver = Nothing
            ' LoadXml runs before the Try, so malformed XML raises to the caller instead of
            ' returning False.
            xmlDoc.LoadXml(xmlMessage)
            ' XPath names without a prefix match only elements in no namespace; a path would need
            ' the m: prefix to reach elements in MessageNamespace.
            Dim namespaceManager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim openapiApp As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiApp

            Try
                nodes = xmlDoc.SelectNodes("//OpenapiAppList")
                ' SelectNodes returns an empty list when nothing matches, so a message without
                ' OpenapiAppList elements produces an empty list and True.
                If nodes Is Nothing Then
                    Return False
                End If

                ' A fresh list replaces whatever the caller passed in, so entries from an earlier
                ' call never carry over.
                OpenapiAppList = New DataObjectV54.Device.AdminSetting.Permanent.COpenapiAppList()
                For Each node In nodes
                    openapiApp = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiApp()

                    openapiApp.IconRegistration = node.SelectNodes("//OpenapiAppList/IconRegistration/text()", namespaceManager).Item(i).Value
                    openapiApp.AppListName = node.SelectNodes("//OpenapiAppList/AppListName/text()", namespaceManager).Item(i).Value
                    OpenapiAppList.Add(openapiApp)
                    ' For Each over an XmlNodeList gives no position, so i is kept by hand to
                    ' index the parallel text lists.
                    i += 1
                Next
                Return True

            Catch ex As Exception
                nodes = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads a fixed 15414-byte buffer from the file at fileName and stores its Base64 form in
        ''' OpenapiApp.IconData. Only the first Read fills the buffer: bytes past 15414 are ignored,
        ''' and if the file is shorter the rest of the buffer keeps its zero bytes and is still
        ''' encoded. Once the Try has started, the file is deleted whether the read succeeded or
        ''' not.
        ''' </summary>
        Public Shared Function SetOpenapiIconData_App(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiApp As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim i As Integer

            i = 0
            Dim fs As FileStream = Nothing
            Dim binReadData() As Byte
            Dim readFileLen As Integer = 15414
            Dim b64StringIcon As String

            xmlDoc.XmlResolver = Nothing
            ' A malformed message throws here, before the Try, so the icon file is then neither
            ' read nor deleted.
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Try
                ' FileMode.Open throws when the file does not exist; that is caught, the function
                ' returns False, and the Exists check in Finally skips the delete.
                fs = New FileStream(fileName, FileMode.Open)

                ReDim binReadData(readFileLen - 1)
                fs.Read(binReadData, 0, readFileLen)

                ' 15414 bytes is exactly 5138 groups of three, so the Base64 string is always
                ' 20552 characters long with no '=' padding.
                b64StringIcon = Convert.ToBase64String(binReadData)
                OpenapiApp.IconData = b64StringIcon
                Return True

            Catch ex As Exception
                nodes = Nothing
                Return False
            Finally
                ' The stream is closed before the delete because a file still open through this
                ' FileStream cannot be deleted.
                If Not fs Is Nothing Then
                    fs.Close()
                End If
                fs = Nothing
                If File.Exists(FileName) Then
                    File.Delete(FileName)
                End If
            End Try

        End Function
        ''' <summary>
        ''' Builds a new COpenapiAppGroupList with one COpenapiAppGroup per OpenapiAppGroup element.
        ''' The i-th element is paired with the i-th Index, IconRegistration, Enable and GroupName
        ''' texts found anywhere in the document. Each field comes from its own document-wide list,
        ''' so an element that lacks one child moves that field's values up by one for every later
        ''' entry. Running past the end of a list makes .Value throw, and the function returns
        ''' False.
        ''' </summary>
        Public Shared Function SetOpenapiAppGroupList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppGroupList As DataObjectV54.Device.AdminSetting.Permanent.COpenapiAppGroupList) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim i As Integer

            i = 0
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim openapiAppGroup As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup

            Try
                nodes = xmlDoc.SelectNodes("//OpenapiAppGroup")
                If nodes Is Nothing Then
                    Return False
                End If

                OpenapiAppGroupList = New DataObjectV54.Device.AdminSetting.Permanent.COpenapiAppGroupList()
                For Each node In nodes
                    openapiAppGroup = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup()
                    openapiAppGroup.Index = node.SelectNodes("//OpenapiAppGroup/Index/text()", namespaceManager).Item(i).Value
                    openapiAppGroup.IconRegistration = node.SelectNodes("//OpenapiAppGroup/IconRegistration/text()", namespaceManager).Item(i).Value
                    openapiAppGroup.Enable = node.SelectNodes("//OpenapiAppGroup/Enable/text()", namespaceManager).Item(i).Value
                    openapiAppGroup.GroupName = node.SelectNodes("//OpenapiAppGroup/GroupName/text()", namespaceManager).Item(i).Value

                    OpenapiAppGroupList.Add(openapiAppGroup)
                    i += 1
                Next
                Return True

            Catch ex As Exception
                nodes = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Works like SetOpenapiIconData_App but stores the Base64 icon in
        ''' OpenapiAppGroup.IconData. The same fixed 15414-byte buffer, 20552-character result and
        ''' delete-in-Finally rules apply.
        ''' </summary>
        Public Shared Function SetOpenapiIconData_Group(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiAppGroup As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim i As Integer

            i = 0
            Dim fs As FileStream = Nothing
            Dim binReadData() As Byte
            Dim readFileLen As Integer = 15414
            Dim b64StringIcon As String

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Try
                fs = New FileStream(fileName, FileMode.Open)

                ReDim binReadData(readFileLen - 1)
                fs.Read(binReadData, 0, readFileLen)

                b64StringIcon = Convert.ToBase64String(binReadData)
                OpenapiAppGroup.IconData = b64StringIcon
                Return True

            Catch ex As Exception
                nodes = Nothing
                Return False
            Finally
                If Not fs Is Nothing Then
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
        ''' Unlike the index-paired functions, the child paths here are relative to node, so each
        ''' entry reads only its own AppId, AppName and AppGroupIndex. A missing child therefore
        ''' affects only its own entry.
        ''' </summary>
        Public Shared Function SetGroupAffiliationAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAffiliationAppList As DataObjectV54.Device.AdminSetting.Permanent.CGroupAffiliationAppList) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim nodelist As XmlNode
            Dim i As Integer

            i = 0
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim GroupAffiliationApp As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp

            Try
                nodes = xmlDoc.SelectNodes("//GroupAffiliationApp")
                If nodes Is Nothing Then
                    Return False
                End If

                GroupAffiliationAppList = New DataObjectV54.Device.AdminSetting.Permanent.CGroupAffiliationAppList()
                For Each node In nodes
                    GroupAffiliationApp = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp()
                    ' Here a missing or empty child of this entry is tolerated and the field stays unset.
                    nodelist = node.SelectSingleNode("AppId/text()", namespaceManager)
                    If Not nodelist Is Nothing Then
                        GroupAffiliationApp.AppId = node.SelectSingleNode("AppId/text()", namespaceManager).Value
                    End If

                    nodelist = node.SelectSingleNode("AppName/text()", namespaceManager)
                    If Not nodelist Is Nothing Then
                        GroupAffiliationApp.AppName = node.SelectSingleNode("AppName/text()", namespaceManager).Value
                    End If

                    nodelist = node.SelectSingleNode("AppGroupIndex/text()", namespaceManager)
                    If Not nodelist Is Nothing Then
                        GroupAffiliationApp.AppGroupIndex = node.SelectSingleNode("AppGroupIndex/text()", namespaceManager).Value
                    End If
                    ' An entry is added even when all three children are missing, so the list
                    ' count always equals the number of GroupAffiliationApp elements.
                    GroupAffiliationAppList.Add(GroupAffiliationApp)
                    i += 1
                Next
                Return True

            Catch ex As Exception
                nodes = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Builds a new CPanelTopMenuList from the PanelTopMenuList elements, pairing the i-th
        ''' element with the i-th Index and SelectFunction texts in document order. Only an entry
        ''' whose SelectFunction equals OpenapiAppGroup also gets an OpenapiAppGroupId.
        ''' </summary>
        Public Shared Function SetPanelTopMenu(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef PanelTopMenuList As DataObjectV54.Device.AdminSetting.Permanent.CPanelTopMenuList) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim i As Integer

            i = 0
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim panelTopMenu As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu

            Try
                nodes = xmlDoc.SelectNodes("//PanelTopMenuList")
                If nodes Is Nothing Then
                    Return False
                End If

                PanelTopMenuList = New DataObjectV54.Device.AdminSetting.Permanent.CPanelTopMenuList()
                For Each node In nodes
                    panelTopMenu = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu()
                    panelTopMenu.Index = node.SelectNodes("//PanelTopMenuList/Index/text()", namespaceManager).Item(i).Value
                    panelTopMenu.SelectFunction = node.SelectNodes("//PanelTopMenuList/SelectFunction/text()", namespaceManager).Item(i).Value
                    If panelTopMenu.SelectFunction.Equals("OpenapiAppGroup") Then
                        ' The Index text becomes an XPath position, counted from 1 among sibling
                        ' PanelTopMenuList elements. Example: Index 3 builds
                        ' //PanelTopMenuList[3]/OpenapiAppGroupId/text(), which reads the third
                        ' sibling, so the current element is used only when Index values run 1, 2,
                        ' 3 in document order. An Index with no matching position, or a target
                        ' without OpenapiAppGroupId, gives Nothing, .Value throws, and the
                        ' function returns False.
                        panelTopMenu.OpenapiAppGroupId = node.SelectSingleNode(String.Format("//PanelTopMenuList[{0}]/OpenapiAppGroupId/text()", panelTopMenu.Index)).Value
                    End If
                    PanelTopMenuList.Add(panelTopMenu)
                    i += 1
                Next
                Return True

            Catch ex As Exception
                nodes = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Builds a new COpenapiApplicationEntryList from the OpenapiApplicationEntry elements,
        ''' pairing the i-th element with the i-th Index and Name texts in the document. The same
        ''' document-wide pairing and Nothing rules as SetOpenapiAppList apply.
        ''' </summary>
        Public Shared Function SetOpenapiApplicationEntryList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiApplicationEntryList As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim i As Integer

            i = 0
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim openapiApplicationEntry As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntry
            nodes = xmlDoc.SelectNodes("//OpenapiApplicationEntry")
            Try
                nodes = xmlDoc.SelectNodes("//OpenapiApplicationEntry")
                If nodes Is Nothing Then
                    Return False
                End If

                OpenapiApplicationEntryList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList()
                For Each node In nodes
                    openapiApplicationEntry = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntry()
                    openapiApplicationEntry.Index = node.SelectNodes("//OpenapiApplicationEntry/Index/text()", namespaceManager).Item(i).Value
                    openapiApplicationEntry.Name = node.SelectNodes("//OpenapiApplicationEntry/Name/text()", namespaceManager).Item(i).Value
                    OpenapiApplicationEntryList.Add(openapiApplicationEntry)
                    i += 1
                Next
                Return True

            Catch ex As Exception
                nodes = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Copies KeyMode and the device name and address from the System section into the caller's
        ''' existing object rather than building a new one. Each child is optional, and a missing
        ''' one leaves that field's earlier value in place. SystemPermanentSetting and its
        ''' DeviceNameAddrSetting must already exist; if either is Nothing, the assignment throws
        ''' and the function returns False after any earlier fields were written.
        ''' </summary>
        Public Shared Function SetSystemSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As DataObjectV54.Device.AdminSetting.Permanent.CSystemPermanentSetting) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim nodes As XmlNode

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            nodes = xmlDoc.SelectSingleNode("//System")

            Try
                nodes = xmlDoc.SelectSingleNode("//System")
                If nodes Is Nothing Then
                    Return False
                End If

                ' These absolute paths take the first match in document order, which can come from
                ' a later System element when the first one lacks that child.
                nodes = xmlDoc.SelectSingleNode("//System/KeyMode/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.KeyMode = nodes.Value
                End If

                nodes = xmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Address = nodes.Value
                End If

                nodes = xmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Name = nodes.Value
                End If

                Return True

            Catch ex As Exception
                nodes = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fills the caller's CUbiquitousPrintSetting from the UbiquitousPrint section. Storage and
        ''' client options are copied when present, and the machine list is rebuilt from scratch.
        ''' StorageFuncSetting, DocDeleteTime, ClientFuncSetting and GroupSetting must already exist
        ''' on the object, since the code assigns into them without creating them.
        ''' </summary>
        Public Shared Function SetUbiquitousPrintSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UbiquitousPrintSetting As DataObjectV54.Device.AdminSetting.Permanent.CUbiquitousPrintSetting) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim i As Integer

            i = 0
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            node = xmlDoc.SelectSingleNode("//UbiquitousPrint")

            Try
                Dim MachineSetting As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CMachineSetting
                node = xmlDoc.SelectSingleNode("//UbiquitousPrint")
                If node Is Nothing Then
                    Return False
                End If

                ' Each option is copied only when its text node exists, so a message that carries
                ' only some options updates only those fields.
                node = xmlDoc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/Enable/text()")
                If Not node Is Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.Enable = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DeleteAfterPrint/text()")
                If Not node Is Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DeleteAfterPrint = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/Time/text()")
                If Not node Is Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.Time = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/AnyValue/text()")
                If Not node Is Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.AnyValue = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Enable/text()")
                If Not node Is Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Enable = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Protocol/text()")
                If Not node Is Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Protocol = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/ConnectionTimeout/text()")
                If Not node Is Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.ConnectionTimeout = node.Value
                End If

                UbiquitousPrintSetting.GroupSetting.MachineSettingList = Nothing
                ' The machine collection is always replaced, so after True it holds exactly this
                ' message's Machine elements; with none, it is left empty.
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CMachineSettingCollection()
                ' This path is absolute, so machines are gathered from every
                ' UbiquitousPrint/GroupSetting/MachineList in the document, in document order.
                nodes = xmlDoc.SelectNodes("//UbiquitousPrint/GroupSetting/MachineList/Machine")
                If Not nodes Is Nothing Then
                    For Each machineNode As XmlNode In nodes
                        MachineSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CMachineSetting()
                        ' The Index is read from this Machine's own element. A Machine without one
                        ' keeps its Index unset.
                        node = machineNode.SelectSingleNode("Index/text()", namespaceManager)
                        If Not node Is Nothing Then
                            MachineSetting.Index = node.Value
                        End If

                        ' ".//Address" reaches Address at any depth under this machine, so a
                        ' nested Address would also be matched.
                        node = machineNode.SelectSingleNode(".//Address/text()", namespaceManager)
                        If Not node Is Nothing Then
                            MachineSetting.Address = node.Value
                        End If
                        ' Every Machine element adds one entry, even when both its Index and its
                        ' Address are missing.
                        UbiquitousPrintSetting.GroupSetting.MachineSettingList.Add(MachineSetting)
                        i += 1
                    Next
                    i = 0
                End If

                Return True

            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Copies date, time, second time zone and summer time values from the DateTime section
        ''' into the caller's CDateTimeSetting. Every child is optional, and a missing one keeps the
        ''' prior value. ComDateTime, its TimeZone2 and SummerTime must already exist, or the
        ''' assignment throws and the function returns False partway through.
        ''' </summary>
        Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As DataObjectV54.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim nodes As XmlNode

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            nodes = xmlDoc.SelectSingleNode("//DateTime")

            Try
                nodes = xmlDoc.SelectSingleNode("//DateTime")
                If nodes Is Nothing Then
                    Return False
                End If

                nodes = xmlDoc.SelectSingleNode("//DateTime/Time/Year/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Year = nodes.Value
                End If

                nodes = xmlDoc.SelectSingleNode("//DateTime/Time/Month/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Month = nodes.Value
                End If

                nodes = xmlDoc.SelectSingleNode("//DateTime/Time/Day/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Day = nodes.Value
                End If

                nodes = xmlDoc.SelectSingleNode("//DateTime/Time/Hour/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Hour = nodes.Value
                End If

                nodes = xmlDoc.SelectSingleNode("//DateTime/Time/Minute/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Minute = nodes.Value
                End If

                nodes = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Enable = nodes.Value
                End If

                nodes = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = nodes.Value
                End If

                nodes = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Hour = nodes.Value
                End If

                nodes = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Minute = nodes.Value
                End If

                ' SummerTime sits directly under DateTime, beside Time rather than inside it, so
                ' these paths leave out the Time step.
                nodes = xmlDoc.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.SummerTime.Enable = nodes.Value
                End If

                nodes = xmlDoc.SelectSingleNode("//DateTime/SummerTime/Value/text()")
                If Not nodes Is Nothing Then
                    SystemPermanentSetting.SummerTime.Value = nodes.Value
                End If

                Return True

            Catch ex As Exception
                nodes = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Copies lock flags and the protected copy program list from the OperationLevel section
        ''' into the caller's COperationLevel. Eight flags are read without a Nothing check, so each
        ''' is required: if one is absent, .Value throws and the function returns False with the
        ''' flags before it already written. FromAddressLock2 and ChangeSynchronizedTrack are
        ''' optional and keep their earlier value when absent.
        ''' </summary>
        Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OperationLevel As DataObjectV54.Device.AdminSetting.Permanent.COperationLevel) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim namespaceManager As XmlNamespaceManager
            Dim ProtectCopyProgram As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram
            Dim nodes As XmlNodeList
            Dim node As XmlNode

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            namespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            node = xmlDoc.SelectSingleNode("//OperationLevel")

            Try
                node = xmlDoc.SelectSingleNode("//OperationLevel")
                If node Is Nothing Then
                    Return False
                End If
                OperationLevel.AddressLock = xmlDoc.SelectSingleNode("//OperationLevel/AddressLock/text()", namespaceManager).Value
                OperationLevel.DeleteJobLock = xmlDoc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", namespaceManager).Value
                OperationLevel.DirectEditAddressLock2 = xmlDoc.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", namespaceManager).Value
                node = xmlDoc.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", namespaceManager)
                If Not node Is Nothing Then
                    OperationLevel.FromAddressLock2 = node.Value
                End If
                OperationLevel.MagnificationLock = xmlDoc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", namespaceManager).Value
                OperationLevel.OverlayLock = xmlDoc.SelectSingleNode("//OperationLevel/OverlayLock/text()", namespaceManager).Value
                OperationLevel.PriorityJobChangeLock = xmlDoc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", namespaceManager).Value
                OperationLevel.AuthDataRegisterLock = xmlDoc.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", namespaceManager).Value
                OperationLevel.ProgramFunctionByUser = xmlDoc.SelectSingleNode("//OperationLevel/ProgramFunctionByUser/text()", namespaceManager).Value
                node = xmlDoc.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", namespaceManager)
                If Not node Is Nothing Then
                    OperationLevel.ChangeSynchronizedTrack = node.Value
                End If

                ' The collection is replaced before the loop, so an empty match leaves an empty
                ' collection. Each ProtectCopyProgram is read through relative paths and must
                ' contain both KeyNo and Lock; otherwise .Value throws and the function returns
                ' False with the list only partly built.
                nodes = xmlDoc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")
                OperationLevel.ProtectCopyProgramList = Nothing
                OperationLevel.ProtectCopyProgramList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection()
                For Each programNode As XmlNode In nodes
                    ProtectCopyProgram = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram()
                    ProtectCopyProgram.KeyNo = programNode.SelectSingleNode("KeyNo/text()", namespaceManager).Value
                    ProtectCopyProgram.Lock = programNode.SelectSingleNode("Lock/text()", namespaceManager).Value
                    OperationLevel.ProtectCopyProgramList.Add(ProtectCopyProgram)
                Next
                Return True

            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds the hard disk and RAM lists of the caller's CStorageInf from the Storage
        ''' section. Both loops pair the i-th HardDisk or Ram element with the i-th matching text
        ''' from a document-wide list. The hard disk list is stored on StorageInf itself and the RAM
        ''' list on StorageInf.Storage, which must already exist.
        ''' </summary>
        Public Shared Function SetStorageInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StorageInf As DataObjectV54.Device.AdminInfo.CStorageInf) As Boolean
            Dim xmlDoc As New XmlDocument()
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim HardDisk As DataObjectV54.Device.AdminInfo.Storage.CHardDisk
            Dim Ram As DataObjectV54.Device.AdminInfo.Storage.CRam
            Try
                node = xmlDoc.SelectSingleNode("//Storage")
                ' Without a Storage element the function returns False before touching either
                ' list, so the caller's lists stay as they were.
                If node Is Nothing Then
                    Return False
                End If
                Dim i As Integer = 0
                StorageInf.HardDiskList = Nothing
                StorageInf.HardDiskList = New DataObjectV54.Device.AdminInfo.Storage.CHardDiskList()
                nodes = xmlDoc.SelectNodes("//Storage/HardDiskList/HardDisk")
                For Each node In nodes
                    HardDisk = New DataObjectV54.Device.AdminInfo.Storage.CHardDisk()
                    ' //HardDisk/Name matches a Name under any HardDisk in the document, not only
                    ' under Storage/HardDiskList, so any such element is counted in the pairing.
                    HardDisk.Name = node.SelectNodes("//HardDisk/Name/text()", namespaceManager).Item(i).Value
                    HardDisk.Size = node.SelectNodes("//HardDisk/Size/text()", namespaceManager).Item(i).Value
                    HardDisk.Used = node.SelectNodes("//HardDisk/Used/text()", namespaceManager).Item(i).Value
                    StorageInf.HardDiskList.Add(HardDisk)
                    i += 1
                Next
                ' The counter must restart at 0 because the RAM text lists are indexed from their
                ' own first match. Example: after two disks i is 2, and without the reset the
                ' first Ram would read Item(2).
                i = 0
                StorageInf.Storage.RamList = Nothing
                StorageInf.Storage.RamList = New DataObjectV54.Device.AdminInfo.Storage.CRamList()
                nodes = xmlDoc.SelectNodes("//Storage/RamList/Ram")
                For Each node In nodes
                    Ram = New DataObjectV54.Device.AdminInfo.Storage.CRam()
                    ' Ram//Size accepts a Size at any depth below a Ram, and matches are still
                    ' counted across all Ram elements, so a Ram holding two Size elements would
                    ' take two positions.
                    Ram.Size = node.SelectNodes("//RamList/Ram//Size/text()", namespaceManager).Item(i).Value
                    Ram.StorageType = node.SelectNodes("//RamList/Ram//StorageType/text()", namespaceManager).Item(i).Value
                    Ram.Used = node.SelectNodes("//RamList/Ram//Used/text()", namespaceManager).Item(i).Value
                    StorageInf.Storage.RamList.Add(Ram)
                    i += 1
                Next

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

    End Class

End Namespace
