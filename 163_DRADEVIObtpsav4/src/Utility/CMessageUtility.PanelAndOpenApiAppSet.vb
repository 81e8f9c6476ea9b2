' Reads admin-setting XML messages into permanent setting objects: admin contact data, panel
' display and reset options with soft keys, Open API app, group, group-affiliation, top-menu and
' entry lists, system data and ubiquitous print settings. It also turns icon files into Base64
' text. Each shared function parses its own message string, then fills or replaces the object the
' caller passes ByRef, and returns True when it gets through. The functions keep no state between
' calls. Most list readers match values to entries by their position in the whole document. The
' group-affiliation and machine readers instead read the children of each element.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports System.Xml
Imports DRADEVIO.bt.Log
Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Copies Address, InternalTelephone and Name into the Admin object the caller passes, and an
    ''' absent child leaves that property as it was. The function returns False when no Admin
    ''' element exists. It also returns False when anything in the Try throws, because the Catch
    ''' ends the function without a Return, and a Boolean function then yields its default False.
    ''' </summary>
    Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Admin As DataObjectV71.Device.AdminSetting.Permanent.CAdmin) As Boolean
        Dim document As New XmlDocument
        ' LoadXml runs before the Try, so a message that is not well-formed XML throws to the
        ' caller instead of producing False; the same holds in every function below.
        document.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(document.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Try
            ' //Admin matches an Admin element at any depth, so it need not be the root; the
            ' queries below also search the whole document and take the first match in document
            ' order.
            Dim node As XmlNode = document.SelectSingleNode("//Admin")
            If node Is Nothing Then
                Return False
            End If

            node = document.SelectSingleNode("//Admin/Address")
            If node IsNot Nothing Then
                ' SelectSingleNode on text() returns Nothing for an element with no text, such as
                ' an empty Address, and that Nothing is handed to isNullStr just like a found text
                ' node.
                Admin.Address = isNullStr(document.SelectSingleNode("//Admin/Address/text()", nsmgr))
            End If

            node = document.SelectSingleNode("//InternalTelephone")
            If node IsNot Nothing Then
                Admin.InternalTelephone = isNullStr(document.SelectSingleNode("//Admin/InternalTelephone/text()", nsmgr))
            End If

            node = document.SelectSingleNode("//Admin/Name")
            If node IsNot Nothing Then
                Admin.Name = isNullStr(document.SelectSingleNode("//Admin/Name/text()", nsmgr))
            End If

            ' True is returned whenever an Admin element exists and nothing threw, even if none of
            ' the three children were present.
            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Fills the Panel object in place from the first Panel element and from SoftKeySetting
    ''' elements anywhere in the message. Steps run in order and assignments made before a failure
    ''' are kept. A throw halfway therefore leaves Panel partly updated while the function returns
    ''' False, because the Catch ends without a Return.
    ''' </summary>
    Public Shared Function SetPanelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Panel As DataObjectV71.Device.AdminSetting.Permanent.CPanel) As Boolean
        Dim document As New XmlDocument
        document.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(document.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = document.SelectSingleNode("//Panel")
        Try
            node = document.SelectSingleNode("//Panel")
            If node Is Nothing Then
                Return False
            End If

            ' Optional values follow this pattern: query the text() node and assign only when it
            ' is present, so an absent or empty element keeps the current property value.
            node = document.SelectSingleNode("//Panel/AdfReset/text()")
            If node IsNot Nothing Then
                Panel.AdfReset = node.Value
            End If

            ' These five values are read without a Nothing check, and so are the Enable/Time pairs
            ' below. A missing or empty element makes SelectSingleNode return Nothing, and .Value
            ' then throws NullReferenceException. The Catch turns that into False after AdfReset
            ' may already have been set.
            Panel.AutoClearByUser = document.SelectSingleNode("//Panel/AutoClearByUser/text()", nsmgr).Value
            Panel.CopyDisplay = document.SelectSingleNode("//Panel/CopyDisplay/text()", nsmgr).Value
            Panel.JobDisplay = document.SelectSingleNode("//Panel/JobDisplay/text()", nsmgr).Value
            Panel.Language = document.SelectSingleNode("//Panel/Language/text()", nsmgr).Value
            Panel.Unit = document.SelectSingleNode("//Panel/Unit/text()", nsmgr).Value

            ' Each AutoReset group is optional as a whole. Once its element is present, both
            ' Enable and Time must carry text, or the read fails as described above.
            node = document.SelectSingleNode("//Panel/AutoReset/Copy")
            If node IsNot Nothing Then
                Panel.AutoReset.CopyInfo.Enable = document.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", nsmgr).Value
                Panel.AutoReset.CopyInfo.Time = document.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", nsmgr).Value
            End If

            node = document.SelectSingleNode("//Panel/AutoReset/Box")
            If node IsNot Nothing Then
                Panel.AutoReset.Box.Enable = document.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", nsmgr).Value
                Panel.AutoReset.Box.Time = document.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", nsmgr).Value
            End If

            node = document.SelectSingleNode("//Panel/AutoReset/Fax")
            If node IsNot Nothing Then
                Panel.AutoReset.Fax.Enable = document.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", nsmgr).Value
                Panel.AutoReset.Fax.Time = document.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", nsmgr).Value
            End If

            node = document.SelectSingleNode("//Panel/AutoReset/Scan")
            If node IsNot Nothing Then
                Panel.AutoReset.Scan.Enable = document.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", nsmgr).Value
                Panel.AutoReset.Scan.Time = document.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", nsmgr).Value
            End If

            ' FaxDisplay and the groups after it are optional at both levels: the parent element
            ' gates the block and each child is assigned only when it has text.
            node = document.SelectSingleNode("//Panel/FaxDisplay")
            If node IsNot Nothing Then
                node = document.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                If node IsNot Nothing Then
                    Panel.FaxDisplay.AddressType = node.Value
                End If

                node = document.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                If node IsNot Nothing Then
                    Panel.FaxDisplay.AutoChangeReceiveDisplay = node.Value
                End If

                node = document.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                If node IsNot Nothing Then
                    Panel.FaxDisplay.AutoChangeSendDisplay = node.Value
                End If

                node = document.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                If node IsNot Nothing Then
                    Panel.FaxDisplay.Display = node.Value
                End If

                node = document.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                If node IsNot Nothing Then
                    Panel.FaxDisplay.Page = node.Value
                End If

                node = document.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                If node IsNot Nothing Then
                    Panel.FaxDisplay.SearchKey = node.Value
                End If

                node = document.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                If node IsNot Nothing Then
                    Panel.FaxDisplay.WellUse = node.Value
                End If
            End If

            node = document.SelectSingleNode("//Panel/InitialMode")
            If node IsNot Nothing Then
                node = document.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                If node IsNot Nothing Then
                    Panel.InitialMode.CopyInfo = node.Value
                End If

                node = document.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                If node IsNot Nothing Then
                    Panel.InitialMode.Fax = node.Value
                End If

                node = document.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                If node IsNot Nothing Then
                    Panel.InitialMode.Scan = node.Value
                End If
            End If

            node = document.SelectSingleNode("//Panel/NextJobReset")
            If node IsNot Nothing Then
                node = document.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                If node IsNot Nothing Then
                    Panel.NextJobReset.Direction = node.Value
                End If

                node = document.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                If node IsNot Nothing Then
                    Panel.NextJobReset.Send = node.Value
                End If

                node = document.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                If node IsNot Nothing Then
                    Panel.NextJobReset.Staple = node.Value
                End If
            End If

            node = document.SelectSingleNode("//Panel/ScanDisplay")
            If node IsNot Nothing Then
                node = document.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                If node IsNot Nothing Then
                    Panel.ScanDisplay.AddressTypeDisplay = node.Value
                End If

                node = document.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                If node IsNot Nothing Then
                    Panel.ScanDisplay.Display = node.Value
                End If

                node = document.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                If node IsNot Nothing Then
                    Panel.ScanDisplay.Page = node.Value
                End If

                node = document.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                If node IsNot Nothing Then
                    Panel.ScanDisplay.SearchKey = node.Value
                End If

                node = document.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                If node IsNot Nothing Then
                    Panel.ScanDisplay.WellUse = node.Value
                End If
            End If

            node = document.SelectSingleNode("//Panel/SystemAutoReset")
            If node IsNot Nothing Then
                node = document.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                If node IsNot Nothing Then
                    Panel.SystemAutoReset.DefaultInfo = node.Value
                End If

                node = document.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                If node IsNot Nothing Then
                    Panel.SystemAutoReset.Enable = node.Value
                End If

                node = document.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                If node IsNot Nothing Then
                    Panel.SystemAutoReset.Time = node.Value
                End If
            End If

            'SoftKey
            node = document.SelectSingleNode("//SoftKeySetting/SlideMenu/text()")
            ' The SoftKeySetting paths do not start under Panel, so a SoftKeySetting element
            ' anywhere in the message is used. If Panel.SoftKeySetting is Nothing, any of these
            ' assignments throws and the result is False.
            If node IsNot Nothing Then
                Panel.SoftKeySetting.SlideMenu = node.Value
            End If

            node = document.SelectSingleNode("//SoftKeySetting/Tenkey/text()")
            If node IsNot Nothing Then
                Panel.SoftKeySetting.Tenkey = node.Value
            End If

            node = document.SelectSingleNode("//SoftKeySetting/ZoomDisplay/text()")
            If node IsNot Nothing Then
                Panel.SoftKeySetting.ZoomDisplay = node.Value
            End If

            node = document.SelectSingleNode("//SoftKeySetting/SlideMenuTheme/text()")
            If node IsNot Nothing Then
                Panel.SoftKeySetting.SlideMenuTheme = node.Value
            End If

            'SoftkeyList
            Dim softkeyList As XmlNodeList = document.SelectNodes("//SoftKeySetting/SoftkeyList/Softkey")

            ' The four scalar values were just written into the current SoftKeySetting. Here that
            ' object is swapped for a new one and only those four are copied across. The soft key
            ' list is therefore built from the Softkey elements below instead of being appended to
            ' the list the old object held.
            If Not softkeyList Is Nothing Then
                Dim oldSoftKeySetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting = Panel.SoftKeySetting
                Panel.SoftKeySetting = Nothing
                Panel.SoftKeySetting = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting()
                ' The old object can be Nothing only when none of the four scalar elements above
                ' existed, since writing to a Nothing object would already have thrown.
                If oldSoftKeySetting IsNot Nothing Then
                    Panel.SoftKeySetting.SlideMenu = oldSoftKeySetting.SlideMenu
                    Panel.SoftKeySetting.Tenkey = oldSoftKeySetting.Tenkey
                    Panel.SoftKeySetting.ZoomDisplay = oldSoftKeySetting.ZoomDisplay
                    Panel.SoftKeySetting.SlideMenuTheme = oldSoftKeySetting.SlideMenuTheme
                End If

                ' For Each casts every node to XmlElement; the query selects only Softkey
                ' elements, so the cast holds.
                For Each softkey As XmlElement In softkeyList
                    If Not softkey Is Nothing Then

                        Dim s As New CSoftKey
                        ' Key and Index are required. If either child is missing, SelectSingleNode
                        ' returns Nothing and InnerText throws. The whole read then ends in False
                        ' with the soft key list partly built.
                        s.Key = softkey.SelectSingleNode("Key").InnerText

                        ' Only a soft key whose Key equals OpenapiAppliAndIws reads ApplicationId,
                        ' and even then the child is optional; other keys leave ApplicationId at
                        ' its initial value.
                        If s.Key = "OpenapiAppliAndIws" Then
                            Dim ApplicationId As XmlNode = softkey.SelectSingleNode("ApplicationId")
                            If Not ApplicationId Is Nothing Then
                                s.ApplicationId = ApplicationId.InnerText
                            End If
                        End If

                        s.Index = softkey.SelectSingleNode("Index").InnerText

                        Panel.SoftKeySetting.SoftkeyList.Add(s.Copy)

                    End If
                Next
            End If

            Return True
        Catch ex As Exception
            node = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Replaces the caller's OpenapiAppList with a new list holding one COpenapiApp per
    ''' OpenapiAppList element. The paths start with //, so they ignore the current node and search
    ''' the whole document, and the i-th IconRegistration and AppListName text nodes go to the i-th
    ''' entry. Example: with two entries named A and B, pass 0 takes A and pass 1 takes B. If the
    ''' first lacked AppListName, pass 0 would take B and pass 1 would find no item.
    ''' </summary>
    Public Shared Function SetOpenapiAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppList As DataObjectV71.Device.AdminSetting.Permanent.COpenapiAppList) As Boolean
        Dim document As New XmlDocument
        Dim nodes As XmlNodeList
        Dim nsr As XmlNamespaceManager
        Dim app As COpenapiApp

        Dim i As Integer = 0

        document.LoadXml(xmlMessage)
        nsr = New XmlNamespaceManager(document.NameTable)
        nsr.AddNamespace("m", MessageNamespace)
        Try
            nodes = document.SelectNodes("//OpenapiAppList")
            If nodes Is Nothing Then
                Return False
            End If
            ' The new list is assigned before the loop. On a failure the caller's variable already
            ' holds a list with only the entries read so far, while the function returns False.
            OpenapiAppList = New DataObjectV71.Device.AdminSetting.Permanent.COpenapiAppList()
            For Each node As XmlNode In nodes
                app = New COpenapiApp()
                ' XmlNodeList.Item returns Nothing for an index past the end. Fewer text nodes
                ' than entries therefore makes .Value throw, and the read ends in False.
                app.IconRegistration = node.SelectNodes("//OpenapiAppList/IconRegistration/text()", nsr).Item(i).Value
                app.AppListName = node.SelectNodes("//OpenapiAppList/AppListName/text()", nsr).Item(i).Value
                OpenapiAppList.Add(app)
                ' i counts entries processed and is the position shared by every child list
                ' queried in the loop.
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            nodes = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the icon file named by fileName, stores it Base64-encoded in OpenapiApp.IconData and
    ''' deletes the file in every outcome. The message is parsed before the Try, so a malformed
    ''' message throws before the file is opened or deleted.
    ''' </summary>
    Public Shared Function SetOpenapiIconData_App(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiApp As COpenapiApp) As Boolean
        Dim document As New XmlDocument()
        Dim stream As System.IO.FileStream = Nothing
        Dim buf As Byte()
        ' The read and the encoded size are both fixed at this many bytes, whatever the file's
        ' length.
        Dim len As Integer = 15414

        document.LoadXml(xmlMessage)
        Dim nsr As New XmlNamespaceManager(document.NameTable)
        nsr.AddNamespace("m", MessageNamespace)
        Try
            ' FileMode.Open throws when the file does not exist, which leads to the Catch and
            ' False; the Finally still runs.
            stream = New System.IO.FileStream(fileName, IO.FileMode.Open)
            ' VB array bounds are inclusive, so buf(len - 1) gives indexes 0 to 15413, which is
            ' 15414 bytes.
            ReDim buf(len - 1)
            ' Read fills at most 15414 bytes and its returned count is not checked. A shorter file
            ' leaves the rest of the buffer zero, and a longer file is cut off, because the whole
            ' buffer is encoded either way.
            stream.Read(buf, 0, len)
            ' 15414 bytes make 5138 groups of three, so the Base64 text is 5138 × 4 = 20552
            ' characters with no padding.
            OpenapiApp.IconData = Convert.ToBase64String(buf)
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Finally runs after Return True as well as after the Catch, so the stream is closed
            ' and the file deleted whether or not the read worked. Closing first matters, since
            ' deleting a file still held open can fail.
            If stream IsNot Nothing Then
                stream.Close()
            End If
            stream = Nothing
            'Derectly delete
            If System.IO.File.Exists(fileName) Then
                System.IO.File.Delete(fileName)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Uses the same position pairing as SetOpenapiAppList, over OpenapiAppGroup elements with four
    ''' children, and also replaces the caller's list before the loop. Index, IconRegistration,
    ''' Enable and GroupName must each have text in every group. Otherwise later groups pick up the
    ''' wrong values, and the last group fails with False.
    ''' </summary>
    Public Shared Function SetOpenapiAppGroupList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppGroupList As DataObjectV71.Device.AdminSetting.Permanent.COpenapiAppGroupList) As Boolean
        Dim document As New XmlDocument
        Dim nodes As XmlNodeList
        Dim nsr As XmlNamespaceManager
        Dim group As COpenapiAppGroup

        Dim i As Integer = 0

        document.LoadXml(xmlMessage)
        nsr = New XmlNamespaceManager(document.NameTable)
        nsr.AddNamespace("m", MessageNamespace)
        Try
            nodes = document.SelectNodes("//OpenapiAppGroup")
            If nodes Is Nothing Then
                Return False
            End If
            OpenapiAppGroupList = New DataObjectV71.Device.AdminSetting.Permanent.COpenapiAppGroupList()
            For Each node As XmlNode In nodes
                group = New COpenapiAppGroup()
                group.Index = node.SelectNodes("//OpenapiAppGroup/Index/text()", nsr).Item(i).Value
                group.IconRegistration = node.SelectNodes("//OpenapiAppGroup/IconRegistration/text()", nsr).Item(i).Value
                group.Enable = node.SelectNodes("//OpenapiAppGroup/Enable/text()", nsr).Item(i).Value
                group.GroupName = node.SelectNodes("//OpenapiAppGroup/GroupName/text()", nsr).Item(i).Value
                OpenapiAppGroupList.Add(group)
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            nodes = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Handles the file like SetOpenapiIconData_App does, with the same 15414-byte buffer, for a
    ''' group icon. Here the Catch has no Return, so a failure yields the default False.
    ''' </summary>
    Public Shared Function SetOpenapiIconData_Group(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiAppGroup As COpenapiAppGroup) As Boolean
        Dim document As New XmlDocument
        Dim stream As System.IO.FileStream = Nothing
        Dim buf As Byte()
        Dim len As Integer = 15414

        document.LoadXml(xmlMessage)
        Dim nsr As New XmlNamespaceManager(document.NameTable)
        nsr.AddNamespace("m", MessageNamespace)
        Try
            stream = New System.IO.FileStream(fileName, IO.FileMode.Open)
            ReDim buf(len - 1)
            stream.Read(buf, 0, len)
            OpenapiAppGroup.IconData = Convert.ToBase64String(buf)
            Return True
        Catch ex As Exception
        Finally
            ' The stream is closed before the delete, as in the app version, and the file is
            ' removed even after a successful read.
            If stream IsNot Nothing Then
                stream.Close()
            End If
            stream = Nothing
            'Derectly delete
            If System.IO.File.Exists(fileName) Then
                System.IO.File.Delete(fileName)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds a new list with one entry per GroupAffiliationApp element anywhere in the message and
    ''' assigns it to the caller's variable before the loop. Unlike the readers that match by
    ''' position, this one queries children relative to each element. Entries cannot take one
    ''' another's values when a child is missing.
    ''' </summary>
    Public Shared Function SetGroupAffiliationAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAffiliationAppList As DataObjectV71.Device.AdminSetting.Permanent.CGroupAffiliationAppList) As Boolean
        Dim document As New XmlDocument
        Dim nodes As XmlNodeList
        Dim nsr As XmlNamespaceManager
        Dim group As CGroupAffiliationApp

        Dim i As Integer = 0

        document.LoadXml(xmlMessage)
        nsr = New XmlNamespaceManager(document.NameTable)
        nsr.AddNamespace("m", MessageNamespace)
        Try
            nodes = document.SelectNodes("//GroupAffiliationApp")
            If nodes Is Nothing Then
                Return False
            End If
            GroupAffiliationAppList = New CGroupAffiliationAppList()
            For Each node As XmlNode In nodes
                group = New CGroupAffiliationApp
                ' Each child is read from this GroupAffiliationApp; a missing or empty one leaves the
                ' field at the value it got from New.
                If Not node.SelectSingleNode("AppId/text()", nsr) Is Nothing Then
                    group.AppId = node.SelectSingleNode("AppId/text()", nsr).Value
                End If
                If Not node.SelectSingleNode("AppName/text()", nsr) Is Nothing Then
                    group.AppName = node.SelectSingleNode("AppName/text()", nsr).Value
                End If
                If Not node.SelectSingleNode("AppGroupIndex/text()", nsr) Is Nothing Then
                    group.AppGroupIndex = node.SelectSingleNode("AppGroupIndex/text()", nsr).Value
                End If
                GroupAffiliationAppList.Add(group)
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            nodes = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a new CPanelTopMenuList from the PanelTopMenuList elements. It pairs the i-th Index
    ''' and SelectFunction text nodes in the document with the i-th entry, as SetOpenapiAppList
    ''' does, and a missing child shifts later entries.
    ''' </summary>
    Public Shared Function SetPanelTopMenu(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef PanelTopMenuList As DataObjectV71.Device.AdminSetting.Permanent.CPanelTopMenuList) As Boolean
        Dim document As New XmlDocument
        Dim nodes As XmlNodeList
        Dim nsr As XmlNamespaceManager
        Dim panel As CPanelTopMenu

        Dim i As Integer = 0

        document.LoadXml(xmlMessage)
        nsr = New XmlNamespaceManager(document.NameTable)
        nsr.AddNamespace("m", MessageNamespace)
        Try
            nodes = document.SelectNodes("//PanelTopMenuList")
            If nodes Is Nothing Then
                Return False
            End If
            PanelTopMenuList = New CPanelTopMenuList()
            For Each node As XmlNode In nodes
                panel = New CPanelTopMenu()
                panel.Index = node.SelectNodes("//PanelTopMenuList/Index/text()", nsr).Item(i).Value
                panel.SelectFunction = node.SelectNodes("//PanelTopMenuList/SelectFunction/text()", nsr).Item(i).Value
                If panel.SelectFunction.Equals("OpenapiAppGroup") Then
                    ' The Index text is used as an XPath position, which counts from 1 among
                    ' siblings. Example: Index 2 builds
                    ' //PanelTopMenuList[2]/OpenapiAppGroupId/text() and reads the second
                    ' PanelTopMenuList under its parent. Index 0 matches nothing, .Value throws on
                    ' Nothing, and the result is False. The value comes from the intended element
                    ' only when Index equals its position.
                    panel.OpenapiAppGroupId = node.SelectSingleNode(String.Format("//PanelTopMenuList[{0}]/OpenapiAppGroupId/text()", panel.Index)).Value
                End If
                PanelTopMenuList.Add(panel)
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            nodes = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a new entry list from OpenapiApplicationEntry elements, giving the i-th entry the
    ''' i-th Index and Name text nodes in the document. A missing Name or Index shifts later
    ''' entries, and the read ends in False once the text nodes run out.
    ''' </summary>
    Public Shared Function SetOpenapiApplicationEntryList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiApplicationEntryList As COpenapiApplicationEntryList) As Boolean
        Dim document As New XmlDocument
        Dim nodes As XmlNodeList
        Dim nsr As XmlNamespaceManager
        Dim app As COpenapiApplicationEntry

        Dim i As Integer = 0

        document.LoadXml(xmlMessage)
        nsr = New XmlNamespaceManager(document.NameTable)
        nsr.AddNamespace("m", MessageNamespace)
        nodes = document.SelectNodes("//OpenapiApplicationEntry")
        Try
            nodes = document.SelectNodes("//OpenapiApplicationEntry")
            If nodes Is Nothing Then
                Return False
            End If
            OpenapiApplicationEntryList = New COpenapiApplicationEntryList()
            For Each node As XmlNode In nodes
                app = New COpenapiApplicationEntry()
                app.Index = node.SelectNodes("//OpenapiApplicationEntry/Index/text()", nsr).Item(i).Value
                app.Name = node.SelectNodes("//OpenapiApplicationEntry/Name/text()", nsr).Item(i).Value
                OpenapiApplicationEntryList.Add(app)
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            nodes = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Updates KeyMode and the device name and address of the caller's object in place, with every
    ''' child optional. It returns False when no System element exists or when a step throws.
    ''' </summary>
    Public Shared Function SetSystemSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As DataObjectV71.Device.AdminSetting.Permanent.CSystemPermanentSetting) As Boolean
        Dim document As New XmlDocument
        document.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(document.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = document.SelectSingleNode("//System")
        Try
            node = document.SelectSingleNode("//System")
            If node Is Nothing Then
                Return False
            End If

            node = document.SelectSingleNode("//System/KeyMode/text()")
            If node IsNot Nothing Then
                SystemPermanentSetting.KeyMode = node.Value
            End If

            node = document.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
            If node IsNot Nothing Then
                ' This assignment needs the nested DeviceNameAddrSetting object to exist. If it is
                ' Nothing, the assignment throws and the function returns False, with KeyMode
                ' possibly already set.
                SystemPermanentSetting.DeviceNameAddrSetting.Address = node.Value
            End If

            node = document.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
            If node IsNot Nothing Then
                SystemPermanentSetting.DeviceNameAddrSetting.Name = node.Value
            End If
            Return True
        Catch ex As Exception
            node = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Updates the storage and client settings in place, each only when its element has text, then
    ''' rebuilds the machine list of the group setting from the Machine elements.
    ''' </summary>
    Public Shared Function SetUbiquitousPrintSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UbiquitousPrintSetting As DataObjectV71.Device.AdminSetting.Permanent.CUbiquitousPrintSetting) As Boolean
        Dim document As New XmlDocument
        Dim node As XmlNode
        Dim nsmgr As XmlNamespaceManager
        Dim machines As XmlNodeList

        Dim machine As Parameter.CMachineSetting

        document.LoadXml(xmlMessage)
        nsmgr = New XmlNamespaceManager(document.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        node = document.SelectSingleNode("//UbiquitousPrint")
        Try
            node = document.SelectSingleNode("//UbiquitousPrint")
            If node Is Nothing Then
                Return False
            End If

            'START FuncSetting
            node = document.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/Enable/text()")
            If node IsNot Nothing Then
                UbiquitousPrintSetting.StorageFuncSetting.Enable = node.Value
            End If
            node = document.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DeleteAfterPrint/text()")
            If node IsNot Nothing Then
                UbiquitousPrintSetting.StorageFuncSetting.DeleteAfterPrint = node.Value
            End If
            node = document.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/Time/text()")
            If node IsNot Nothing Then
                UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.Time = node.Value
            End If

            node = document.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/AnyValue/text()")
            If node IsNot Nothing Then
                UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.AnyValue = node.Value
            End If

            node = document.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Enable/text()")
            If node IsNot Nothing Then
                UbiquitousPrintSetting.ClientFuncSetting.Enable = node.Value
            End If
            node = document.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Protocol/text()")
            If node IsNot Nothing Then
                UbiquitousPrintSetting.ClientFuncSetting.Protocol = node.Value
            End If
            node = document.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/ConnectionTimeout/text()")
            If node IsNot Nothing Then
                UbiquitousPrintSetting.ClientFuncSetting.ConnectionTimeout = node.Value
            End If

            'GroupSettin.MachineSetting
            UbiquitousPrintSetting.GroupSetting.MachineSettingList = Nothing
            ' The list is replaced before the Machine query, so earlier machines are dropped. A
            ' message with no MachineList leaves an empty collection.
            UbiquitousPrintSetting.GroupSetting.MachineSettingList = New Parameter.CMachineSettingCollection()

            machines = document.SelectNodes("//UbiquitousPrint/GroupSetting/MachineList/Machine")

            If machines IsNot Nothing Then
                For Each nodeMachine As XmlNode In machines
                    machine = New Parameter.CMachineSetting
                    ' Index/text() is relative to this Machine, so each machine reads its own
                    ' Index. A missing one leaves the field unset, and the machine is still added.
                    node = nodeMachine.SelectSingleNode("Index/text()", nsmgr)
                    If node IsNot Nothing Then
                        machine.Index = node.Value
                    End If

                    ' .//Address matches an Address at any depth below this Machine. A missing
                    ' value leaves the field unset instead of failing the read.
                    node = nodeMachine.SelectSingleNode(".//Address/text()", nsmgr)
                    If node IsNot Nothing Then
                        machine.Address = node.Value
                    End If

                    UbiquitousPrintSetting.GroupSetting.MachineSettingList.Add(machine)
                Next
            End If


            Return True
        Catch ex As Exception
            node = Nothing
        End Try
    End Function

End Class
End Namespace
