' Parses device admin-setting XML messages into the permanent-setting data objects, and reads icon
' files into Base64 text on the app and group objects. Each function loads the message into its
' own XmlDocument, registers MessageNamespace under the prefix "m", pulls values with XPath, and
' keeps no state between calls. Functions that fill a single object update the passed object in
' place, so fields the message lacks keep the caller's values. Functions that build lists replace
' the ByRef argument with a new collection before they fill it. A failure inside a Try yields
' False, and the two icon functions delete their input file whether or not they succeed.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.SdkLibV74
Imports DRADEVIO.bt.psa.v4.DataConvertV74

Namespace Utility
    Partial Public Class CMessageUtility

#Region "SetMethod"
        ''' <summary>管理者設定を返します</summary>
        Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String, _
                                                   ByRef Admin As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CAdmin) As Boolean

            Dim xml As New Xml.XmlDocument
            ' LoadXml runs before the Try, so a malformed or empty xmlMessage throws XmlException
            ' straight to the caller instead of making the function return False; every function
            ' here loads its message this way.
            xml.LoadXml(xmlMessage)
            Dim xmlns As New Xml.XmlNamespaceManager(xml.NameTable)
            'ネームスペースを設定 
            xmlns.AddNamespace("m", MessageNamespace)

            ' An exception in this Try is swallowed by the empty Catch, and the function then ends
            ' without a Return, which in VB gives the default value False.
            Try
                ' With no Admin element anywhere in the document, the function returns False and
                ' leaves every field of Admin untouched.
                If xml.SelectSingleNode("//Admin") Is Nothing Then Return False

                ' Each field is written only when its element is present, so a message carrying
                ' just Name changes Name and keeps the Address and InternalTelephone the caller
                ' already had. The leading // searches the whole document, so if there are several
                ' Admin elements, the first match in document order is used.
                If xml.SelectSingleNode("//Admin/Address") IsNot Nothing Then
                    ' For an element that exists but is empty, text() selects no node, and
                    ' isNullStr receives Nothing.
                    Admin.Address = isNullStr(xml.SelectSingleNode("//Admin/Address/text()", xmlns))
                End If

                If xml.SelectSingleNode("//InternalTelephone") IsNot Nothing Then
                    Admin.InternalTelephone = isNullStr(xml.SelectSingleNode("//Admin/InternalTelephone/text()", xmlns))
                End If

                If xml.SelectSingleNode("//Admin/Name") IsNot Nothing Then
                    Admin.Name = isNullStr(xml.SelectSingleNode("//Admin/Name/text()", xmlns))
                End If

                ' True only means an Admin element was found; it does not mean any field changed.
                Return True
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>パネルを設定します</summary>
        Public Shared Function SetPanelSetting(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String, _
                                                   ByRef Panel As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CPanel) As Boolean

            Dim xml As New Xml.XmlDocument
            xml.LoadXml(xmlMessage)
            Dim xmlNode As Xml.XmlNode
            Dim xmlns As New Xml.XmlNamespaceManager(xml.NameTable)
            'ネームスペースを設定 
            xmlns.AddNamespace("m", MessageNamespace)
            Dim xmlList As Xml.XmlNodeList
            Dim xmlelement As Xml.XmlElement
            ' A new CSoftKey is created for each Softkey element in the loop below.
            Dim softKey As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CSoftKey

            xmlNode = xml.SelectSingleNode("//Panel")

            Try
                xmlNode = xml.SelectSingleNode("//Panel")
                ' With no Panel element the function returns False before it touches any Panel
                ' field.
                If xmlNode Is Nothing Then Return False

                ' Optional values are read in the same two steps throughout: select the text node,
                ' then assign it only if it exists. A missing or empty element therefore leaves
                ' the field as the caller set it.
                xmlNode = xml.SelectSingleNode("//Panel/AdfReset/text()")
                If xmlNode IsNot Nothing Then
                    Panel.AdfReset = xmlNode.Value
                End If

                ' These five values are read with no null check. If AutoClearByUser, CopyDisplay,
                ' JobDisplay, Language or Unit is missing or empty, .Value on Nothing throws and
                ' the function returns False. The fields assigned before the failure stay changed.
                ' For example, with an empty Language, AdfReset, AutoClearByUser, CopyDisplay and
                ' JobDisplay are already written.
                Panel.AutoClearByUser = xml.SelectSingleNode("//Panel/AutoClearByUser/text()", xmlns).Value
                Panel.CopyDisplay = xml.SelectSingleNode("//Panel/CopyDisplay/text()", xmlns).Value
                Panel.JobDisplay = xml.SelectSingleNode("//Panel/JobDisplay/text()", xmlns).Value
                Panel.Language = xml.SelectSingleNode("//Panel/Language/text()", xmlns).Value
                Panel.Unit = xml.SelectSingleNode("//Panel/Unit/text()", xmlns).Value

                ' The Copy element decides whether this block runs, but inside it both Enable and
                ' Time must have text. A Copy element without Enable text throws and ends parsing
                ' with False.
                xmlNode = xml.SelectSingleNode("//Panel/AutoReset/Copy")
                If xmlNode IsNot Nothing Then
                    Panel.AutoReset.CopyInfo.Enable = xml.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", xmlns).Value
                    Panel.AutoReset.CopyInfo.Time = xml.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", xmlns).Value
                End If

                ' Box, Fax and Scan follow the same pattern as Copy, each on its own, so a message
                ' may carry any subset of the four AutoReset groups.
                xmlNode = xml.SelectSingleNode("//Panel/AutoReset/Box")
                If xmlNode IsNot Nothing Then
                    Panel.AutoReset.Box.Enable = xml.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", xmlns).Value
                    Panel.AutoReset.Box.Time = xml.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", xmlns).Value
                End If

                xmlNode = xml.SelectSingleNode("//Panel/AutoReset/Fax")
                If xmlNode IsNot Nothing Then
                    Panel.AutoReset.Fax.Enable = xml.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", xmlns).Value
                    Panel.AutoReset.Fax.Time = xml.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", xmlns).Value
                End If

                xmlNode = xml.SelectSingleNode("//Panel/AutoReset/Scan")
                If xmlNode IsNot Nothing Then
                    Panel.AutoReset.Scan.Enable = xml.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", xmlns).Value
                    Panel.AutoReset.Scan.Time = xml.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", xmlns).Value
                End If

                ' Unlike AutoReset, every FaxDisplay child is optional. The parent check only
                ' skips seven lookups when FaxDisplay is absent.
                xmlNode = xml.SelectSingleNode("//Panel/FaxDisplay")
                If xmlNode IsNot Nothing Then
                    xmlNode = xml.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AddressType = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeReceiveDisplay = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeSendDisplay = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.Display = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.Page = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.SearchKey = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.WellUse = xmlNode.Value
                    End If
                End If

                ' InitialMode, NextJobReset, ScanDisplay and SystemAutoReset all use this pattern
                ' of optional children. Here the Copy child is stored in CopyInfo.
                xmlNode = xml.SelectSingleNode("//Panel/InitialMode")
                If xmlNode IsNot Nothing Then
                    xmlNode = xml.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.InitialMode.CopyInfo = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.InitialMode.Fax = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.InitialMode.Scan = xmlNode.Value
                    End If
                End If

                xmlNode = xml.SelectSingleNode("//Panel/NextJobReset")
                If xmlNode IsNot Nothing Then
                    xmlNode = xml.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.NextJobReset.Direction = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.NextJobReset.Send = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.NextJobReset.Staple = xmlNode.Value
                    End If
                End If

                xmlNode = xml.SelectSingleNode("//Panel/ScanDisplay")
                If xmlNode IsNot Nothing Then
                    xmlNode = xml.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.AddressTypeDisplay = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.Display = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.Page = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.SearchKey = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.WellUse = xmlNode.Value
                    End If
                End If

                xmlNode = xml.SelectSingleNode("//Panel/SystemAutoReset")
                If xmlNode IsNot Nothing Then
                    xmlNode = xml.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.DefaultInfo = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.Enable = xmlNode.Value
                    End If

                    xmlNode = xml.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.Time = xmlNode.Value
                    End If
                End If

                ' SoftKeySetting取得
                xmlNode = xml.SelectSingleNode("//SoftKeySetting/SlideMenu/text()")
                ' These lookups search for SoftKeySetting anywhere in the document, not only under
                ' Panel. The four values are written into the SoftKeySetting object the caller
                ' passed, before that object is replaced below.
                If xmlNode IsNot Nothing Then
                    Panel.SoftKeySetting.SlideMenu = xmlNode.Value
                End If

                xmlNode = xml.SelectSingleNode("//SoftKeySetting/Tenkey/text()")
                If xmlNode IsNot Nothing Then
                    Panel.SoftKeySetting.Tenkey = xmlNode.Value
                End If

                xmlNode = xml.SelectSingleNode("//SoftKeySetting/ZoomDisplay/text()")
                If xmlNode IsNot Nothing Then
                    Panel.SoftKeySetting.ZoomDisplay = xmlNode.Value
                End If

                xmlNode = xml.SelectSingleNode("//SoftKeySetting/SlideMenuTheme/text()")
                If xmlNode IsNot Nothing Then
                    Panel.SoftKeySetting.SlideMenuTheme = xmlNode.Value
                End If

                ' SelectNodes returns an empty list rather than Nothing, so this block always runs
                ' and SoftKeySetting is always replaced with a fresh object that keeps the values read above.
                xmlList = xml.SelectNodes("//SoftKeySetting/SoftkeyList/Softkey")
                If xmlList IsNot Nothing Then
                    ' The old object is kept so that its four scalar values, just updated from the
                    ' message, carry over to the replacement.
                    Dim oldSoftKeySetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting = Panel.SoftKeySetting
                    Panel.SoftKeySetting = Nothing
                    ' The new object gets its SoftkeyList from the CSoftKeySetting constructor.
                    ' The old SoftkeyList is not copied, so soft keys the caller held before the
                    ' call are dropped.
                    Panel.SoftKeySetting = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting
                    ' This is Nothing when Panel arrived without a SoftKeySetting and the message
                    ' had none of the four scalar elements. The new object then keeps its
                    ' constructor values.
                    If oldSoftKeySetting IsNot Nothing Then
                        Panel.SoftKeySetting.SlideMenu = oldSoftKeySetting.SlideMenu
                        Panel.SoftKeySetting.Tenkey = oldSoftKeySetting.Tenkey
                        Panel.SoftKeySetting.ZoomDisplay = oldSoftKeySetting.ZoomDisplay
                        Panel.SoftKeySetting.SlideMenuTheme = oldSoftKeySetting.SlideMenuTheme
                    End If
                    For Each xmlelement In xmlList
                        If xmlelement Is Nothing Then Continue For
                        softKey = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CSoftKey
                        ' Key and Index are read relative to the current Softkey and are required.
                        ' If either child is missing, InnerText on Nothing throws and the function
                        ' returns False, with the soft keys collected so far already in the list.
                        softKey.Key = xmlelement.SelectSingleNode("Key").InnerText
                        ' The comparison is exact and case-sensitive. For any other key,
                        ' ApplicationId keeps its constructor value even when an ApplicationId
                        ' element is present.
                        If softKey.Key = "OpenapiAppliAndIws" Then
                            Dim xmlSelectSingleNode As Xml.XmlNode
                            xmlSelectSingleNode = xmlelement.SelectSingleNode("ApplicationId")
                            If xmlSelectSingleNode IsNot Nothing Then
                                softKey.ApplicationId = xmlSelectSingleNode.InnerText
                            End If
                        End If
                        softKey.Index = xmlelement.SelectSingleNode("Index").InnerText
                        Panel.SoftKeySetting.SoftkeyList.Add(softKey.Copy)
                    Next
                End If

                ' True is returned only when every step above finished without an exception.
                Return True
            Catch ex As Exception
                xmlNode = Nothing
            End Try
        End Function

        ''' <summary>OpenApiAppList更新用メッセージを解析し、DataObjectのリストへ変換します。</summary>
        Public Shared Function SetOpenapiAppList(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String, _
                                                   ByRef OpenapiAppList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.COpenapiAppList) As Boolean

            Dim xml As New Xml.XmlDocument
            Dim xmlList As Xml.XmlNodeList

            Dim xmlns As Xml.XmlNamespaceManager
            Dim xmlNode As Xml.XmlNode
            Dim OpenapiApp As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COpenapiApp
            Dim i As Integer = 0


            xml.LoadXml(xmlMessage)

            'ネームスペースを設定 
            xmlns = New Xml.XmlNamespaceManager(xml.NameTable)
            xmlns.AddNamespace("m", MessageNamespace)

            Try
                ' SelectNodes returns an empty list rather than Nothing, so with no OpenapiAppList
                ' elements the loop is skipped and the function returns True with an empty new
                ' list.
                xmlList = xml.SelectNodes("//OpenapiAppList")
                If xmlList Is Nothing Then Return False

                ' The caller's list is replaced here, not added to. If a later line throws, the
                ' caller keeps this new, partly filled list and gets False.
                OpenapiAppList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.COpenapiAppList

                For Each xmlNode In xmlList
                    OpenapiApp = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COpenapiApp
                    ' The path starts with //, so it searches the whole document, not just
                    ' xmlNode, and Item(i) takes the i-th IconRegistration text in document order.
                    ' For example, two lists with IconRegistration "A" and "B" give "A" on pass 0
                    ' and "B" on pass 1. The i-th values line up with the i-th list only if every
                    ' OpenapiAppList has text in both children. Otherwise Item(i) past the end is
                    ' Nothing, .Value throws, and the function returns False.
                    OpenapiApp.IconRegistration = xmlNode.SelectNodes("//OpenapiAppList/IconRegistration/text()", xmlns).Item(i).Value
                    OpenapiApp.AppListName = xmlNode.SelectNodes("//OpenapiAppList/AppListName/text()", xmlns).Item(i).Value
                    OpenapiAppList.Add(OpenapiApp)
                    ' i counts the elements handled so far and is the position used by both
                    ' queries above.
                    i += 1
                Next
                Return True
            Catch ex As Exception
                xmlList = Nothing
            End Try


        End Function

        ''' <summary>アプリアイコー登録API用メッセージを解析し、DataObjectのリストへ変換します。</summary>
        Public Shared Function SetOpenapiIconData_App(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String, _
                                                   ByRef fileName As String, _
                                                   ByRef OpenapiApp As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Boolean

            Dim xml As New Xml.XmlDocument
            Dim fs As IO.FileStream = Nothing
            ' The buffer is a fixed 15414 bytes, and that whole buffer is encoded. Since 15414 / 3
            ' = 5138 groups of 4 characters, IconData is always 20552 Base64 characters long.
            Dim IconSize As Integer = 15414

            xml.LoadXml(xmlMessage)

            'ネームスペースを設定
            Dim xmlns As New Xml.XmlNamespaceManager(xml.NameTable)
            xmlns.AddNamespace("m", MessageNamespace)

            Try
                ' FileStream(path, FileMode.Open) asks for read-write access. A file that does not
                ' exist, or cannot be opened for writing, lands in the Catch and gives False.
                fs = New IO.FileStream(fileName, IO.FileMode.Open)
                Dim data As Byte() = New Byte(IconSize - 1) {}

                ' One Read call fills at most IconSize bytes. A shorter file leaves the rest of
                ' the buffer at zero, and those zeros are still encoded. A longer file is cut off
                ' after 15414 bytes.
                fs.Read(data, 0, IconSize)
                ' On success only IconData on the passed object changes.
                OpenapiApp.IconData = Convert.ToBase64String(data)
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The Finally runs on both success and failure. The stream is closed before the
                ' delete because an open handle would block the delete on Windows. The input file
                ' is then removed, so callers cannot reuse it after this call.
                If fs IsNot Nothing Then fs.Close()
                fs = Nothing

                If IO.File.Exists(fileName) Then
                    IO.File.Delete(fileName)
                End If
            End Try

        End Function

        ''' <summary>OpenApiAppGroupList設定(更新)用メッセージを解析し、DataObjectのリストへ変換します。</summary>
        Public Shared Function SetOpenapiAppGroupList(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String, _
                                                   ByRef OpenapiAppGroupList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.COpenapiAppGroupList) As Boolean

            Dim xml As New Xml.XmlDocument
            Dim xmlList As Xml.XmlNodeList

            Dim xmlns As Xml.XmlNamespaceManager
            Dim xmlNode As Xml.XmlNode
            Dim OpenapiAppGroup As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup
            Dim i As Integer = 0


            xml.LoadXml(xmlMessage)

            'ネームスペースを設定 
            xmlns = New Xml.XmlNamespaceManager(xml.NameTable)
            xmlns.AddNamespace("m", MessageNamespace)

            Try
                ' This follows the SetOpenapiAppList pattern with four required children per
                ' OpenapiAppGroup, and an empty result still returns True.
                xmlList = xml.SelectNodes("//OpenapiAppGroup")
                If xmlList Is Nothing Then Return False

                ' The caller's OpenapiAppGroupList is replaced by this new collection before any
                ' element is read.
                OpenapiAppGroupList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.COpenapiAppGroupList

                For Each xmlNode In xmlList
                    OpenapiAppGroup = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup
                    ' Each query covers the whole document, and Item(i) matches values by
                    ' position. The third OpenapiAppGroup (i = 2) takes the third Index,
                    ' IconRegistration, Enable and GroupName text in document order. Any
                    ' OpenapiAppGroup missing one of these, or leaving it empty, makes the last
                    ' Item(i) Nothing, and the function returns False.
                    OpenapiAppGroup.Index = xmlNode.SelectNodes("//OpenapiAppGroup/Index/text()", xmlns).Item(i).Value
                    OpenapiAppGroup.IconRegistration = xmlNode.SelectNodes("//OpenapiAppGroup/IconRegistration/text()", xmlns).Item(i).Value
                    OpenapiAppGroup.Enable = xmlNode.SelectNodes("//OpenapiAppGroup/Enable/text()", xmlns).Item(i).Value
                    OpenapiAppGroup.GroupName = xmlNode.SelectNodes("//OpenapiAppGroup/GroupName/text()", xmlns).Item(i).Value
                    OpenapiAppGroupList.Add(OpenapiAppGroup)
                    i += 1
                Next
                Return True
            Catch ex As Exception
                xmlList = Nothing
            End Try


        End Function

        ''' <summary>アプリアイコー登録API用メッセージを解析し、DataObjectのリストへ変換します。</summary>
        Public Shared Function SetOpenapiIconData_Group(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String, _
                                                   ByRef fileName As String, _
                                                   ByRef OpenapiAppGroup As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup) As Boolean

            Dim xml As New Xml.XmlDocument
            Dim fs As IO.FileStream = Nothing
            Dim IconSize As Integer = 15414

            xml.LoadXml(xmlMessage)

            'ネームスペースを設定
            Dim xmlns As New Xml.XmlNamespaceManager(xml.NameTable)
            xmlns.AddNamespace("m", MessageNamespace)

            ' The flow matches SetOpenapiIconData_App, except that the Catch is empty, so an error
            ' falls through to the default False. The Finally still closes the stream and deletes
            ' fileName.
            Try
                fs = New IO.FileStream(fileName, IO.FileMode.Open)
                Dim data As Byte() = New Byte(IconSize - 1) {}

                ' A file shorter than 15414 bytes leaves trailing zero bytes in the buffer, and
                ' they are part of the Base64 result.
                fs.Read(data, 0, IconSize)
                OpenapiAppGroup.IconData = Convert.ToBase64String(data)
                Return True
            Catch ex As Exception
            Finally
                If fs IsNot Nothing Then fs.Close()
                fs = Nothing

                If IO.File.Exists(fileName) Then
                    IO.File.Delete(fileName)
                End If
            End Try
        End Function

        ''' <summary>GroupAffiliationAppListGet用メッセージを解析し、DataObjectのリストへ変換します。</summary>
        Public Shared Function SetGroupAffiliationAppList(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String, _
                                                   ByRef GroupAffiliationAppList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CGroupAffiliationAppList) As Boolean

            Dim xml As New Xml.XmlDocument
            Dim xmlList As Xml.XmlNodeList

            Dim xmlns As Xml.XmlNamespaceManager
            Dim xmlNode As Xml.XmlNode
            Dim GroupAffiliationApp As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp
            Dim i As Integer = 0

            xml.LoadXml(xmlMessage)

            'ネームスペースを設定 
            xmlns = New Xml.XmlNamespaceManager(xml.NameTable)
            xmlns.AddNamespace("m", MessageNamespace)

            Try
                ' No GroupAffiliationApp elements gives an empty list and True.
                xmlList = xml.SelectNodes("//GroupAffiliationApp")
                If xmlList Is Nothing Then Return False

                ' The caller's list is replaced by this new collection, so the result holds
                ' exactly one entry for each GroupAffiliationApp element, in document order.
                GroupAffiliationAppList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CGroupAffiliationAppList

                For Each xmlNode In xmlList
                    GroupAffiliationApp = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp
                    ' Each child is read from this GroupAffiliationApp; a missing or empty one leaves the
                    ' field at the value it got from New.
                    If xmlNode.SelectSingleNode("AppId/text()", xmlns) IsNot Nothing Then
                        GroupAffiliationApp.AppId = xmlNode.SelectSingleNode("AppId/text()", xmlns).Value
                    End If
                    If xmlNode.SelectSingleNode("AppName/text()", xmlns) IsNot Nothing Then
                        GroupAffiliationApp.AppName = xmlNode.SelectSingleNode("AppName/text()", xmlns).Value
                    End If
                    If xmlNode.SelectSingleNode("AppGroupIndex/text()", xmlns) IsNot Nothing Then
                        GroupAffiliationApp.AppGroupIndex = xmlNode.SelectSingleNode("AppGroupIndex/text()", xmlns).Value
                    End If
                    ' An entry is added even when all three children are missing, in which case it
                    ' holds only constructor values.
                    GroupAffiliationAppList.Add(GroupAffiliationApp)
                    i += 1
                Next
                Return True
            Catch ex As Exception
                xmlList = Nothing
            End Try

        End Function

        ''' <summary>PanelTopMenuList_Set用メッセージを解析し、DataObjectのリストへ変換します。</summary>
        Public Shared Function SetPanelTopMenu(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String, _
                                                   ByRef PanelTopMenuList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CPanelTopMenuList) As Boolean

            Dim xml As New Xml.XmlDocument
            Dim xmlList As Xml.XmlNodeList

            Dim xmlns As Xml.XmlNamespaceManager
            Dim xmlNode As Xml.XmlNode
            Dim PanelTopMenu As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
            Dim i As Integer = 0

            xml.LoadXml(xmlMessage)

            'ネームスペースを設定 
            xmlns = New Xml.XmlNamespaceManager(xml.NameTable)
            xmlns.AddNamespace("m", MessageNamespace)

            Try
                ' Each PanelTopMenuList element is one menu entry here, not a container of
                ' entries.
                xmlList = xml.SelectNodes("//PanelTopMenuList")
                If xmlList Is Nothing Then Return False

                ' The caller's list is replaced; with no PanelTopMenuList elements, the function
                ' returns True with an empty list.
                PanelTopMenuList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CPanelTopMenuList

                For Each xmlNode In xmlList
                    PanelTopMenu = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
                    ' Index and SelectFunction use the same whole-document, position-matched
                    ' lookup as SetOpenapiAppList, so both must have text in every entry.
                    PanelTopMenu.Index = xmlNode.SelectNodes("//PanelTopMenuList/Index/text()", xmlns).Item(i).Value
                    PanelTopMenu.SelectFunction = xmlNode.SelectNodes("//PanelTopMenuList/SelectFunction/text()", xmlns).Item(i).Value
                    ' Equals is an ordinal, case-sensitive comparison. Only "OpenapiAppGroup",
                    ' spelled exactly, triggers the group-id lookup; other entries keep
                    ' OpenapiAppGroupId at its constructor value.
                    If PanelTopMenu.SelectFunction.Equals("OpenapiAppGroup") Then
                        ' The Index text becomes a positional XPath predicate. Index "3" gives
                        ' //PanelTopMenuList[3], the third PanelTopMenuList among its siblings,
                        ' counting from 1. This reaches the current entry only when Index values
                        ' match those positions. If the query matches nothing, .Value throws and
                        ' the function returns False.
                        PanelTopMenu.OpenapiAppGroupId = xmlNode.SelectSingleNode(String.Format("//PanelTopMenuList[{0}]/OpenapiAppGroupId/text()", PanelTopMenu.Index)).Value
                    End If
                    PanelTopMenuList.Add(PanelTopMenu)
                    i += 1
                Next
                Return True
            Catch ex As Exception
                xmlList = Nothing
            End Try

        End Function

        ''' <summary>OpenApiApplicationEntryListGet用メッセージを解析し、DataObjectのリストへ変換します。</summary>
        Public Shared Function SetOpenapiApplicationEntryList(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String, _
                                                   ByRef OpenapiApplicationEntryList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList) As Boolean

            Dim xml As New Xml.XmlDocument
            Dim xmlList As Xml.XmlNodeList

            Dim xmlns As Xml.XmlNamespaceManager
            Dim xmlNode As Xml.XmlNode
            Dim OpenapiApplicationEntry As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntry
            Dim i As Integer = 0

            xml.LoadXml(xmlMessage)

            'ネームスペースを設定 
            xmlns = New Xml.XmlNamespaceManager(xml.NameTable)
            xmlns.AddNamespace("m", MessageNamespace)
            xmlList = xml.SelectNodes("//OpenapiApplicationEntry")

            Try
                ' Index and Name are both required in every OpenapiApplicationEntry, because they
                ' are matched by position across the whole document, as in SetOpenapiAppList.
                xmlList = xml.SelectNodes("//OpenapiApplicationEntry")
                If xmlList Is Nothing Then Return False

                ' The caller's list is replaced, so a False from a later exception leaves a partly
                ' filled new list in OpenapiApplicationEntryList.
                OpenapiApplicationEntryList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList

                For Each xmlNode In xmlList
                    OpenapiApplicationEntry = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntry
                    ' The i-th entry takes the i-th Index text and the i-th Name text in document
                    ' order. For example, entries (1, "X") and (2, "Y") give Index "1"/Name "X" on
                    ' pass 0 and "2"/"Y" on pass 1.
                    OpenapiApplicationEntry.Index = xmlNode.SelectNodes("//OpenapiApplicationEntry/Index/text()", xmlns).Item(i).Value
                    OpenapiApplicationEntry.Name = xmlNode.SelectNodes("//OpenapiApplicationEntry/Name/text()", xmlns).Item(i).Value
                    OpenapiApplicationEntryList.Add(OpenapiApplicationEntry)
                    i += 1
                Next
                Return True
            Catch ex As Exception
                xmlList = Nothing
            End Try


        End Function

        ''' <summary>システムを設定します</summary>
        Public Shared Function SetSystemSetting(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String, _
                                                   ByRef SystemPermanentSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CSystemPermanentSetting) As Boolean

            Dim xml As New Xml.XmlDocument
            xml.LoadXml(xmlMessage)
            Dim xmlns As New Xml.XmlNamespaceManager(xml.NameTable)
            'ネームスペースを設定 
            xmlns.AddNamespace("m", MessageNamespace)
            Dim xmlnode As Xml.XmlNode = xml.SelectSingleNode("//System")

            Try
                xmlnode = xml.SelectSingleNode("//System")
                ' With no System element, the function returns False and SystemPermanentSetting is
                ' untouched.
                If xmlnode Is Nothing Then Return False

                ' All three values are optional, and a missing or empty one keeps the caller's
                ' value.
                xmlnode = xml.SelectSingleNode("//System/KeyMode/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.KeyMode = xmlnode.Value
                End If

                ' Writing Address or Name needs DeviceNameAddrSetting to be non-Nothing on the
                ' passed object. If it is Nothing, the assignment throws and the function returns
                ' False.
                xmlnode = xml.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Address = xmlnode.Value
                End If

                xmlnode = xml.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Name = xmlnode.Value
                End If

                Return True
            Catch ex As Exception
                xmlnode = Nothing
            End Try
        End Function


        ''' <summary>ユビキタスプリントを設定します</summary>
        Public Shared Function SetUbiquitousPrintSetting(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String, _
                                                   ByRef UbiquitousPrintSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CUbiquitousPrintSetting) As Boolean

            Dim xml As New Xml.XmlDocument
            Dim xmlns As Xml.XmlNamespaceManager
            Dim xmlNode As Xml.XmlNode
            Dim xmlnodes As Xml.XmlNodeList
            Dim machineSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CMachineSetting

            xml.LoadXml(xmlMessage)

            'ネームスペースを設定 
            xmlns = New Xml.XmlNamespaceManager(xml.NameTable)
            xmlns.AddNamespace("m", MessageNamespace)

            xmlNode = xml.SelectSingleNode("//UbiquitousPrint")

            Try
                xmlNode = xml.SelectSingleNode("//UbiquitousPrint")
                ' With no UbiquitousPrint element, the function returns False before any field or
                ' the machine list is changed.
                If xmlNode Is Nothing Then Return False

                ' The storage and client values are each optional. A missing or empty element
                ' leaves the caller's value in place.
                xmlNode = xml.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/Enable/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.Enable = xmlNode.Value
                End If

                xmlNode = xml.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DeleteAfterPrint/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DeleteAfterPrint = xmlNode.Value
                End If

                ' DocDeleteTime is nested, so its Time and AnyValue are written into the
                ' DocDeleteTime object already on StorageFuncSetting.
                xmlNode = xml.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/Time/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.Time = xmlNode.Value
                End If

                xmlNode = xml.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/AnyValue/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.AnyValue = xmlNode.Value
                End If

                xmlNode = xml.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Enable/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Enable = xmlNode.Value
                End If

                xmlNode = xml.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Protocol/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Protocol = xmlNode.Value
                End If

                xmlNode = xml.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/ConnectionTimeout/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.ConnectionTimeout = xmlNode.Value
                End If

                ' The machine list is replaced on every call that gets past the UbiquitousPrint
                ' check, even when the message has no MachineList. Machines the caller held before
                ' the call are not kept.
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = Nothing
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CMachineSettingCollection

                ' SelectNodes gives an empty list when there is no Machine, so the loop is skipped
                ' and the new collection stays as constructed.
                xmlnodes = xml.SelectNodes("//UbiquitousPrint/GroupSetting/MachineList/Machine")
                If xmlnodes IsNot Nothing Then
                    ' Machines are added in document order, one CMachineSetting per Machine
                    ' element, even when neither Index nor Address is found.
                    For Each machineNode As Xml.XmlNode In xmlnodes
                        machineSetting = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CMachineSetting
                        ' The Index is read from this Machine's own element. A Machine without one
                        ' keeps its Index unset.
                        xmlNode = machineNode.SelectSingleNode("Index/text()", xmlns)
                        If xmlNode IsNot Nothing Then
                            machineSetting.Index = xmlNode.Value
                        End If
                        ' .//Address matches an Address at any depth under this Machine.
                        xmlNode = machineNode.SelectSingleNode(".//Address/text()", xmlns)
                        If xmlNode IsNot Nothing Then
                            machineSetting.Address = xmlNode.Value
                        End If
                        UbiquitousPrintSetting.GroupSetting.MachineSettingList.Add(machineSetting)
                    Next
                End If

                ' True means the UbiquitousPrint element was found and every lookup finished
                ' without an exception.
                Return True
            Catch ex As Exception
                xmlNode = Nothing
            End Try
        End Function


#End Region

    End Class
End Namespace
