' Parses XML response strings into setting objects and lists, one Shared function per response
' kind. Each function loads the message into an XmlDocument, registers MessageNamespace under the
' prefix "m", selects elements by XPath and copies their text values. The values go either into an
' object the caller passes in (Panel, System) or into a new list assigned back through the ByRef
' parameter. A function returns True when it reaches its Return True; an exception inside its Try
' yields False, while a malformed message throws from LoadXml before any Try. The two icon
' functions take their result from a file named by the caller, store it as Base64 and delete that
' file. No state is shared, so the functions can be called in any order.
Option Strict On
Imports System.IO
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace Utility
    Partial Public Class CMessageUtility


#Region "GET Response : Panel Setting"
        ''' <summary>
        ''' 'Panel Setting'取得のレスポンスを解析する
        ''' </summary>
        ''' <param name="xmlMessage">Response</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="Panel">Panelオブジェクト。Panelは引数として渡されなければならない</param>
        ''' <returns>True 正常終了, False Error 発生</returns>
        Public Shared Function SetPanelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Panel As Device.AdminSetting.Permanent.CPanel) As Boolean
            ' Fills the caller's Panel in place and never replaces it, so Panel and every nested
            ' object it writes to (AutoReset.CopyInfo, FaxDisplay, InitialMode, SoftKeySetting and
            ' the rest) must already exist. A Nothing there raises NullReferenceException inside
            ' the Try, and the call returns False with the fields set before that point kept.
            Dim xmldoc As New XmlDocument
            Dim xnManager As XmlNamespaceManager
            ' LoadXml and AddNamespace run before the Try, so a malformed message throws
            ' XmlException to the caller instead of returning False. A Nothing MessageNamespace
            ' makes AddNamespace throw ArgumentNullException.
            xmldoc.LoadXml(xmlMessage)
            xnManager = New XmlNamespaceManager(xmldoc.NameTable)
            xnManager.AddNamespace("m", MessageNamespace)
            Dim xnode As XmlNode = xmldoc.SelectSingleNode("//Panel")
            Dim ac As Device.AdminSetting.Permanent.Parameter.CSoftKey
            Try

                ' Without a Panel element anywhere in the document, the method returns False
                ' before it writes to the object.
                xnode = xmldoc.SelectSingleNode("//Panel")
                If xnode Is Nothing Then
                    Return False
                End If

                ' These six children are required: each result is dereferenced with .Value
                ' directly, so a missing element, or one with no text, makes SelectSingleNode
                ' return Nothing and the access throw. For example, a Panel with AdfReset but no
                ' AutoClearByUser leaves Panel.AdfReset set and returns False.
                Panel.AdfReset = xmldoc.SelectSingleNode("//Panel/AdfReset/text()", xnManager).Value
                Panel.AutoClearByUser = xmldoc.SelectSingleNode("//Panel/AutoClearByUser/text()", xnManager).Value
                Panel.CopyDisplay = xmldoc.SelectSingleNode("//Panel/CopyDisplay/text()", xnManager).Value
                Panel.JobDisplay = xmldoc.SelectSingleNode("//Panel/JobDisplay/text()", xnManager).Value
                Panel.Language = xmldoc.SelectSingleNode("//Panel/Language/text()", xnManager).Value
                Panel.Unit = xmldoc.SelectSingleNode("//Panel/Unit/text()", xnManager).Value

                ' Each AutoReset block is optional as a whole, but once its element is present
                ' both Enable and Time must have text, or the exception path returns False. Copy
                ' is stored in CopyInfo; Box, Fax and Scan go to fields of the same name.
                xnode = xmldoc.SelectSingleNode("//Panel/AutoReset/Copy")
                If Not xnode Is Nothing Then
                    Panel.AutoReset.CopyInfo.Enable = xmldoc.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", xnManager).Value
                    Panel.AutoReset.CopyInfo.Time = xmldoc.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", xnManager).Value
                End If

                xnode = xmldoc.SelectSingleNode("//Panel/AutoReset/Box")
                If Not xnode Is Nothing Then
                    Panel.AutoReset.Box.Enable = xmldoc.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", xnManager).Value
                    Panel.AutoReset.Box.Time = xmldoc.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", xnManager).Value
                End If

                xnode = xmldoc.SelectSingleNode("//Panel/AutoReset/Fax")
                If Not xnode Is Nothing Then
                    Panel.AutoReset.Fax.Enable = xmldoc.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", xnManager).Value
                    Panel.AutoReset.Fax.Time = xmldoc.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", xnManager).Value
                End If

                xnode = xmldoc.SelectSingleNode("//Panel/AutoReset/Scan")
                If Not xnode Is Nothing Then
                    Panel.AutoReset.Scan.Enable = xmldoc.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", xnManager).Value
                    Panel.AutoReset.Scan.Time = xmldoc.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", xnManager).Value
                End If

                ' From here on, containers and children are both optional. A missing container
                ' skips its block, and a missing or empty child leaves that field as it was, so
                ' values from construction or an earlier call survive.
                xnode = xmldoc.SelectSingleNode("//Panel/FaxDisplay")
                If Not xnode Is Nothing Then

                    xnode = xmldoc.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                    If Not xnode Is Nothing Then
                        Panel.FaxDisplay.AddressType = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                    If Not xnode Is Nothing Then
                        Panel.FaxDisplay.AutoChangeReceiveDisplay = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                    If Not xnode Is Nothing Then
                        Panel.FaxDisplay.AutoChangeSendDisplay = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                    If Not xnode Is Nothing Then
                        Panel.FaxDisplay.Display = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                    If Not xnode Is Nothing Then
                        Panel.FaxDisplay.Page = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                    If Not xnode Is Nothing Then
                        Panel.FaxDisplay.SearchKey = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                    If Not xnode Is Nothing Then
                        Panel.FaxDisplay.WellUse = xnode.Value
                    End If
                End If

                ' InitialMode/Copy is stored in CopyInfo, while Fax and Scan keep their names; any
                ' of the three may be absent.
                xnode = xmldoc.SelectSingleNode("//Panel/InitialMode")
                If Not xnode Is Nothing Then

                    xnode = xmldoc.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                    If Not xnode Is Nothing Then
                        Panel.InitialMode.CopyInfo = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                    If Not xnode Is Nothing Then
                        Panel.InitialMode.Fax = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                    If Not xnode Is Nothing Then
                        Panel.InitialMode.Scan = xnode.Value
                    End If
                End If

                ' NextJobReset reads Direction, Send and Staple independently, so a message
                ' carrying only Staple changes only that field.
                xnode = xmldoc.SelectSingleNode("//Panel/NextJobReset")
                If Not xnode Is Nothing Then

                    xnode = xmldoc.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                    If Not xnode Is Nothing Then
                        Panel.NextJobReset.Direction = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                    If Not xnode Is Nothing Then
                        Panel.NextJobReset.Send = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                    If Not xnode Is Nothing Then
                        Panel.NextJobReset.Staple = xnode.Value
                    End If
                End If

                ' ScanDisplay has the same optional children as FaxDisplay apart from the first,
                ' which here is AddressTypeDisplay rather than AddressType, and it has no
                ' AutoChange fields.
                xnode = xmldoc.SelectSingleNode("//Panel/ScanDisplay")
                If Not xnode Is Nothing Then

                    xnode = xmldoc.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                    If Not xnode Is Nothing Then
                        Panel.ScanDisplay.AddressTypeDisplay = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                    If Not xnode Is Nothing Then
                        Panel.ScanDisplay.Display = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                    If Not xnode Is Nothing Then
                        Panel.ScanDisplay.Page = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                    If Not xnode Is Nothing Then
                        Panel.ScanDisplay.SearchKey = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                    If Not xnode Is Nothing Then
                        Panel.ScanDisplay.WellUse = xnode.Value
                    End If
                End If

                ' SystemAutoReset carries the same Enable and Time pair as the AutoReset blocks
                ' above, but here each child is optional instead of required once the container
                ' exists.
                xnode = xmldoc.SelectSingleNode("//Panel/SystemAutoReset")
                If Not xnode Is Nothing Then

                    xnode = xmldoc.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                    If Not xnode Is Nothing Then
                        Panel.SystemAutoReset.DefaultInfo = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                    If Not xnode Is Nothing Then
                        Panel.SystemAutoReset.Enable = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                    If Not xnode Is Nothing Then
                        Panel.SystemAutoReset.Time = xnode.Value
                    End If
                End If

                ' ApplicationKey holds four Key/ApplicationId pairs, each field optional on its
                ' own. A message with only Key1 and Key3 updates just those two fields and leaves
                ' both ApplicationIds unchanged.
                xnode = xmldoc.SelectSingleNode("//Panel/ApplicationKey")
                If Not xnode Is Nothing Then

                    xnode = xmldoc.SelectSingleNode("//Panel/ApplicationKey/Key1/text()")
                    If Not xnode Is Nothing Then
                        Panel.ApplicationKey.Key1 = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId1/text()")
                    If Not xnode Is Nothing Then
                        Panel.ApplicationKey.ApplicationId1 = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/ApplicationKey/Key2/text()")
                    If Not xnode Is Nothing Then
                        Panel.ApplicationKey.Key2 = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId2/text()")
                    If Not xnode Is Nothing Then
                        Panel.ApplicationKey.ApplicationId2 = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/ApplicationKey/Key3/text()")
                    If Not xnode Is Nothing Then
                        Panel.ApplicationKey.Key3 = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId3/text()")
                    If Not xnode Is Nothing Then
                        Panel.ApplicationKey.ApplicationId3 = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/ApplicationKey/Key4/text()")
                    If Not xnode Is Nothing Then
                        Panel.ApplicationKey.Key4 = xnode.Value
                    End If

                    xnode = xmldoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId4/text()")
                    If Not xnode Is Nothing Then
                        Panel.ApplicationKey.ApplicationId4 = xnode.Value
                    End If
                End If

                ' These paths start with //SoftKeySetting rather than //Panel, so they match a
                ' SoftKeySetting element anywhere in the document. The four scalars are first
                ' written to the existing SoftKeySetting object, and the rebuild below copies them
                ' onto its replacement.
                xnode = xmldoc.SelectSingleNode("//SoftKeySetting/SlideMenu/text()")
                If Not xnode Is Nothing Then
                    Panel.SoftKeySetting.SlideMenu = xnode.Value
                End If

                xnode = xmldoc.SelectSingleNode("//SoftKeySetting/Tenkey/text()")
                If Not xnode Is Nothing Then
                    Panel.SoftKeySetting.Tenkey = xnode.Value
                End If

                xnode = xmldoc.SelectSingleNode("//SoftKeySetting/ZoomDisplay/text()")
                If Not xnode Is Nothing Then
                    Panel.SoftKeySetting.ZoomDisplay = xnode.Value
                End If

                xnode = xmldoc.SelectSingleNode("//SoftKeySetting/SlideMenuTheme/text()")
                If Not xnode Is Nothing Then
                    Panel.SoftKeySetting.SlideMenuTheme = xnode.Value
                End If
                ' SelectNodes on an XmlDocument returns a list even when nothing matches, so this
                ' block runs for every message that gets this far. SoftKeySetting is swapped for a
                ' new object that receives only the four scalars from the old one; the old
                ' object's SoftkeyList is not carried over, so the new list holds only the Softkey
                ' entries of this message.
                Dim softkey As XmlNodeList = xmldoc.SelectNodes("//SoftKeySetting/SoftkeyList/Softkey")
                If Not softkey Is Nothing Then
                    ' The reference to the previous object is kept so its scalars can still be
                    ' read after Panel.SoftKeySetting is replaced.
                    Dim oldSoftKeySetting As Device.AdminSetting.Permanent.Parameter.CSoftKeySetting = Panel.SoftKeySetting
                    Panel.SoftKeySetting = Nothing
                    Panel.SoftKeySetting = New Device.AdminSetting.Permanent.Parameter.CSoftKeySetting
                    If oldSoftKeySetting IsNot Nothing Then
                        Panel.SoftKeySetting.SlideMenu = oldSoftKeySetting.SlideMenu
                        Panel.SoftKeySetting.Tenkey = oldSoftKeySetting.Tenkey
                        Panel.SoftKeySetting.ZoomDisplay = oldSoftKeySetting.ZoomDisplay
                        Panel.SoftKeySetting.SlideMenuTheme = oldSoftKeySetting.SlideMenuTheme
                    End If
                    ' Key and Index are required for every Softkey: a missing one returns Nothing,
                    ' InnerText throws, and the method returns False with the Softkeys read so far
                    ' already in the new list. An element that is present but empty gives "" and
                    ' does not fail.
                    For Each xNodeSoftkey As XmlElement In softkey
                        If Not xNodeSoftkey Is Nothing Then
                            ac = New Device.AdminSetting.Permanent.Parameter.CSoftKey
                            ac.Key = xNodeSoftkey.SelectSingleNode("Key").InnerText
                            ' ApplicationId is read only for the key "OpenapiAppliAndIws" and is
                            ' optional even then. For every other key, ApplicationId keeps
                            ' whatever a new CSoftKey starts with.
                            If ac.Key = "OpenapiAppliAndIws" Then
                                Dim applicationNode As XmlNode
                                applicationNode = xNodeSoftkey.SelectSingleNode("ApplicationId")
                                If applicationNode IsNot Nothing Then
                                    ac.ApplicationId = applicationNode.InnerText
                                End If
                            End If
                            ac.Index = xNodeSoftkey.SelectSingleNode("Index").InnerText
                            ' Entries are appended in the document order of the Softkey elements;
                            ' the Index text is stored as read and is not used for ordering.
                            Panel.SoftKeySetting.SoftkeyList.Add(ac.Copy)
                        End If
                    Next
                End If
                Return True

            Catch ex As Exception
                ' The Catch has no Return, so execution reaches End Function and the Boolean
                ' result is its default, False. The exception itself is discarded.
                xnode = Nothing
            End Try

        End Function
#End Region

#Region "GET Openapi List"

#Region "Response : Panel App List"
        ''' <summary>
        ''' 'Openapi App List'取得のレスポンスを解析する
        ''' </summary>
        ''' <param name="xmlMessage">Response</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="OpenapiAppList">OpenapiAppListオブジェクト</param>
        ''' <returns>True 正常終了, False Error 発生</returns>
        Public Shared Function SetOpenapiAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppList As Device.AdminSetting.Permanent.COpenapiAppList) As Boolean
            ' A new list is assigned back through the ByRef parameter, so the caller's previous
            ' list object is left untouched. The caller's variable already points at the new list
            ' if a later step throws.
            Dim xmldoc As New XmlDocument
            Dim xnManager As XmlNamespaceManager
            Dim targetNode As XmlNodeList
            Dim countNum As Integer = 0
            Dim OpenapiApp As Device.AdminSetting.Permanent.Parameter.COpenapiApp
            xmldoc.LoadXml(xmlMessage)
            xnManager = New XmlNamespaceManager(xmldoc.NameTable)
            xnManager.AddNamespace("m", MessageNamespace)

            Try
                ' Each OpenapiAppList element in the document becomes one entry. With none, the
                ' loop body never runs and True is returned with an empty list.
                targetNode = xmldoc.SelectNodes("//OpenapiAppList")
                If targetNode Is Nothing Then
                    Return False
                End If
                OpenapiAppList = New Device.AdminSetting.Permanent.COpenapiAppList
                For Each openapiAppNode As XmlNode In targetNode
                    OpenapiApp = New Device.AdminSetting.Permanent.Parameter.COpenapiApp
                    ' These paths begin with //, so they search the whole document, not just
                    ' openapiAppNode, and countNum pairs the n-th element with the n-th
                    ' IconRegistration and AppListName text in document order. For example,
                    ' elements holding "1","x" and "0","y" give (1,x) then (0,y). If one element
                    ' lacks a field, later texts move onto earlier entries and the last
                    ' Item(countNum) returns Nothing, so .Value throws and the call returns False.
                    OpenapiApp.IconRegistration = openapiAppNode.SelectNodes("//OpenapiAppList/IconRegistration/text()", xnManager).Item(countNum).Value
                    OpenapiApp.AppListName = openapiAppNode.SelectNodes("//OpenapiAppList/AppListName/text()", xnManager).Item(countNum).Value
                    OpenapiAppList.Add(OpenapiApp)
                    countNum += 1
                Next
                Return True
            Catch ex As Exception
                ' No Return follows, so the function ends with its default result, False.
                targetNode = Nothing
            End Try
        End Function
#End Region

#Region "Response : Panel App Icon Data"
        ''' <summary>
        ''' 'Openapi Icon Data'取得のレスポンスを解析する
        ''' </summary>
        ''' <param name="xmlMessage">Response</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="fileName">画像が保存されたファイル</param>
        ''' <param name="OpenapiApp">OpenapiAppオブジェクト。OpenapiAppは引数として渡されなければならない</param>
        ''' <returns>True 正常終了, False Error 発生</returns>
        Public Shared Function SetOpenapiIconData_App(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiApp As Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Boolean
            ' The icon bytes come from the file named by fileName, not from xmlMessage. The
            ' message is still parsed first, outside the Try, so malformed XML throws before the
            ' Finally is set up and the file is then neither read nor deleted.
            Dim xmldoc As New XmlDocument
            Dim targetNode As XmlNodeList
            Dim countNum As Integer = 0
            Dim XmlNamespaceManageres As XmlNamespaceManager
            Dim fso As System.IO.FileStream = Nothing
            Dim byteArray As Byte()
            ' The byte count is fixed at 15414; Base64 of 15414 bytes (5138 groups of three) is
            ' always 20552 characters.
            Dim dataNum As Integer = 15414

            xmldoc.LoadXml(xmlMessage)
            XmlNamespaceManageres = New XmlNamespaceManager(xmldoc.NameTable)
            XmlNamespaceManageres.AddNamespace("m", MessageNamespace)
            Try
                ' FileMode.Open requires the file to exist. A missing file throws here, the Catch
                ' returns False and the Finally still runs.
                fso = New FileStream(fileName, FileMode.Open)
                byteArray = New Byte(dataNum - 1) {}
                ' The encoded buffer is always dataNum bytes whatever Read returns. Bytes the file
                ' does not supply stay zero, and content past byte 15414 is not read, so IconData
                ' always has 20552 characters.
                fso.Read(byteArray, 0, dataNum)
                OpenapiApp.IconData = System.Convert.ToBase64String(byteArray)
                Return True
            Catch ex As Exception
                targetNode = Nothing
                Return False
            Finally
                If fso IsNot Nothing Then
                    fso.Close()
                End If
                fso = Nothing
                If File.Exists(fileName) Then
                    File.Delete(fileName)
                End If
            End Try
        End Function
#End Region
#End Region

#Region "GET OpenapiAppGroupList"

        ''' <summary>
        ''' Follows the same steps as SetOpenapiAppList, with four required fields per
        ''' OpenapiAppGroup: Index, IconRegistration, Enable and GroupName. Each is paired to its
        ''' element by position across the whole document, and the new list replaces the caller's
        ''' through ByRef.
        ''' </summary>
        Public Shared Function SetOpenapiAppGroupList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppGroupList As Device.AdminSetting.Permanent.COpenapiAppGroupList) As Boolean
            Dim xmldoc As New XmlDocument
            Dim xnManager As XmlNamespaceManager
            Dim targetNode As XmlNodeList
            Dim countNum As Integer = 0
            Dim OpenapiAppGroup As Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup
            xmldoc.LoadXml(xmlMessage)
            xnManager = New XmlNamespaceManager(xmldoc.NameTable)
            xnManager.AddNamespace("m", MessageNamespace)

            Try
                targetNode = xmldoc.SelectNodes("//OpenapiAppGroup")
                If targetNode Is Nothing Then
                    Return False
                End If
                OpenapiAppGroupList = New Device.AdminSetting.Permanent.COpenapiAppGroupList
                For Each openapiAppGroupNode As XmlNode In targetNode
                    OpenapiAppGroup = New Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup
                    ' For example, three OpenapiAppGroup elements give countNum 0, 1 and 2, so
                    ' each of the four document-wide queries must yield at least three text nodes.
                    ' Otherwise Item returns Nothing and the call returns False.
                    OpenapiAppGroup.Index = openapiAppGroupNode.SelectNodes("//OpenapiAppGroup/Index/text()", xnManager).Item(countNum).Value
                    OpenapiAppGroup.IconRegistration = openapiAppGroupNode.SelectNodes("//OpenapiAppGroup/IconRegistration/text()", xnManager).Item(countNum).Value
                    OpenapiAppGroup.Enable = openapiAppGroupNode.SelectNodes("//OpenapiAppGroup/Enable/text()", xnManager).Item(countNum).Value
                    OpenapiAppGroup.GroupName = openapiAppGroupNode.SelectNodes("//OpenapiAppGroup/GroupName/text()", xnManager).Item(countNum).Value
                    OpenapiAppGroupList.Add(OpenapiAppGroup)
                    countNum += 1
                Next
                Return True
            Catch ex As Exception
                ' No Return follows, so the function ends with its default result, False.
                targetNode = Nothing
            End Try

        End Function

#End Region

#Region "Response : Group Icon Data"
        ''' <summary>
        ''' 'Openapi Icon Data'取得のレスポンスを解析する
        ''' </summary>
        ''' <param name="xmlMessage">Response</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="fileName">画像が保存されたファイル</param>
        ''' <param name="OpenapiAppGroup">OpenapiAppGroupオブジェクト。OpenapiAppGroupは引数として渡されなければならない</param>
        ''' <returns>True 正常終了, False Error 発生</returns>
        Public Shared Function SetOpenapiIconData_Group(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiAppGroup As Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup) As Boolean
            ' Reads and deletes the icon file exactly as the app version does, writing the Base64
            ' text to the group's IconData. Its Catch has no Return, but the result on failure is
            ' still the Boolean default, False.
            Dim xmldoc As New XmlDocument
            Dim targetNode As XmlNodeList
            Dim countNum As Integer = 0
            Dim XmlNamespaceManageres As XmlNamespaceManager
            Dim fso As System.IO.FileStream = Nothing
            Dim byteArray As Byte()
            Dim dataNum As Integer = 15414

            xmldoc.LoadXml(xmlMessage)
            XmlNamespaceManageres = New XmlNamespaceManager(xmldoc.NameTable)
            XmlNamespaceManageres.AddNamespace("m", MessageNamespace)
            Try
                fso = New FileStream(fileName, FileMode.Open)
                byteArray = New Byte(dataNum - 1) {}
                fso.Read(byteArray, 0, dataNum)
                OpenapiAppGroup.IconData = System.Convert.ToBase64String(byteArray)
                Return True
            Catch ex As Exception
                targetNode = Nothing
            Finally
                If fso IsNot Nothing Then
                    fso.Close()
                End If
                fso = Nothing
                If File.Exists(fileName) Then
                    File.Delete(fileName)
                End If
            End Try
        End Function
#End Region

#Region "PUT Response : Group information"
        ''' <summary>
        ''' 'group information'取得のレスポンスを解析する
        ''' </summary>
        ''' <param name="xmlMessage">Response</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="GroupAffiliationAppList">GroupAffiliationAppListオブジェクト</param>
        ''' <returns>True 正常終了, False Error 発生</returns>
        Public Shared Function SetGroupAffiliationAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAffiliationAppList As Device.AdminSetting.Permanent.CGroupAffiliationAppList) As Boolean
            ' The paths here are relative to each GroupAffiliationApp element, with no leading //,
            ' so a field is never taken from a neighbouring element and entries cannot shift. The
            ' new list replaces the caller's through ByRef.
            Dim xmldoc As New XmlDocument
            Dim xnManager As XmlNamespaceManager
            Dim targetNode As XmlNodeList
            Dim targetNode_Add As XmlNode
            Dim countNum As Integer = 0
            Dim GroupAffiliationApp As Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp
            xmldoc.LoadXml(xmlMessage)
            xnManager = New XmlNamespaceManager(xmldoc.NameTable)
            xnManager.AddNamespace("m", MessageNamespace)

            Try
                targetNode = xmldoc.SelectNodes("//GroupAffiliationApp")
                If targetNode Is Nothing Then
                    Return False
                End If
                GroupAffiliationAppList = New Device.AdminSetting.Permanent.CGroupAffiliationAppList
                For Each GroupAffiliationAppNode As XmlNode In targetNode
                    GroupAffiliationApp = New Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp
                    ' Each child is read from this GroupAffiliationApp; a missing or empty one leaves the
                    ' field at the value it got from New.
                    targetNode_Add = GroupAffiliationAppNode.SelectSingleNode("AppId/text()", xnManager)
                    If targetNode_Add IsNot Nothing Then
                        GroupAffiliationApp.AppId = GroupAffiliationAppNode.SelectSingleNode("AppId/text()", xnManager).Value
                    End If
                    targetNode_Add = GroupAffiliationAppNode.SelectSingleNode("AppName/text()", xnManager)
                    If targetNode_Add IsNot Nothing Then
                        GroupAffiliationApp.AppName = GroupAffiliationAppNode.SelectSingleNode("AppName/text()", xnManager).Value
                    End If
                    targetNode_Add = GroupAffiliationAppNode.SelectSingleNode("AppGroupIndex/text()", xnManager)
                    If targetNode_Add IsNot Nothing Then
                        GroupAffiliationApp.AppGroupIndex = GroupAffiliationAppNode.SelectSingleNode("AppGroupIndex/text()", xnManager).Value
                    End If
                    GroupAffiliationAppList.Add(GroupAffiliationApp)
                    countNum += 1
                Next
                ' Every GroupAffiliationApp element produces an entry, even one with no children,
                ' so the list length equals the element count.
                Return True
            Catch ex As Exception
                ' No Return follows, so the function ends with its default result, False.
                targetNode = Nothing
            End Try

        End Function
#End Region

#Region "PUT Panel TopMenu"
        ''' <summary>
        ''' 'PanelTopMenuList'取得のレスポンスを解析する
        ''' </summary>
        ''' <param name="xmlMessage">Response</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="PanelTopMenuList">PanelTopMenuListオブジェクト</param>
        ''' <returns>True 正常終了, False Error 発生</returns>
        Public Shared Function SetPanelTopMenu(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef PanelTopMenuList As Device.AdminSetting.Permanent.CPanelTopMenuList) As Boolean
            ' Each PanelTopMenuList element is one menu entry. Index and SelectFunction are
            ' required and paired by position across the document, as in SetOpenapiAppList, and
            ' the new list replaces the caller's through ByRef.
            Dim xmldoc As New XmlDocument
            Dim xnManager As XmlNamespaceManager
            Dim targetNode As XmlNodeList
            Dim countNum As Integer = 0
            Dim PanelTopMenu As Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
            xmldoc.LoadXml(xmlMessage)
            xnManager = New XmlNamespaceManager(xmldoc.NameTable)
            xnManager.AddNamespace("m", MessageNamespace)

            Try
                targetNode = xmldoc.SelectNodes("//PanelTopMenuList")
                If targetNode Is Nothing Then
                    Return False
                End If
                PanelTopMenuList = New Device.AdminSetting.Permanent.CPanelTopMenuList
                For Each PanelTopMenuNode As XmlNode In targetNode
                    PanelTopMenu = New Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
                    PanelTopMenu.Index = PanelTopMenuNode.SelectNodes("//PanelTopMenuList/Index/text()", xnManager).Item(countNum).Value
                    PanelTopMenu.SelectFunction = PanelTopMenuNode.SelectNodes("//PanelTopMenuList/SelectFunction/text()", xnManager).Item(countNum).Value
                    ' String.Equals is ordinal and case-sensitive, so only the exact text
                    ' "OpenapiAppGroup" triggers the group id lookup. For other functions
                    ' OpenapiAppGroupId stays as constructed.
                    If PanelTopMenu.SelectFunction.Equals("OpenapiAppGroup") Then
                        ' The Index text is placed in a 1-based XPath position predicate that
                        ' counts PanelTopMenuList siblings under one parent. For example, Index
                        ' "2" builds //PanelTopMenuList[2]/OpenapiAppGroupId/text() and reads the
                        ' second such element. Index "0" matches nothing, and a missing id throws,
                        ' so the call returns False.
                        PanelTopMenu.OpenapiAppGroupId = PanelTopMenuNode.SelectSingleNode(String.Format("//PanelTopMenuList[{0}]/OpenapiAppGroupId/text()", PanelTopMenu.Index)).Value
                    End If
                    PanelTopMenuList.Add(PanelTopMenu)
                    countNum += 1
                Next
                Return True
            Catch ex As Exception
                targetNode = Nothing
            End Try

        End Function
#End Region

#Region "PUT OpenapiApplicationEntryList"
        ''' <summary>
        ''' 'OpenapiApplicationEntryList'取得のレスポンスを解析する
        ''' </summary>
        ''' <param name="xmlMessage">Response</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="OpenapiApplicationEntryList">OpenapiApplicationEntryListオブジェクト</param>
        ''' <returns>True 正常終了, False Error 発生</returns>
        Public Shared Function SetOpenapiApplicationEntryList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiApplicationEntryList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList) As Boolean
            ' Reads a required Index and Name from each OpenapiApplicationEntry, paired by
            ' position across the document through countNum as in the other list parsers. The new
            ' list replaces the caller's through ByRef.
            Dim xmldoc As New XmlDocument
            Dim xnManager As XmlNamespaceManager
            Dim targetNode As XmlNodeList
            Dim countNum As Integer = 0
            Dim OpenapiApplicationEntry As Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntry
            xmldoc.LoadXml(xmlMessage)
            xnManager = New XmlNamespaceManager(xmldoc.NameTable)
            xnManager.AddNamespace("m", MessageNamespace)
            targetNode = xmldoc.SelectNodes("//OpenapiApplicationEntry")
            Try
                targetNode = xmldoc.SelectNodes("//OpenapiApplicationEntry")
                If targetNode Is Nothing Then
                    Return False
                End If
                OpenapiApplicationEntryList = New Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList
                For Each OpenapiApplicationEntryNode As XmlNode In targetNode
                    OpenapiApplicationEntry = New Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntry
                    ' For example, two entries need at least two Index texts and two Name texts in
                    ' the document; if the second entry has no Name, Item(1) is Nothing and the
                    ' call returns False.
                    OpenapiApplicationEntry.Index = OpenapiApplicationEntryNode.SelectNodes("//OpenapiApplicationEntry/Index/text()", xnManager).Item(countNum).Value
                    OpenapiApplicationEntry.Name = OpenapiApplicationEntryNode.SelectNodes("//OpenapiApplicationEntry/Name/text()", xnManager).Item(countNum).Value
                    OpenapiApplicationEntryList.Add(OpenapiApplicationEntry)
                    countNum += 1
                Next
                Return True
            Catch ex As Exception
                ' No Return follows, so the function ends with its default result, False.
                targetNode = Nothing
            End Try

        End Function
#End Region

#Region "GET Response : System Setting"
        ''' <summary>
        ''' 'System Setting'取得のレスポンスを解析する
        ''' </summary>
        ''' <param name="xmlMessage">Response</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="SystemPermanentSetting">SystemPermanentSettingオブジェクト。SystemPermanentSettingは引数として渡されなければならない</param>
        ''' <returns>True 正常終了, False Error 発生</returns>
        Public Shared Function SetSystemSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As Device.AdminSetting.Permanent.CSystemPermanentSetting) As Boolean
            ' Updates the caller's object in place, like SetPanelSetting. Only the System element
            ' is required: an empty System returns True with nothing changed.
            ' DeviceNameAddrSetting must already exist when Address or Name is present, or the
            ' exception path returns False.
            Dim xmldoc As New XmlDocument
            Dim xnManager As XmlNamespaceManager
            xmldoc.LoadXml(xmlMessage)
            xnManager = New XmlNamespaceManager(xmldoc.NameTable)
            xnManager.AddNamespace("m", MessageNamespace)
            Dim xnode As XmlNode = xmldoc.SelectSingleNode("//System")
            Try

                xnode = xmldoc.SelectSingleNode("//System")
                If xnode Is Nothing Then
                    Return False
                End If
                ' KeyMode, Address and Name are each optional and independent, so a message
                ' carrying only Name leaves KeyMode and Address as they were.
                xnode = xmldoc.SelectSingleNode("//System/KeyMode/text()")
                If Not xnode Is Nothing Then
                    SystemPermanentSetting.KeyMode = xnode.Value
                End If
                xnode = xmldoc.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
                If Not xnode Is Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Address = xnode.Value
                End If
                xnode = xmldoc.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
                If Not xnode Is Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Name = xnode.Value
                End If

                Return True

            Catch ex As Exception
                ' No Return follows, so the function ends with its default result, False.
                xnode = Nothing
            End Try

        End Function
#End Region

    End Class
End Namespace
