' Parses XML setting messages into the SDK's data objects: panel and soft-key settings, OpenAPI
' application and group lists, icon data, panel top-menu entries, application entries and system
' settings. Each Set function loads the message into its own XmlDocument with external resolution
' switched off and registers the given namespace under the prefix "m". It then runs XPath queries
' and writes the text it finds into the ByRef target. A function returns True once every read it
' attempts succeeds, and False when its root element is missing or a read throws; because
' exceptions inside the Try are swallowed, a False result can leave the target partly updated. The
' list readers put a freshly built list into the ByRef argument, while SetPanelSetting and
' SetSystemSetting write into objects the caller already holds. The two icon functions read their
' data from a file named by the caller instead of from the XML, encode it as base64 and delete
' that file afterwards.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports System.Xml

Namespace Utility
    Partial Public Class CMessageUtility

#Region "UIMessage"
        ''' <summary>
        ''' Copies the first Panel element's settings into an existing CPanel, so Panel and every
        ''' sub-object it writes to must already exist. Sub-objects include AutoReset.CopyInfo,
        ''' FaxDisplay and ApplicationKey, and SoftKeySetting when any of its four scalar values is
        ''' present. Returns False when no Panel element exists or any required value is missing.
        ''' </summary>
        Public Shared Function SetPanelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Panel As CPanel) As Boolean
            Dim blnRc As Boolean

            Dim xmlDoc As XmlDocument = New XmlDocument
            ' With the resolver set to Nothing, LoadXml does not fetch external DTDs or entities.
            ' LoadXml sits outside the Try, so malformed XML throws an XmlException to the caller
            ' instead of producing False.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNamespace As XmlNamespaceManager
            xmlNamespace = New XmlNamespaceManager(xmlDoc.NameTable)
            ' The queries below use unprefixed names, which in XPath 1.0 match only elements with
            ' no namespace URI. If Panel sits in a default namespace, the lookup finds nothing and
            ' the function returns False.
            xmlNamespace.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode
            Try
                ' "//Panel" matches a Panel at any depth. When a message holds several Panel
                ' elements, every single-node query below takes the first one in document order.
                xmlNode = xmlDoc.SelectSingleNode("//Panel")
                If xmlNode Is Nothing Then
                    blnRc = False
                    Exit Try
                End If
                ' These six values are required. Each chained .Value dereferences the text node
                ' without a check, so a missing or empty element throws a NullReferenceException.
                ' The Catch turns that into False, with the fields before it already written.
                Panel.AdfReset = xmlDoc.SelectSingleNode("//Panel/AdfReset/text()", xmlNamespace).Value
                Panel.AutoClearByUser = xmlDoc.SelectSingleNode("//Panel/AutoClearByUser/text()", xmlNamespace).Value
                Panel.CopyDisplay = xmlDoc.SelectSingleNode("//Panel/CopyDisplay/text()", xmlNamespace).Value
                Panel.JobDisplay = xmlDoc.SelectSingleNode("//Panel/JobDisplay/text()", xmlNamespace).Value
                Panel.Language = xmlDoc.SelectSingleNode("//Panel/Language/text()", xmlNamespace).Value
                Panel.Unit = xmlDoc.SelectSingleNode("//Panel/Unit/text()", xmlNamespace).Value

                ' Each AutoReset block (Copy, Box, Fax, Scan) is optional, but once it exists both
                ' Enable and Time must have text. For example, <Copy><Enable>1</Enable></Copy>
                ' sets Enable and then throws on Time.
                xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy")
                If (xmlNode IsNot Nothing) Then
                    Panel.AutoReset.CopyInfo.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", xmlNamespace).Value
                    Panel.AutoReset.CopyInfo.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", xmlNamespace).Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box")
                If (xmlNode IsNot Nothing) Then
                    Panel.AutoReset.Box.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", xmlNamespace).Value
                    Panel.AutoReset.Box.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", xmlNamespace).Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax")
                If (xmlNode IsNot Nothing) Then
                    Panel.AutoReset.Fax.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", xmlNamespace).Value
                    Panel.AutoReset.Fax.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", xmlNamespace).Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan")
                If (xmlNode IsNot Nothing) Then
                    Panel.AutoReset.Scan.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", xmlNamespace).Value
                    Panel.AutoReset.Scan.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", xmlNamespace).Value
                End If

                ' From here on, each child is tested before use. A missing or empty child leaves
                ' the property at whatever value Panel already held, and only the parent element
                ' decides whether a group is looked at at all.
                xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AddressType = xmlNode.Value
                    End If

                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeReceiveDisplay = xmlNode.Value
                    End If

                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeSendDisplay = xmlNode.Value
                    End If

                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.Display = xmlNode.Value
                    End If

                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.Page = xmlNode.Value
                    End If

                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.SearchKey = xmlNode.Value
                    End If

                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.WellUse = xmlNode.Value
                    End If
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                    If xmlNode IsNot Nothing Then
                        ' The Copy text goes into the property named CopyInfo, as with AutoReset
                        ' above.
                        Panel.InitialMode.CopyInfo = xmlNode.Value
                    End If

                    xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.InitialMode.Fax = xmlNode.Value
                    End If

                    xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.InitialMode.Scan = xmlNode.Value
                    End If
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.NextJobReset.Direction = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.NextJobReset.Send = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.NextJobReset.Staple = xmlNode.Value
                    End If
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.AddressTypeDisplay = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.Display = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.Page = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.SearchKey = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.WellUse = xmlNode.Value
                    End If
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.DefaultInfo = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.Enable = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.Time = xmlNode.Value
                    End If
                End If

                ' The eight key and id values are read independently. A Key without its matching
                ' ApplicationId updates only the key.
                xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key1/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.Key1 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId1/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.ApplicationId1 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key2/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.Key2 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId2/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.ApplicationId2 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key3/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.Key3 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId3/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.ApplicationId3 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key4/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.Key4 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId4/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.ApplicationId4 = xmlNode.Value
                    End If
                End If

                ' These paths are not anchored under Panel, so they match a SoftKeySetting element
                ' anywhere in the message. The values go into the SoftKeySetting object Panel
                ' already holds, and the softkey-list step below relies on that.
                xmlNode = xmlDoc.SelectSingleNode("//SoftKeySetting/SlideMenu/text()")
                If xmlNode IsNot Nothing Then
                    Panel.SoftKeySetting.SlideMenu = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//SoftKeySetting/Tenkey/text()")
                If xmlNode IsNot Nothing Then
                    Panel.SoftKeySetting.Tenkey = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//SoftKeySetting/ZoomDisplay/text()")
                If xmlNode IsNot Nothing Then
                    Panel.SoftKeySetting.ZoomDisplay = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//SoftKeySetting/SlideMenuTheme/text()")
                If xmlNode IsNot Nothing Then
                    Panel.SoftKeySetting.SlideMenuTheme = xmlNode.Value
                End If

                ' SelectNodes returns an empty list rather than Nothing when no Softkey matches.
                ' This branch therefore runs for every message that gets this far, replacing
                ' SoftKeySetting and dropping any earlier softkey list entries.
                Dim xmlSoftkeySetting As XmlNodeList = xmlDoc.SelectNodes("//SoftKeySetting/SoftkeyList/Softkey")
                If xmlSoftkeySetting IsNot Nothing Then
                    Dim oldSoftKeySetting As CSoftKeySetting = Panel.SoftKeySetting
                    Panel.SoftKeySetting = Nothing
                    Panel.SoftKeySetting = New CSoftKeySetting
                    ' Order matters: the four scalars were just written into the old object and
                    ' are carried over here. The guard covers a Panel that had no SoftKeySetting
                    ' and a message without those four values. In that case the new object keeps
                    ' its default scalars and receives only the parsed softkeys.
                    If oldSoftKeySetting IsNot Nothing Then
                        Panel.SoftKeySetting.SlideMenu = oldSoftKeySetting.SlideMenu
                        Panel.SoftKeySetting.Tenkey = oldSoftKeySetting.Tenkey
                        Panel.SoftKeySetting.ZoomDisplay = oldSoftKeySetting.ZoomDisplay
                        Panel.SoftKeySetting.SlideMenuTheme = oldSoftKeySetting.SlideMenuTheme
                    End If

                    Dim node As XmlElement
                    Dim softKey As Parameter.CSoftKey
                    ' Each list item is typed as XmlElement, which every Softkey match is, and is
                    ' queried with relative paths, so each entry reads only its own children.
                    For Each node In xmlSoftkeySetting
                        If node IsNot Nothing Then
                            softKey = New Parameter.CSoftKey
                            ' Key and Index are required in every Softkey. If either is missing,
                            ' the function throws and returns False, and the new list keeps the
                            ' entries added before the failure.
                            softKey.Key = node.SelectSingleNode("Key").InnerText

                            ' ApplicationId is read only when Key equals this exact,
                            ' case-sensitive value. For any other key, the CSoftKey keeps the
                            ' ApplicationId it got from New.
                            If (softKey.Key = "OpenapiAppliAndIws") Then
                                Dim xmlElement As XmlNode = node.SelectSingleNode("ApplicationId")
                                If xmlElement IsNot Nothing Then
                                    softKey.ApplicationId = xmlElement.InnerText

                                End If
                            End If

                            softKey.Index = node.SelectSingleNode("Index").InnerText

                            ' The list receives the object returned by Copy, not softKey itself.
                            Panel.SoftKeySetting.SoftkeyList.Add(softKey.Copy)
                        End If
                    Next
                End If

                ' Reached only when every read above succeeded.
                blnRc = True
            Catch ex As Exception
                ' The exception is discarded. blnRc keeps its default of False, which is what the
                ' caller sees.
                xmlNode = Nothing
            End Try
            Return blnRc
        End Function

        ''' <summary>
        ''' Builds a new COpenapiAppList with one COpenapiApp for each OpenapiAppList element. Each
        ''' entry reads the IconRegistration and AppListName text.
        ''' </summary>
        Public Shared Function SetOpenapiAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppList As COpenapiAppList) As Boolean
            Dim blnRc As Boolean
            Dim idx As Integer = 0

            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNamespace As XmlNamespaceManager
            xmlNamespace = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespace.AddNamespace("m", MessageNamespace)

            Dim xmlNodeList As XmlNodeList
            Dim xmlNode As XmlNode


            Try
                xmlNodeList = xmlDoc.SelectNodes("//OpenapiAppList")
                If xmlNodeList Is Nothing Then
                    blnRc = False
                    Exit Try
                End If
                ' The ByRef list is replaced before the loop. On a failed read, the caller gets
                ' the new, partly filled list, and the list it passed in is no longer referenced
                ' through this argument.
                OpenapiAppList = New COpenapiAppList

                For Each xmlNode In xmlNodeList
                    Dim openapiApp As Parameter.COpenapiApp = New Parameter.COpenapiApp
                    ' The path is absolute, so the query gathers the matching text nodes from
                    ' every OpenapiAppList element in the document, and idx picks the one at the
                    ' current element's position. For example, on the second pass idx is 1 and the
                    ' second IconRegistration text is taken. The pairing holds only when every
                    ' element has non-empty text for both children. If idx runs past the list,
                    ' Item returns Nothing, .Value throws, and the result is False.
                    openapiApp.IconRegistration = xmlNode.SelectNodes("//OpenapiAppList/IconRegistration/text()", xmlNamespace).Item(idx).Value
                    openapiApp.AppListName = xmlNode.SelectNodes("//OpenapiAppList/AppListName/text()", xmlNamespace).Item(idx).Value
                    OpenapiAppList.Add(openapiApp)
                    idx = idx + 1
                Next

                blnRc = True
            Catch ex As Exception
                xmlNodeList = Nothing
            End Try
            Return blnRc
        End Function

        ''' <summary>
        ''' Fills OpenapiApp.IconData with the base64 form of the file named by fileName, then
        ''' deletes that file whether or not the read worked.
        ''' </summary>
        Public Shared Function SetOpenapiIconData_App(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiApp As Parameter.COpenapiApp) As Boolean

            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNamespace As XmlNamespaceManager
            xmlNamespace = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespace.AddNamespace("m", MessageNamespace)

            Dim xmlNodeList As XmlNodeList
            Dim idx As Integer = 0
            Dim fs As IO.FileStream = Nothing
            Dim Buffer As Byte() = Nothing
            ' The buffer length is fixed, so the encoded size does not depend on the file's size.
            Dim BufferSize As Integer = 15414

            Try
                ' FileMode.Open requires the file to exist. A missing file throws a
                ' FileNotFoundException, which the Catch turns into False.
                fs = New IO.FileStream(fileName, IO.FileMode.Open)
                ' ReDim creates 15414 zero bytes, and Read fills as many as the file supplies, up
                ' to that count. A shorter file leaves trailing zeros, and bytes beyond 15414 are
                ' never read. Base64 then always encodes all 15414 bytes: 15414 / 3 = 5138 groups
                ' of 4 characters gives 20552 characters, with no padding.
                ReDim Buffer(BufferSize - 1)
                fs.Read(Buffer, 0, BufferSize)
                OpenapiApp.IconData = System.Convert.ToBase64String(Buffer)

                ' The Finally block runs before the True result reaches the caller, so the file is
                ' closed and deleted on success too.
                Return True
            Catch ex As Exception
                xmlNodeList = Nothing
                Return False
            Finally
                ' The stream is closed before the delete, because deleting a file this stream
                ' still holds open would fail.
                If fs IsNot Nothing Then
                    fs.Close()
                End If
                fs = Nothing

                ' The file is deleted on every path, including failure, so a caller cannot retry
                ' with the same file name.
                If (IO.File.Exists(fileName) = True) Then
                    IO.File.Delete(fileName)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Builds a new COpenapiAppGroupList with one COpenapiAppGroup for each OpenapiAppGroup
        ''' element. Each group takes its Index, IconRegistration, Enable and GroupName text.
        ''' </summary>
        Public Shared Function SetOpenapiAppGroupList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppGroupList As COpenapiAppGroupList) As Boolean
            Dim blnRc As Boolean
            Dim idx As Integer = 0

            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNamespace As XmlNamespaceManager
            xmlNamespace = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespace.AddNamespace("m", MessageNamespace)

            Dim xmlNodeList As XmlNodeList
            Dim xmlNode As XmlNode


            Try
                xmlNodeList = xmlDoc.SelectNodes("//OpenapiAppGroup")
                If xmlNodeList Is Nothing Then
                    blnRc = False
                    Exit Try
                End If
                ' As in SetOpenapiAppList, the ByRef list is replaced first, so a failure leaves
                ' the caller holding a partly filled list.
                OpenapiAppGroupList = New COpenapiAppGroupList

                For Each xmlNode In xmlNodeList
                    Dim OpenapiAppGroup As Parameter.COpenapiAppGroup = New Parameter.COpenapiAppGroup
                    ' All four children are required and paired by position across the whole
                    ' document. The nth OpenapiAppGroup takes the nth Index, IconRegistration,
                    ' Enable and GroupName text. A missing or empty child anywhere breaks that
                    ' alignment, and once idx runs past a list, .Value throws.
                    OpenapiAppGroup.Index = xmlNode.SelectNodes("//OpenapiAppGroup/Index/text()", xmlNamespace).Item(idx).Value
                    OpenapiAppGroup.IconRegistration = xmlNode.SelectNodes("//OpenapiAppGroup/IconRegistration/text()", xmlNamespace).Item(idx).Value
                    OpenapiAppGroup.Enable = xmlNode.SelectNodes("//OpenapiAppGroup/Enable/text()", xmlNamespace).Item(idx).Value
                    OpenapiAppGroup.GroupName = xmlNode.SelectNodes("//OpenapiAppGroup/GroupName/text()", xmlNamespace).Item(idx).Value

                    OpenapiAppGroupList.Add(OpenapiAppGroup)
                    idx = idx + 1
                Next

                blnRc = True
            Catch ex As Exception
                xmlNodeList = Nothing
            End Try
            Return blnRc
        End Function

        ''' <summary>
        ''' Same steps as SetOpenapiIconData_App: it reads up to 15414 bytes into a fixed buffer,
        ''' stores them as 20552 base64 characters, and deletes the file in every case. Here the
        ''' result goes into OpenapiAppGroup.IconData.
        ''' </summary>
        Public Shared Function SetOpenapiIconData_Group(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiAppGroup As Parameter.COpenapiAppGroup) As Boolean

            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNamespace As XmlNamespaceManager
            xmlNamespace = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespace.AddNamespace("m", MessageNamespace)

            Dim xmlNodeList As XmlNodeList
            Dim idx As Integer = 0
            Dim fs As IO.FileStream = Nothing
            Dim Buffer As Byte() = Nothing
            Dim BufferSize As Integer = 15414

            Try
                fs = New IO.FileStream(fileName, IO.FileMode.Open)
                ReDim Buffer(BufferSize - 1)
                fs.Read(Buffer, 0, BufferSize)
                OpenapiAppGroup.IconData = System.Convert.ToBase64String(Buffer)

                Return True
            Catch ex As Exception
                ' With no Return in this branch, control passes through Finally and reaches End
                ' Function. There the function yields Boolean's default, False.
                xmlNodeList = Nothing
            Finally
                If fs IsNot Nothing Then
                    fs.Close()
                End If
                fs = Nothing

                If (IO.File.Exists(fileName) = True) Then
                    IO.File.Delete(fileName)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Builds a new CGroupAffiliationAppList with one CGroupAffiliationApp for each
        ''' GroupAffiliationApp element. Unlike the other list readers, it uses paths relative to
        ''' the current element, so a missing child in one entry does not shift the values of the
        ''' others.
        ''' </summary>
        Public Shared Function SetGroupAffiliationAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAffiliationAppList As CGroupAffiliationAppList) As Boolean
            Dim blnRc As Boolean
            Dim idx As Integer = 0

            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNamespace As XmlNamespaceManager
            xmlNamespace = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespace.AddNamespace("m", MessageNamespace)

            Dim xmlNodeList As XmlNodeList
            Dim xmlNodeOpenapiApp As XmlNode
            Dim xmlNode As XmlNode


            Try
                xmlNodeList = xmlDoc.SelectNodes("//GroupAffiliationApp")
                If xmlNodeList Is Nothing Then
                    blnRc = False
                    Exit Try
                End If
                ' The ByRef list is replaced before the loop, so the caller's previous list is
                ' dropped even if a later step throws.
                GroupAffiliationAppList = New CGroupAffiliationAppList

                For Each xmlNode In xmlNodeList
                    Dim openapiApp As Parameter.CGroupAffiliationApp = New Parameter.CGroupAffiliationApp

                    ' Each child is read from this GroupAffiliationApp; a missing or empty one leaves the
                    ' field at the value it got from New.
                    xmlNodeOpenapiApp = xmlNode.SelectSingleNode("AppId/text()", xmlNamespace)
                    If xmlNodeOpenapiApp IsNot Nothing Then
                        openapiApp.AppId = xmlNode.SelectSingleNode("AppId/text()", xmlNamespace).Value
                    End If

                    xmlNodeOpenapiApp = xmlNode.SelectSingleNode("AppName/text()", xmlNamespace)
                    If xmlNodeOpenapiApp IsNot Nothing Then
                        openapiApp.AppName = xmlNode.SelectSingleNode("AppName/text()", xmlNamespace).Value
                    End If

                    xmlNodeOpenapiApp = xmlNode.SelectSingleNode("AppGroupIndex/text()", xmlNamespace)
                    If xmlNodeOpenapiApp IsNot Nothing Then
                        openapiApp.AppGroupIndex = xmlNode.SelectSingleNode("AppGroupIndex/text()", xmlNamespace).Value
                    End If

                    ' Every GroupAffiliationApp element adds an entry, even one with none of the
                    ' three children, which then keeps only constructor defaults.
                    GroupAffiliationAppList.Add(openapiApp)
                    idx = idx + 1
                Next

                blnRc = True
            Catch ex As Exception
                xmlNodeList = Nothing
            End Try
            Return blnRc
        End Function

        ''' <summary>
        ''' Builds a new CPanelTopMenuList with one CPanelTopMenu for each PanelTopMenuList element.
        ''' The group id is filled in only for entries whose SelectFunction names an app group.
        ''' </summary>
        Public Shared Function SetPanelTopMenu(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef PanelTopMenuList As CPanelTopMenuList) As Boolean
            Dim blnRc As Boolean
            Dim idx As Integer = 0

            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNamespace As XmlNamespaceManager
            xmlNamespace = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespace.AddNamespace("m", MessageNamespace)

            Dim xmlNodeList As XmlNodeList
            Dim xmlNode As XmlNode

            Try
                xmlNodeList = xmlDoc.SelectNodes("//PanelTopMenuList")
                If xmlNodeList Is Nothing Then
                    blnRc = False
                    Exit Try
                End If
                PanelTopMenuList = New CPanelTopMenuList

                For Each xmlNode In xmlNodeList
                    Dim PanelTopMenu As Parameter.CPanelTopMenu = New Parameter.CPanelTopMenu

                    ' Index and SelectFunction are required and paired by position across the
                    ' document, like the other absolute-path readers. A missing or empty value
                    ' makes a later Item(idx) return Nothing and ends the parse with False.
                    PanelTopMenu.Index = xmlNode.SelectNodes("//PanelTopMenuList/Index/text()", xmlNamespace).Item(idx).Value
                    PanelTopMenu.SelectFunction = xmlNode.SelectNodes("//PanelTopMenuList/SelectFunction/text()", xmlNamespace).Item(idx).Value

                    ' String.Equals here is an ordinal, case-sensitive comparison, so only the
                    ' exact text "OpenapiAppGroup" triggers the group lookup.
                    If (PanelTopMenu.SelectFunction.Equals("OpenapiAppGroup")) Then
                        ' The entry's Index text becomes an XPath position, which counts from 1
                        ' among sibling PanelTopMenuList elements. For example, Index "2" reads
                        ' OpenapiAppGroupId from the second sibling, which need not be the element
                        ' being parsed. If that element has no OpenapiAppGroupId text, .Value
                        ' throws and the function returns False.
                        PanelTopMenu.OpenapiAppGroupId = xmlNode.SelectSingleNode(String.Format("//PanelTopMenuList[{0}]/OpenapiAppGroupId/text()", PanelTopMenu.Index)).Value
                    End If

                    PanelTopMenuList.Add(PanelTopMenu)
                    idx = idx + 1
                Next

                blnRc = True
            Catch ex As Exception
                xmlNodeList = Nothing
            End Try
            Return blnRc
        End Function

        ''' <summary>
        ''' Builds a new COpenapiApplicationEntryList with one COpenapiApplicationEntry for each
        ''' OpenapiApplicationEntry element. Each entry takes its Index and Name text.
        ''' </summary>
        Public Shared Function SetOpenapiApplicationEntryList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiApplicationEntryList As Parameter.COpenapiApplicationEntryList) As Boolean
            Dim blnRc As Boolean
            Dim idx As Integer = 0

            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNamespace As XmlNamespaceManager
            xmlNamespace = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespace.AddNamespace("m", MessageNamespace)

            Dim xmlNodeList As XmlNodeList = xmlDoc.SelectNodes("//OpenapiApplicationEntry")

            Try
                xmlNodeList = xmlDoc.SelectNodes("//OpenapiApplicationEntry")
                If xmlNodeList Is Nothing Then
                    blnRc = False
                    Exit Try
                End If
                ' The ByRef list is replaced here, so a failure in the loop leaves the caller
                ' holding the partial new list.
                OpenapiApplicationEntryList = New Parameter.COpenapiApplicationEntryList

                For Each xmlNode As XmlNode In xmlNodeList
                    Dim GroupAffiliationApp As Parameter.COpenapiApplicationEntry = New Parameter.COpenapiApplicationEntry

                    ' Absolute paths plus idx pair the nth element with the nth Index and Name
                    ' text in the document. This holds only when every entry has non-empty text
                    ' for both.
                    GroupAffiliationApp.Index = xmlNode.SelectNodes("//OpenapiApplicationEntry/Index/text()", xmlNamespace).Item(idx).Value
                    GroupAffiliationApp.Name = xmlNode.SelectNodes("//OpenapiApplicationEntry/Name/text()", xmlNamespace).Item(idx).Value

                    OpenapiApplicationEntryList.Add(GroupAffiliationApp)
                    idx = idx + 1
                Next

                blnRc = True
            Catch ex As Exception
                xmlNodeList = Nothing
            End Try
            Return blnRc
        End Function

        ''' <summary>
        ''' Copies KeyMode and the device name and address from the first System element into an
        ''' existing CSystemPermanentSetting. Every value is optional once System exists, and a
        ''' missing one leaves the property unchanged.
        ''' </summary>
        Public Shared Function SetSystemSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As CSystemPermanentSetting) As Boolean
            Dim blnRc As Boolean

            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNamespace As XmlNamespaceManager
            xmlNamespace = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespace.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode


            Try
                ' Only the presence of a System element decides between False and True. The three
                ' values below can all be absent and the result is still True.
                xmlNode = xmlDoc.SelectSingleNode("//System")
                If xmlNode Is Nothing Then
                    blnRc = False
                    Exit Try
                End If

                xmlNode = xmlDoc.SelectSingleNode("//System/KeyMode/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.KeyMode = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
                If xmlNode IsNot Nothing Then
                    ' DeviceNameAddrSetting must already exist on the passed object whenever
                    ' Address or Name is present. Otherwise the assignment throws and the function
                    ' returns False, with KeyMode already written.
                    SystemPermanentSetting.DeviceNameAddrSetting.Address = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Name = xmlNode.Value
                End If

                blnRc = True
            Catch ex As Exception
                xmlNode = Nothing
            End Try
            Return blnRc
        End Function
#End Region

    End Class

End Namespace
