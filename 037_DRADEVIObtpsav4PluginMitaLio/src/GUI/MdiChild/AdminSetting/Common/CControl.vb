' Drives one page of the administrator settings editor: a details ListView that summarises each
' setting with its edit status, label, current value and error text, kept in step with the
' container control that holds the editing widgets. Every per-setting dispatch here first maps the
' setting through GetTreeType to its group and then forwards to that group's Process class with
' the container, so the setting logic itself lives in those classes. Rows are built by
' BeginUpdateListView, a run of CreateViewSubItem calls and EndUpdateListView, refreshed by
' ReviewSubItem, and edits are pushed into a device by DataChengedProcess. Defaults come from the
' device settings captured at construction, and the LDAP slot given there decides which server
' group LDAP server settings fall into.
Namespace GUI.MdiChild.AdminSetting.Common
    ''' <summary>
    ''' One instance serves one list view and one container. All fields except mySelectedIndex are
    ''' set in the constructor and never reassigned; mySelectedIndex is written by
    ''' BeginUpdateListView and read by EndUpdateListView, so those two must be called as a pair
    ''' around the row-building calls.
    ''' </summary>
    Public Class CControl
        ''' <summary>
        ''' Summary list. Each row's Tag holds its TypeAdminSetting, and its text plus subitems are,
        ''' in order, status, label, value and error text; ReviewSubItem rewrites them by position
        ''' 0, 2 and 3, so the order set in CreateViewSubItem must not change without changing those
        ''' indices.
        ''' </summary>
        Private mySettingList As ListView
        ''' <summary>
        ''' Container passed as the first argument of every Process call made here; GetControl
        ''' obtains the widget for a setting by handing this container and the setting to the
        ''' group's Process class, so it has to hold the widgets for every setting that gets a row.
        ''' </summary>
        Private myControl As Control
        ''' <summary>
        ''' Baseline settings read only by GetDefaultData. DataChengedProcess writes into the
        ''' DeviceAdminSetting of the device it is given rather than through this field, so the
        ''' status of a row compares the current widget values against the settings held here.
        ''' </summary>
        Private myOriginalDeviceAdminSetting As DataObjectV401.Device.CDeviceAdminSetting
        ''' <summary>
        ''' Row to reselect after the list is refilled; zero when nothing was selected, so the first
        ''' row is then selected again.
        ''' </summary>
        Private mySelectedIndex As Integer
        ''' <summary>
        ''' Source of the error list checked for every row and of the status texts shown in the
        ''' first column.
        ''' </summary>
        Private myParameterInfo As CParameterInfo
        ''' <summary>
        ''' LDAP server slot, 0 to 4 for servers 1 to 5, or -1 when the constructor's default is
        ''' used; GetTreeType places LDAP server settings into a server group only for 0 to 4.
        ''' </summary>
        Private myLdapIndex As Integer

        ''' <summary>
        ''' Stores references only; nothing is read from the list view, container or settings until
        ''' a method is called. Leaving intLdapIndex at -1 means GetTreeType finds no server group
        ''' for LDAP server settings, so the dispatchers here take no branch for them.
        ''' </summary>
        Public Sub New(ByVal objControl As Control, ByVal objOriginalDeviceAdminSetting As DataObjectV401.Device.CDeviceAdminSetting, ByVal objSettingList As ListView, ByVal objParameterInfo As CParameterInfo, Optional ByVal intLdapIndex As Integer = -1)
            myControl = objControl
            myOriginalDeviceAdminSetting = objOriginalDeviceAdminSetting
            mySettingList = objSettingList
            myParameterInfo = objParameterInfo
            myLdapIndex = intLdapIndex
        End Sub

        ''' <summary>
        ''' Adds the columns, with the widths fixed per mode: edit mode gets four columns (status
        ''' 75, item 120, value 200, result 350), read-only mode only item 200 and value 545.
        ''' Columns are appended to whatever the list already has, so call this once per list view
        ''' before any rows are added.
        ''' </summary>
        Public Sub InitListView(ByVal intScrollBarWidth As Integer, Optional ByVal blnReadOnly As Boolean = False)
            Dim new_width As Double
            new_width = mySettingList.Width - intScrollBarWidth

            Dim intWidth1 As Integer
            Dim intWidth2 As Integer
            Dim intWidth3 As Integer
            Dim intWidth4 As Integer
            ' Edit-mode widths sum to 745, and the read-only item and value widths also sum to
            ' 745, so both layouts span the same total.
            If Not blnReadOnly Then
                intWidth1 = 75
                intWidth2 = 120
                intWidth3 = 200
                intWidth4 = 350
            Else
                intWidth1 = 0
                intWidth2 = 200
                intWidth3 = 545
                intWidth4 = 0
            End If

            With mySettingList
                ' BeginUpdate and EndUpdate suspend repainting, so the property changes and the
                ' column additions below draw once instead of once per step.
                .BeginUpdate()
                ' Details view with full-row, single selection lets a whole row stand for one
                ' setting and leaves at most one selected index, which is what BeginUpdateListView
                ' reads as SelectedIndices(0).
                .View = View.Details
                .MultiSelect = False
                .GridLines = True
                .CheckBoxes = False
                ' Keeping the highlight visible when the list loses focus means the selected row
                ' stays marked while the user edits the widgets in the container.
                .HideSelection = False
                ' Headers do not respond to clicks, so the rows keep the order in which
                ' CreateViewSubItem added them.
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .FullRowSelect = True
                .HoverSelection = False

                ' Status and Result columns exist only in edit mode; the Item and Value columns
                ' are added in both modes.
                If Not blnReadOnly Then
                    .Columns.Add(Library.CResource.GetResource("ColumnName_Status", "", ""), intWidth1, HorizontalAlignment.Left)
                End If
                .Columns.Add(Library.CResource.GetResource("ColumnName_Item", "", ""), intWidth2, HorizontalAlignment.Left)
                .Columns.Add(Library.CResource.GetResource("ColumnName_Value", "", ""), intWidth3, HorizontalAlignment.Left)
                If Not blnReadOnly Then
                    .Columns.Add(Library.CResource.GetResource("ColumnName_Result", "", ""), intWidth4, HorizontalAlignment.Left)
                End If
                .EndUpdate()
            End With

        End Sub

        ''' <summary>
        ''' Remembers the selected row and empties the list ahead of a rebuild. With no selection
        ''' the remembered index stays 0, so EndUpdateListView will select the first row.
        ''' </summary>
        Public Sub BeginUpdateListView()
            'パラメータの一覧表示
            mySelectedIndex = 0
            If mySettingList.SelectedItems.Count > 0 Then
                mySelectedIndex = mySettingList.SelectedIndices(0)
            End If
            ' Clearing the items keeps the columns created by InitListView, so the rebuilt rows
            ' fall into the same layout.
            mySettingList.Items.Clear()

        End Sub

        ''' <summary>
        ''' Reselects the row remembered by BeginUpdateListView. The rebuilt list must hold more
        ''' rows than that index, or the Items indexer throws: if row 7 was selected and the refill
        ''' adds only 5 rows, ArgumentOutOfRangeException is raised; an empty list fails even for
        ''' index 0.
        ''' </summary>
        Public Sub EndUpdateListView()
            'パラメータの一覧表示
            mySettingList.Items(mySelectedIndex).Selected = True
        End Sub

        ''' <summary>
        ''' Appends one row for a setting and registers it in the caller's array. The row text is
        ''' the status from GetEditMode, the subitems are the resource label, the value from
        ''' GetDisplayValue and the error text GetEditMode left in strError, and the row Tag keeps
        ''' enmType for ReviewSubItem. The setting is then appended to intListIndex and the widget's
        ''' Tag is set to its slot number.
        ''' </summary>
        Public Sub CreateViewSubItem(ByVal strNameResource As String, ByVal enmType As CConst.TypeAdminSetting, ByRef intListIndex() As CConst.TypeAdminSetting)
            'パラメータの一覧表示
            Dim strTitle As String
            Dim intValue As Integer
            Dim strValue As String
            Dim strError As String = ""
            ' The label is looked up once here from the resource key; ReviewSubItem never rewrites
            ' subitem 1, so a label stays as it was when the row was added.
            strTitle = Library.CResource.GetResource(strNameResource, "", "")
            ' The shown value is read before the row is added, through the same group dispatch
            ' that GetEditMode uses for its comparison data.
            strValue = GetDisplayValue(enmType)
            Dim enmTreeEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            ' GetEditMode runs as the argument of Items.Add, before the With block starts, so
            ' strError already holds this row's error text when the third subitem is added below.
            With mySettingList.Items.Add(GetEditMode(enmType, myParameterInfo.AdminErrorList, strError, enmTreeEditFlag, myLdapIndex))
                ' Adding label, value and error in this order gives them subitem indices 1, 2 and
                ' 3, the positions ReviewSubItem rewrites by number.
                With .SubItems
                    .Add(strTitle)
                    .Add(strValue)
                    .Add(strError)
                End With
                ' The enum is stored in the Tag as Object and converted back in ReviewSubItem,
                ' which has no other way of knowing which setting a row shows.
                .Tag = enmType
            End With

            ' New slot is one past the array's upper bound, or 0 when the caller passes Nothing.
            ' Example: starting from Nothing the slot is 0 and the array gets one element; the
            ' next call sees UBound 0, uses slot 1 and grows the array to two elements.
            If intListIndex Is Nothing Then
                intValue = 0
            Else
                intValue = UBound(intListIndex) + 1
            End If
            ' GetControl has to return a widget for enmType, since its Tag is set at once. The Tag
            ' receives the slot as text, for example "1", which links the widget to
            ' intListIndex(1), where enmType is stored just below.
            With GetControl(enmType)
                .Tag = intValue.ToString
                ' ReDim Preserve allocates a larger array and copies the existing elements, and
                ' because intListIndex is ByRef the caller's variable ends up referring to the
                ' enlarged array.
                ReDim Preserve intListIndex(intValue)
                intListIndex(intValue) = enmType
            End With
        End Sub

        ''' <summary>
        ''' Refreshes every row from the current widget state and returns one flag for the whole
        ''' page. Each row's status, value and error text are recomputed, rows whose widget is
        ''' disabled are drawn dimmed, and the per-row flags are folded into the result. Rows are
        ''' identified by their Tag, not by position, so this works for any row order.
        ''' </summary>
        Public Function ReviewSubItem(Optional ByVal intIndex As Integer = -1) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Dim enmTreeEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Dim enmResult As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Dim enmType As CConst.TypeAdminSetting
            Dim strError As String = ""
            ' Result starts at Check; with no rows the loop does nothing and Check is returned.
            enmResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Check
            Dim lvItem As ListViewItem
            For Each lvItem In mySettingList.Items
                With lvItem
                    ' The Tag is an Object; assigning it to the enum relies on implicit
                    ' conversion, which compiles only with Option Strict off.
                    enmType = .Tag
                    ' GetEditMode writes strError and enmTreeEditFlag through its ByRef
                    ' parameters; both variables are shared by all rows and reused on each pass.
                    .SubItems(0).Text = GetEditMode(enmType, myParameterInfo.AdminErrorList, strError, enmTreeEditFlag, myLdapIndex)
                    ' Value and error columns are rewritten, the label in subitem 1 is left as
                    ' built.
                    .SubItems(2).Text = GetDisplayValue(enmType)
                    .SubItems(3).Text = strError
                    ' The widget's Enabled state decides the row colour: WindowText for enabled,
                    ' ControlDark for disabled. GetControl must resolve a widget for every tagged
                    ' setting here too.
                    If GetControl(enmType).Enabled = True Then
                        .ForeColor = SystemColors.WindowText
                    Else
                        .ForeColor = SystemColors.ControlDark
                    End If

                    ' Folding: while the running result equals 3 it takes the row's flag;
                    ' otherwise only a row flag of 5 replaces it, and once it is 5 no later row
                    ' changes it. Example: with 3 at the first row, flags 3, 4, 3, 5, 4 give 3, 4,
                    ' 4, 5, 5.
                    If enmResult = 3 Then ' Checkプラグインが未設定時のみ
                        enmResult = enmTreeEditFlag
                    ElseIf enmTreeEditFlag = 5 AndAlso enmResult <> 5 Then    ' エラーの方が優先度が高い
                        enmResult = enmTreeEditFlag
                    End If
                End With
            Next

            Return enmResult
        End Function

        'extend parameter intLdapIndex 2012/04/16
        Public Function GetEditMode(ByVal enmType As CConst.TypeAdminSetting, ByVal objErrorList As ErrorList.CErrorItemCollection, ByRef strResultMessage As String, ByRef enmTreeEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag, ByVal intLdapIndex As Integer) As String
            Try
                Dim strErrorResource As String = ""
                Dim strErrorMsg As String = ""
                ' The two strings passed in are read only on the error path below, after this call
                ' has had the chance to fill them; on the no-error path they are ignored.
                If objErrorList.IsFoundError(enmType, strErrorResource, strErrorMsg, intLdapIndex) = False Then


                    Dim strDisplayValue As String = GetDisplayData(enmType)
                    Dim strDefaultValue As String = GetDefaultData(enmType)
                    ' Exact text comparison, so formatting counts: a widget showing "010" against
                    ' a baseline of "10" is treated as edited even if the numbers agree. Both
                    ' sides must therefore be produced in the same format for a setting.
                    If strDisplayValue <> strDefaultValue Then
                        enmTreeEditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Edit
                        strResultMessage = ""
                        Return myParameterInfo.GetStatusMessage(DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Edit)
                    Else
                        enmTreeEditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Check
                        strResultMessage = ""
                        ' Unchanged rows show an empty status and an empty result message, so only
                        ' edited and failing rows stand out.
                        Return ""
                    End If
                End If
                ' エラーがある場合
                enmTreeEditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.[Error]
                ' Result text is the resource string, plus a space and the extra message when
                ' there is one. Example: resource text "Out of range" with extra "1-99" gives "Out
                ' of range 1-99"; with an empty extra it stays "Out of range".
                strResultMessage = Library.CResource.GetResource(strErrorResource, "", "")
                If strErrorMsg <> "" Then
                    strResultMessage = strResultMessage & Space(1) & strErrorMsg
                End If
                Return myParameterInfo.GetStatusMessage(DataObjectV401.Device.Common.CEnumDefine.EEditFlag.[Error])
            Catch ex As Exception
            End Try
            ' Reached only when an exception was caught above; the status is then empty and the
            ' ByRef outputs keep whatever they held before the call, which in ReviewSubItem is the
            ' previous row's values.
            Return ""

        End Function

        ''' <summary>
        ''' Returns the text used to detect edits, obtained by the group's Process class from the
        ''' container. It is compared exactly with GetDefaultData, so both must describe a setting
        ''' in the same form; an unmatched group yields "", which then matches only an empty
        ''' default.
        ''' </summary>
        Private Function GetDisplayData(ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strResult As String = ""
            ' Group lookup uses myLdapIndex, while GetEditMode hands its own index to the error
            ' list; the callers shown here both pass myLdapIndex, so the two agree.
            Select Case GetTreeType(enmType, myLdapIndex)
                ' Device identification settings form the root group; the Case order below follows
                ' the group list and has no bearing on the result, since each group value appears
                ' in one branch.
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRootType
                    strResult = Process.CAdminSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOnLineSupportType
                    strResult = Process.COnlineSupportSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanType
                    strResult = Process.CScannerSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxRootType
                    strResult = Process.CFaxSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                    strResult = Process.Fax.CMultiLineSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSecurityRootType
                    strResult = Process.CSecurityInfo.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPowerManageRootType
                    strResult = Process.CPawerManageInfo.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSleepSettingType
                    strResult = Process.PowerManage.CSleepSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWeeklySettingType
                    strResult = Process.PowerManage.CWeeklyTimerSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                    strResult = Process.PowerManage.CRunSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkRootType
                    strResult = Process.CNetworkInfo.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminDnsType
                    strResult = Process.Network.CDnsSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRawType
                    strResult = Process.Network.CRawSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRootType
                    strResult = Process.Network.CIPFilteringInfo.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                    strResult = Process.Network.IPFiltering.CAdmission.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                    strResult = Process.Network.IPFiltering.CRejection.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetWareType
                    strResult = Process.Network.CNetwereSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIppType
                    strResult = Process.Network.CIppSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFtpType
                    strResult = Process.Network.CFtpSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSnmpType
                    strResult = Process.Network.CSnmpSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmbType
                    strResult = Process.Network.CSmbSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminAppleTalkType
                    strResult = Process.Network.CAppleTalkSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminBonjourType
                    strResult = Process.Network.CBonjourSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapType
                    strResult = Process.Network.CLdapSetting.GetDisplayData(myControl, enmType)
                ' The five LDAP server groups share one Process class and no slot is passed here,
                ' unlike GetDefaultData, so the data depends only on myControl and enmType.
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer1Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer2Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer3Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer4Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer5Type
                    strResult = Process.Network.LDAP.CServerSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailSmtpType
                    strResult = Process.Network.CEmailSmtpSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailPopType
                    strResult = Process.Network.CEmailPopSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTcpSocketType
                    strResult = Process.Network.CTcpSocketSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTimeCompensationType
                    strResult = Process.Network.CTimeCompensationSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                    strResult = Process.CReferGroupSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
                    strResult = Process.CNetworkFaxSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmimeSettingType
                    strResult = Process.Network.CSmimeSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                    strResult = Process.Network.CMailReseiveSmtpSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                    strResult = Process.Network.CIpV6AddressSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpSecSettingType
                    strResult = Process.Network.CIpSecSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                    strResult = Process.Network.CWebDavServerSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavSettingType
                    strResult = Process.Network.CWebDavSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                    strResult = Process.Network.CWebServiceSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                    strResult = Process.Network.CPrintServiceSetting.GetDisplayData(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                    strResult = Process.Network.CScanServiceSetting.GetDisplayData(myControl, enmType)
            End Select
            Return strResult
        End Function

        ''' <summary>
        ''' Returns the baseline text for a setting from myOriginalDeviceAdminSetting, with
        ''' myControl also passed to most groups; "" when no group matches. GetEditMode compares it
        ''' with GetDisplayData to decide whether a row is edited.
        ''' </summary>
        Private Function GetDefaultData(ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strResult As String = ""

            Select Case GetTreeType(enmType, myLdapIndex)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRootType
                    strResult = Process.CAdminSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOnLineSupportType
                    strResult = Process.COnlineSupportSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanType
                    strResult = Process.CScannerSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxRootType
                    strResult = Process.CFaxSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                    strResult = Process.Fax.CMultiLineSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSecurityRootType
                    strResult = Process.CSecurityInfo.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPowerManageRootType
                    strResult = Process.CPawerManageInfo.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSleepSettingType
                    strResult = Process.PowerManage.CSleepSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWeeklySettingType
                    strResult = Process.PowerManage.CWeeklyTimerSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                    strResult = Process.PowerManage.CRunSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkRootType
                    strResult = Process.CNetworkInfo.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminDnsType
                    strResult = Process.Network.CDnsSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRawType
                    strResult = Process.Network.CRawSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRootType
                    strResult = Process.Network.CIPFilteringInfo.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                    strResult = Process.Network.IPFiltering.CAdmission.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                    strResult = Process.Network.IPFiltering.CRejection.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetWareType
                    strResult = Process.Network.CNetwereSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIppType
                    strResult = Process.Network.CIppSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFtpType
                    strResult = Process.Network.CFtpSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSnmpType
                    strResult = Process.Network.CSnmpSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmbType
                    ' The SMB baseline is computed without the container; every other group here
                    ' also receives myControl.
                    strResult = Process.Network.CSmbSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminAppleTalkType
                    strResult = Process.Network.CAppleTalkSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminBonjourType
                    strResult = Process.Network.CBonjourSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapType
                    strResult = Process.Network.CLdapSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer1Type
                    ' The slot is passed explicitly and matches the index that produced the group:
                    ' server 1 gets 0 through server 5 getting 4. Example: myLdapIndex 2 gives
                    ' AdminLdapServer3Type in GetTreeType and so slot 2 here.
                    strResult = Process.Network.LDAP.CServerSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl, 0)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer2Type
                    strResult = Process.Network.LDAP.CServerSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl, 1)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer3Type
                    strResult = Process.Network.LDAP.CServerSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl, 2)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer4Type
                    strResult = Process.Network.LDAP.CServerSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl, 3)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer5Type
                    strResult = Process.Network.LDAP.CServerSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl, 4)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailSmtpType
                    strResult = Process.Network.CEmailSmtpSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailPopType
                    strResult = Process.Network.CEmailPopSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTcpSocketType
                    strResult = Process.Network.CTcpSocketSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTimeCompensationType
                    strResult = Process.Network.CTimeCompensationSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                    ' The reference group receives only PermanentSetting.ReferLicenceSetting, the
                    ' same sub-object DataChengedProcess writes for this group, so baseline and
                    ' edits come from the same part of the settings.
                    strResult = Process.CReferGroupSetting.GetDefaultData(myOriginalDeviceAdminSetting.PermanentSetting.ReferLicenceSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
                    strResult = Process.CNetworkFaxSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmimeSettingType
                    strResult = Process.Network.CSmimeSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                    strResult = Process.Network.CMailReseiveSmtpSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                    strResult = Process.Network.CIpV6AddressSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpSecSettingType
                    strResult = Process.Network.CIpSecSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                    strResult = Process.Network.CWebDavServerSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavSettingType
                    strResult = Process.Network.CWebDavSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                    strResult = Process.Network.CWebServiceSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                    strResult = Process.Network.CPrintServiceSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                    strResult = Process.Network.CScanServiceSetting.GetDefaultData(myOriginalDeviceAdminSetting, enmType, myControl)
            End Select

            Return strResult
        End Function

        ''' <summary>
        ''' Text shown in the Value column by CreateViewSubItem and ReviewSubItem. It is fetched
        ''' separately from GetDisplayData, so a group's Process class may show one text while edits
        ''' are detected on another.
        ''' </summary>
        Private Function GetDisplayValue(ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strResult As String = ""
            Select Case GetTreeType(enmType, myLdapIndex)
                ' Same group dispatch as GetDisplayData, each branch calling the group's
                ' GetDisplayValue with the container and setting; no branch leaves "".
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRootType
                    strResult = Process.CAdminSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOnLineSupportType
                    strResult = Process.COnlineSupportSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanType
                    strResult = Process.CScannerSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxRootType
                    strResult = Process.CFaxSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                    strResult = Process.Fax.CMultiLineSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSecurityRootType
                    strResult = Process.CSecurityInfo.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPowerManageRootType
                    strResult = Process.CPawerManageInfo.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSleepSettingType
                    strResult = Process.PowerManage.CSleepSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWeeklySettingType
                    strResult = Process.PowerManage.CWeeklyTimerSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                    strResult = Process.PowerManage.CRunSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkRootType
                    strResult = Process.CNetworkInfo.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminDnsType
                    strResult = Process.Network.CDnsSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRawType
                    strResult = Process.Network.CRawSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRootType
                    strResult = Process.Network.CIPFilteringInfo.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                    strResult = Process.Network.IPFiltering.CAdmission.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                    strResult = Process.Network.IPFiltering.CRejection.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetWareType
                    strResult = Process.Network.CNetwereSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIppType
                    strResult = Process.Network.CIppSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFtpType
                    strResult = Process.Network.CFtpSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSnmpType
                    strResult = Process.Network.CSnmpSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmbType
                    strResult = Process.Network.CSmbSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminAppleTalkType
                    strResult = Process.Network.CAppleTalkSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminBonjourType
                    strResult = Process.Network.CBonjourSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapType
                    strResult = Process.Network.CLdapSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer1Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer2Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer3Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer4Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer5Type
                    ' LDAP server values are read without a slot, as in GetDisplayData.
                    strResult = Process.Network.LDAP.CServerSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailSmtpType
                    strResult = Process.Network.CEmailSmtpSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailPopType
                    strResult = Process.Network.CEmailPopSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTcpSocketType
                    strResult = Process.Network.CTcpSocketSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTimeCompensationType
                    strResult = Process.Network.CTimeCompensationSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                    strResult = Process.CReferGroupSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
                    strResult = Process.CNetworkFaxSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmimeSettingType
                    strResult = Process.Network.CSmimeSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                    strResult = Process.Network.CMailReseiveSmtpSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                    strResult = Process.Network.CIpV6AddressSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpSecSettingType
                    strResult = Process.Network.CIpSecSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                    strResult = Process.Network.CWebDavServerSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavSettingType
                    strResult = Process.Network.CWebDavSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                    strResult = Process.Network.CWebServiceSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                    strResult = Process.Network.CPrintServiceSetting.GetDisplayValue(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                    strResult = Process.Network.CScanServiceSetting.GetDisplayValue(myControl, enmType)
            End Select
            Return strResult
        End Function

        ''' <summary>
        ''' Returns the widget that edits a setting; CreateViewSubItem sets its Tag and
        ''' ReviewSubItem reads its Enabled state. Both dereference the result at once, so every
        ''' setting given a row must map to a group handled here.
        ''' </summary>
        Private Function GetControl(ByVal enmType As CConst.TypeAdminSetting) As Control
            Select Case GetTreeType(enmType, myLdapIndex)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRootType
                    Return Process.CAdminSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOnLineSupportType
                    Return Process.COnlineSupportSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanType
                    Return Process.CScannerSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxRootType
                    Return Process.CFaxSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                    Return Process.Fax.CMultiLineSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSecurityRootType
                    Return Process.CSecurityInfo.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPowerManageRootType
                    Return Process.CPawerManageInfo.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSleepSettingType
                    Return Process.PowerManage.CSleepSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWeeklySettingType
                    Return Process.PowerManage.CWeeklyTimerSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                    Return Process.PowerManage.CRunSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkRootType
                    Return Process.CNetworkInfo.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminDnsType
                    Return Process.Network.CDnsSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRawType
                    Return Process.Network.CRawSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRootType
                    Return Process.Network.CIPFilteringInfo.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                    Return Process.Network.IPFiltering.CAdmission.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                    Return Process.Network.IPFiltering.CRejection.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetWareType
                    Return Process.Network.CNetwereSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIppType
                    Return Process.Network.CIppSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFtpType
                    Return Process.Network.CFtpSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSnmpType
                    Return Process.Network.CSnmpSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmbType
                    Return Process.Network.CSmbSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminAppleTalkType
                    Return Process.Network.CAppleTalkSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminBonjourType
                    Return Process.Network.CBonjourSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapType
                    Return Process.Network.CLdapSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer1Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer2Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer3Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer4Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer5Type
                    Return Process.Network.LDAP.CServerSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailSmtpType
                    Return Process.Network.CEmailSmtpSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailPopType
                    Return Process.Network.CEmailPopSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTcpSocketType
                    Return Process.Network.CTcpSocketSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTimeCompensationType
                    Return Process.Network.CTimeCompensationSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                    Return Process.CReferGroupSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
                    Return Process.CNetworkFaxSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmimeSettingType
                    Return Process.Network.CSmimeSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                    Return Process.Network.CMailReseiveSmtpSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                    Return Process.Network.CIpV6AddressSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpSecSettingType
                    Return Process.Network.CIpSecSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                    Return Process.Network.CWebDavServerSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavSettingType
                    Return Process.Network.CWebDavSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                    Return Process.Network.CWebServiceSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                    Return Process.Network.CPrintServiceSetting.GetControl(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                    Return Process.Network.CScanServiceSetting.GetControl(myControl, enmType)
            End Select

            ' Reached only when the group matches no branch above.
            Return Nothing
        End Function

        ''' <summary>
        ''' Forwards enmType and the container to the group's VisibleTargetPanel; nothing in this
        ''' class or the list view changes, and an unmatched group does nothing.
        ''' </summary>
        Public Sub VisibleTargetPanel(ByVal enmType As CConst.TypeAdminSetting)
            Select Case GetTreeType(enmType, myLdapIndex)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRootType
                    Process.CAdminSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOnLineSupportType
                    Process.COnlineSupportSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanType
                    Process.CScannerSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxRootType
                    Process.CFaxSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                    Process.Fax.CMultiLineSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSecurityRootType
                    Process.CSecurityInfo.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPowerManageRootType
                    Process.CPawerManageInfo.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSleepSettingType
                    Process.PowerManage.CSleepSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWeeklySettingType
                    Process.PowerManage.CWeeklyTimerSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                    Process.PowerManage.CRunSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkRootType
                    Process.CNetworkInfo.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminDnsType
                    Process.Network.CDnsSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRawType
                    Process.Network.CRawSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRootType
                    Process.Network.CIPFilteringInfo.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                    Process.Network.IPFiltering.CAdmission.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                    Process.Network.IPFiltering.CRejection.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetWareType
                    Process.Network.CNetwereSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIppType
                    Process.Network.CIppSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFtpType
                    Process.Network.CFtpSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSnmpType
                    Process.Network.CSnmpSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmbType
                    Process.Network.CSmbSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminAppleTalkType
                    Process.Network.CAppleTalkSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminBonjourType
                    Process.Network.CBonjourSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapType
                    Process.Network.CLdapSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer1Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer2Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer3Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer4Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer5Type
                    Process.Network.LDAP.CServerSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailSmtpType
                    Process.Network.CEmailSmtpSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailPopType
                    Process.Network.CEmailPopSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTcpSocketType
                    Process.Network.CTcpSocketSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTimeCompensationType
                    Process.Network.CTimeCompensationSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                    Process.CReferGroupSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
                    Process.CNetworkFaxSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmimeSettingType
                    Process.Network.CSmimeSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                    Process.Network.CMailReseiveSmtpSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                    Process.Network.CIpV6AddressSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpSecSettingType
                    Process.Network.CIpSecSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                    Process.Network.CWebDavServerSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavSettingType
                    Process.Network.CWebDavSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                    Process.Network.CWebServiceSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                    Process.Network.CPrintServiceSetting.VisibleTargetPanel(myControl, enmType)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                    Process.Network.CScanServiceSetting.VisibleTargetPanel(myControl, enmType)
            End Select
        End Sub


        ''' <summary>
        ''' Copies the group's widget values into objDevice.DeviceData.DeviceAdminSetting, validates
        ''' all admin settings and refreshes the admin tree. Validation runs after the copy, so it
        ''' sees the values just written, and the tree update runs after validation. The
        ''' objParameterInfo argument is used throughout, not myParameterInfo.
        ''' </summary>
        Public Sub DataChengedProcess(ByVal enmType As CConst.TypeAdminSetting, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DataObjectV401.CDevice)
            ' objDevice must not be Nothing: the With block reads DeviceData at once.
            With objDevice.DeviceData
                Select Case GetTreeType(enmType, myLdapIndex)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminRootType
                        Process.CAdminSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminOnLineSupportType
                        Process.COnlineSupportSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminScanType
                        Process.CScannerSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxRootType
                        Process.CFaxSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                        Process.Fax.CMultiLineSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminSecurityRootType
                        Process.CSecurityInfo.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminPowerManageRootType
                        Process.CPawerManageInfo.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminSleepSettingType
                        Process.PowerManage.CSleepSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminWeeklySettingType
                        Process.PowerManage.CWeeklyTimerSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                        Process.PowerManage.CRunSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkRootType
                        Process.CNetworkInfo.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminDnsType
                        Process.Network.CDnsSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminRawType
                        Process.Network.CRawSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRootType
                        Process.Network.CIPFilteringInfo.GUIToObject(myControl, .DeviceAdminSetting)
                        ' The IP filtering root group alone does extra work: the IP filtering tree
                        ' is refreshed from the settings just written, before the general
                        ' validation below.
                        objParameterInfo.UpDateIpfilteringTree(.DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                        Process.Network.IPFiltering.CAdmission.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                        Process.Network.IPFiltering.CRejection.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminNetWareType
                        Process.Network.CNetwereSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminIppType
                        Process.Network.CIppSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminFtpType
                        Process.Network.CFtpSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminSnmpType
                        Process.Network.CSnmpSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminSmbType
                        Process.Network.CSmbSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminAppleTalkType
                        Process.Network.CAppleTalkSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminBonjourType
                        Process.Network.CBonjourSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapType
                        Process.Network.CLdapSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer1Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer2Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer3Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer4Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer5Type
                        ' LDAP server settings are written without a slot, as in the display
                        ' dispatchers.
                        Process.Network.LDAP.CServerSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailSmtpType
                        Process.Network.CEmailSmtpSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailPopType
                        Process.Network.CEmailPopSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminTcpSocketType
                        Process.Network.CTcpSocketSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminTimeCompensationType
                        Process.Network.CTimeCompensationSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                        ' The reference group writes into the licence sub-object, matching what
                        ' GetDefaultData reads for it.
                        Process.CReferGroupSetting.GUIToObject(myControl, .DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
                        Process.CNetworkFaxSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminSmimeSettingType
                        Process.Network.CSmimeSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                        Process.Network.CMailReseiveSmtpSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                        Process.Network.CIpV6AddressSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminIpSecSettingType
                        Process.Network.CIpSecSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                        Process.Network.CWebDavServerSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavSettingType
                        Process.Network.CWebDavSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                        Process.Network.CWebServiceSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                        Process.Network.CPrintServiceSetting.GUIToObject(myControl, .DeviceAdminSetting)
                    Case CMitaLioTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                        Process.Network.CScanServiceSetting.GUIToObject(myControl, .DeviceAdminSetting)
                End Select
                ' The AdminAll node type and the full DeviceAdminSetting are passed whichever
                ' group was copied above, so validation is not narrowed to that group.
                Utility.CAdmin.AllValidator(.DeviceAdminSetting, objParameterInfo, CMitaLioTypes.FunctionTreeNodeType.AdminAll, objDevice)
            End With

            ' Outside the group Select, so the tree refresh runs on every call, including calls
            ' whose group matched no branch.
            objParameterInfo.UpdateTree_Admin(objDevice)
        End Sub

        'extend parameter intArrayPoint 2012/04/16
        Public Shared Function GetTreeType(ByVal enmType As CConst.TypeAdminSetting, ByVal intArrayPoint As Integer) As CMitaLioTypes.FunctionTreeNodeType
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName, CConst.TypeAdminSetting.ctlSerialNumber, CConst.TypeAdminSetting.ctlLocation, _
                     CConst.TypeAdminSetting.ctlAdminName, CConst.TypeAdminSetting.ctlAdminPhone, CConst.TypeAdminSetting.ctlAdminEmail
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminRootType
                Case CConst.TypeAdminSetting.ctlSiteName, CConst.TypeAdminSetting.ctlSiteInfo, CConst.TypeAdminSetting.ctlProductURL, _
                     CConst.TypeAdminSetting.ctlCorpURL, CConst.TypeAdminSetting.ctlSupplyInfo, CConst.TypeAdminSetting.ctlOnlineURL
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminOnLineSupportType
                Case CConst.TypeAdminSetting.ctlTwainLockTime, CConst.TypeAdminSetting.ctlCompressMono, CConst.TypeAdminSetting.ctlCompressJPEG, _
                     CConst.TypeAdminSetting.ctlCompressCompactPDF, CConst.TypeAdminSetting.ctlScanToUSB
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminScanType
                ' Sleep and power-save settings map to the sleep group rather than to the power
                ' management root.
                Case CConst.TypeAdminSetting.ctlSavePowerKey, CConst.TypeAdminSetting.ctlLowPowerValue, CConst.TypeAdminSetting.ctlSleepMode
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminSleepSettingType
                Case CConst.TypeAdminSetting.ctlFaxID, CConst.TypeAdminSetting.ctlFaxIdName, CConst.TypeAdminSetting.ctlTtiInfo, CConst.TypeAdminSetting.ctlRtiInfo, _
                     CConst.TypeAdminSetting.ctlPrintReceiversName, CConst.TypeAdminSetting.ctlDialType, CConst.TypeAdminSetting.ctlReceiveType, _
                     CConst.TypeAdminSetting.ctlNumberOfReceive, CConst.TypeAdminSetting.ctlNumberOfRedial, CConst.TypeAdminSetting.ctlIntervalOfRedial, _
                     CConst.TypeAdminSetting.ctlAutoCircuitChange, CConst.TypeAdminSetting.ctlAnsweringDevice, CConst.TypeAdminSetting.ctlSoundEnable, _
                     CConst.TypeAdminSetting.ctlSoundVolume
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminFaxRootType
                ' The second-line fax settings form the multi-line group.
                Case CConst.TypeAdminSetting.ctlLine2Setting, CConst.TypeAdminSetting.ctlDialType2nd, CConst.TypeAdminSetting.ctlNumberOfReceive2nd, _
                     CConst.TypeAdminSetting.ctlSoundEnable2nd
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                ' ctlFaxIDMulti has its own Case but the same group as the Case above, so joining
                ' them would not change the result.
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                Case CConst.TypeAdminSetting.ctlSecurityLevel, CConst.TypeAdminSetting.ctlHDDOverWrite, CConst.TypeAdminSetting.ctlTempOverWrite, _
                     CConst.TypeAdminSetting.ctlAdminSettingLevel, CConst.TypeAdminSetting.ctlPasswordAgreement
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminSecurityRootType
                Case CConst.TypeAdminSetting.ctlWeeklyTimerEnable, CConst.TypeAdminSetting.ctlWeeklyTimerMon, CConst.TypeAdminSetting.ctlWeeklyTimerTue, _
                     CConst.TypeAdminSetting.ctlWeeklyTimerWed, CConst.TypeAdminSetting.ctlWeeklyTimerThu, CConst.TypeAdminSetting.ctlWeeklyTimerFri, _
                     CConst.TypeAdminSetting.ctlWeeklyTimerSat, CConst.TypeAdminSetting.ctlWeeklyTimerSun, CConst.TypeAdminSetting.ctlWeeklyTimerLunchTimeOff, _
                     CConst.TypeAdminSetting.ctlWeeklyTimerOverTime, CConst.TypeAdminSetting.ctlWeeklyTimerOverTimePassword
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminWeeklySettingType
                Case CConst.TypeAdminSetting.ctlWorkingDaySettingYear, CConst.TypeAdminSetting.ctlWorkingDaySettingMonth, CConst.TypeAdminSetting.ctlWorkingDaySettingDay, _
                     CConst.TypeAdminSetting.ctlWorkingDaySettingEnable
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminOperatingDaySettingType

                ' IPv4 address settings belong to the network root, while the IPv6 address
                ' settings further down get their own group.
                Case CConst.TypeAdminSetting.ctlIpDefinitionMethod, CConst.TypeAdminSetting.ctlIpAddress, CConst.TypeAdminSetting.ctlSubnetmask, _
                     CConst.TypeAdminSetting.ctlGateway, CConst.TypeAdminSetting.ctlAutoConfig
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminNetworkRootType

                Case CConst.TypeAdminSetting.ctlDnsHostName, CConst.TypeAdminSetting.ctlDnsDomainAutoObtain, CConst.TypeAdminSetting.ctlDnsDomainName, _
                    CConst.TypeAdminSetting.ctlDnsSearchDomainName1, CConst.TypeAdminSetting.ctlDnsSearchDomainName2, CConst.TypeAdminSetting.ctlDnsSearchDomainName3, _
                     CConst.TypeAdminSetting.ctlDnsServerAutoObtain, CConst.TypeAdminSetting.ctlDNSServerSetting1, CConst.TypeAdminSetting.ctlDNSServerSetting2, _
                     CConst.TypeAdminSetting.ctlDNSServerSetting3, CConst.TypeAdminSetting.ctlDynamicDnsSetting, CConst.TypeAdminSetting.ctlDnsSearchDomainAutoObtain, _
                     CConst.TypeAdminSetting.ctlIpv6DnsServerAutoObtain, CConst.TypeAdminSetting.ctlLlmnr
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminDnsType
                Case CConst.TypeAdminSetting.ctlRawPort1, CConst.TypeAdminSetting.ctlRawPort2, CConst.TypeAdminSetting.ctlRawPort3, _
                     CConst.TypeAdminSetting.ctlRawPort4, CConst.TypeAdminSetting.ctlRawPort5, CConst.TypeAdminSetting.ctlRawPort6
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminRawType
                ' The IP filtering switch alone maps to the root filtering group, the group for
                ' which DataChengedProcess also refreshes the IP filtering tree; the admission and
                ' rejection ranges below have groups of their own.
                Case CConst.TypeAdminSetting.ctlIPFiltering
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRootType
                Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionEnable, _
                    CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange1, CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange2, CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange3, _
                    CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange4, CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange5
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable, _
                    CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1, CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2, CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3, _
                    CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4, CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                Case CConst.TypeAdminSetting.ctlIPXSettingEnable, CConst.TypeAdminSetting.ctlNetworkSettingFrameType, CConst.TypeAdminSetting.ctlUserAuthenticationSetting, _
                     CConst.TypeAdminSetting.ctlNetWarePrintMode, CConst.TypeAdminSetting.ctlPServerServerName, CConst.TypeAdminSetting.ctlPServerPassword, _
                     CConst.TypeAdminSetting.ctlPServerQueueScanRate, CConst.TypeAdminSetting.ctlPServerMode, CConst.TypeAdminSetting.ctlPServerFileServer, _
                     CConst.TypeAdminSetting.ctlPServerNdsContext, CConst.TypeAdminSetting.ctlPServerNdsTree, CConst.TypeAdminSetting.ctlNPrinterPrinterName, _
                     CConst.TypeAdminSetting.ctlNPrinterPrinterNo
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminNetWareType
                Case CConst.TypeAdminSetting.ctlIppSetting, _
                    CConst.TypeAdminSetting.ctlIppAcceptingJob, CConst.TypeAdminSetting.ctlIppPrintJob, CConst.TypeAdminSetting.ctlIppJobEnable, CConst.TypeAdminSetting.ctlIppJobCancel, _
                    CConst.TypeAdminSetting.ctlIppJobAttribute, CConst.TypeAdminSetting.ctlIppJobOperation, CConst.TypeAdminSetting.ctlIppPrinterAttribute, _
                    CConst.TypeAdminSetting.ctlIppPrinterName, CConst.TypeAdminSetting.ctlIppLocation, CConst.TypeAdminSetting.ctlIppInfo, _
                    CConst.TypeAdminSetting.ctlIppPrinterUri1, CConst.TypeAdminSetting.ctlIppPrinterUri2, CConst.TypeAdminSetting.ctlIppPrinterUri3, _
                    CConst.TypeAdminSetting.ctlIppPrinterUri4, CConst.TypeAdminSetting.ctlIppPrinterUri5, CConst.TypeAdminSetting.ctlIppPrinterUri6, _
                    CConst.TypeAdminSetting.ctlIppPrinterUri7, CConst.TypeAdminSetting.ctlIppPrinterUri8, _
                    CConst.TypeAdminSetting.ctlIppAuthSetting
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminIppType
                Case CConst.TypeAdminSetting.ctlProxyServerAddress, CConst.TypeAdminSetting.ctlProxyPortNo, CConst.TypeAdminSetting.ctlFtpSending, _
                     CConst.TypeAdminSetting.ctlFtpPortNo, CConst.TypeAdminSetting.ctlFtpTimeOut, CConst.TypeAdminSetting.ctlFtpServer
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminFtpType
                Case CConst.TypeAdminSetting.ctlSnmpEnable, CConst.TypeAdminSetting.ctlSnmpV1V2, CConst.TypeAdminSetting.ctlSnmpV3, CConst.TypeAdminSetting.ctlSnmpV1, _
                    CConst.TypeAdminSetting.ctlSnmpUdpPortNo, CConst.TypeAdminSetting.ctlSnmpWriteCommunityPermission, CConst.TypeAdminSetting.ctlSnmpReadCommunityName, _
                    CConst.TypeAdminSetting.ctlSnmpWriteCommunityName, CConst.TypeAdminSetting.ctlSnmpContextName, CConst.TypeAdminSetting.ctlSnmpDiscoveryUser, _
                    CConst.TypeAdminSetting.ctlSnmpDiscoveryUserName, CConst.TypeAdminSetting.ctlSnmpReadUserSecurityLevel, CConst.TypeAdminSetting.ctlSnmpReadUserName, CConst.TypeAdminSetting.ctlSnmpReadAuthPassword, CConst.TypeAdminSetting.ctlSnmpReadPrivacyPassword, _
                    CConst.TypeAdminSetting.ctlSnmpWriteUserSecurityLevel, CConst.TypeAdminSetting.ctlSnmpWriteUserName, CConst.TypeAdminSetting.ctlSnmpWriteAuthPassword, _
                    CConst.TypeAdminSetting.ctlSnmpWritePrivacyPassword
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminSnmpType
                ' Two further settings join the SNMP group in a separate Case with the same result
                ' as the one above.
                Case CConst.TypeAdminSetting.ctlV3AuthType, _
                    CConst.TypeAdminSetting.ctlV3Encryption
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminSnmpType
                Case CConst.TypeAdminSetting.ctlPrintFunctionEnable, CConst.TypeAdminSetting.ctlNetBiosName, CConst.TypeAdminSetting.ctlPrintServiceName, _
                     CConst.TypeAdminSetting.ctlWorkGroup, CConst.TypeAdminSetting.ctlWinsEnable, CConst.TypeAdminSetting.ctlWinsAutoObtainSetting, _
                     CConst.TypeAdminSetting.ctlPrimaryWinsServerIpAddress, CConst.TypeAdminSetting.ctlSecondaryWinsServerIpAddress, CConst.TypeAdminSetting.ctlSmbSendingEnable, _
                     CConst.TypeAdminSetting.ctlNtlmUserAuth, CConst.TypeAdminSetting.ctlNtlmSetting, _
                     CConst.TypeAdminSetting.ctlDfsSetting
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminSmbType
                ' Two further settings join the SMB group in a separate Case with the same result
                ' as the one above.
                Case CConst.TypeAdminSetting.ctlWinsNodeTypeSetting, _
                    CConst.TypeAdminSetting.ctlDirectHosting
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminSmbType
                Case CConst.TypeAdminSetting.ctlAppleTalkEnable, CConst.TypeAdminSetting.ctlAppleTalkPrinterName, CConst.TypeAdminSetting.ctlAppleTalkZone
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminAppleTalkType
                Case CConst.TypeAdminSetting.ctlBonjourEnable, CConst.TypeAdminSetting.ctlBonjourName
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminBonjourType
                Case CConst.TypeAdminSetting.ctlLdapEnable, CConst.TypeAdminSetting.ctlLdapDefaultServer
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminLdapType
                Case CConst.TypeAdminSetting.ctlLdapServerName, CConst.TypeAdminSetting.ctlLdapServerAddress, CConst.TypeAdminSetting.ctlLdapPortNo, _
                     CConst.TypeAdminSetting.ctlLdapSslOn, CConst.TypeAdminSetting.ctlLdapSslPortNo, CConst.TypeAdminSetting.ctlLdapCheckCertificate, _
                     CConst.TypeAdminSetting.ctlLdapSearchBase, CConst.TypeAdminSetting.ctlLdapMaxResult, CConst.TypeAdminSetting.ctlLdapAuthSetting, _
                     CConst.TypeAdminSetting.ctlLdapServerAuthMethod, CConst.TypeAdminSetting.ctlLdapReferral, CConst.TypeAdminSetting.ctlLdapSearch, _
                     CConst.TypeAdminSetting.ctlLdapTimeOut, CConst.TypeAdminSetting.ctlLdapConnectTest
                    ' Nested Select on the slot: values outside 0 to 4 return nothing here, so the
                    ' function falls through to its end for them.
                    Select Case intArrayPoint
                        Case 0
                            Return CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer1Type
                        Case 1
                            Return CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer2Type
                        Case 2
                            Return CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer3Type
                        Case 3
                            Return CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer4Type
                        Case 4
                            Return CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer5Type
                    End Select
                Case CConst.TypeAdminSetting.ctlMailSendEnable, CConst.TypeAdminSetting.ctlMailSendScanSending, CConst.TypeAdminSetting.ctlMailSendStatusNotify, _
                     CConst.TypeAdminSetting.ctlMailSendTotalCounterNotify, CConst.TypeAdminSetting.ctlMailSendServerAddress, CConst.TypeAdminSetting.ctlMailSendPortNo, _
                     CConst.TypeAdminSetting.ctlMailSendUserSslTsl, CConst.TypeAdminSetting.ctlMailSendSslTslPortNo, CConst.TypeAdminSetting.ctlMailSendTimeOut, _
                     CConst.TypeAdminSetting.ctlMailSendServerLimit, CConst.TypeAdminSetting.ctlMailSendFrom, CConst.TypeAdminSetting.ctlMailSendAuthSetting, _
                     CConst.TypeAdminSetting.ctlMailSendBinaryDivision, CConst.TypeAdminSetting.ctlMailSendCheckCertificate
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminEMailSmtpType
                Case CConst.TypeAdminSetting.ctlMailSendUserEncryption
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminEMailSmtpType
                ' Mail receive settings named ctlMailReceive form their own group, distinct from
                ' the ctlMlRcvSmtp settings mapped further down.
                Case CConst.TypeAdminSetting.ctlMailReceiveEnable, CConst.TypeAdminSetting.ctlMailReceiveServerAddress, CConst.TypeAdminSetting.ctlMailReceivePortNo, _
                     CConst.TypeAdminSetting.ctlMailReceiveUserSslTsl, CConst.TypeAdminSetting.ctlMailReceiveSslTslPortNo, CConst.TypeAdminSetting.ctlMailReceiveCheckCertificate, _
                     CConst.TypeAdminSetting.ctlMailReceiveUserName, CConst.TypeAdminSetting.ctlMailReceivePassword, CConst.TypeAdminSetting.ctlMailReceiveApop, _
                     CConst.TypeAdminSetting.ctlMailReceiveTimeOut, CConst.TypeAdminSetting.ctlMailReceiveMdnResult, CConst.TypeAdminSetting.ctlMailReceiveAutoReceive
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminEMailPopType
                Case CConst.TypeAdminSetting.ctlTcpSocketEnable, CConst.TypeAdminSetting.ctlTcpSocketPortNo, CConst.TypeAdminSetting.ctlTcpSocketUserSslTsl, _
                     CConst.TypeAdminSetting.ctlTcpSocketSslPortNo, CConst.TypeAdminSetting.ctlTcpSocketCheckCertificate, _
                     CConst.TypeAdminSetting.ctlTcpSocketAsciiMode, CConst.TypeAdminSetting.ctlTcpSocketAsciiModePortNo
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminTcpSocketType
                Case CConst.TypeAdminSetting.ctlNtpEnable, CConst.TypeAdminSetting.ctlNtpIpv6ServerAddressAutoObtain, CConst.TypeAdminSetting.ctlNtpServerAddress, CConst.TypeAdminSetting.ctlNtpPortNo, _
                     CConst.TypeAdminSetting.ctlNtpAutoTimeSetting, CConst.TypeAdminSetting.ctlNtpPollingTime
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminTimeCompensationType
                ' The twenty reference level settings map to one group whose data lives in the
                ' licence sub-object used by GetDefaultData and DataChengedProcess.
                Case CConst.TypeAdminSetting.ctlReferLevel01, _
                    CConst.TypeAdminSetting.ctlReferLevel02, _
                    CConst.TypeAdminSetting.ctlReferLevel03, _
                    CConst.TypeAdminSetting.ctlReferLevel04, _
                    CConst.TypeAdminSetting.ctlReferLevel05, _
                    CConst.TypeAdminSetting.ctlReferLevel06, _
                    CConst.TypeAdminSetting.ctlReferLevel07, _
                    CConst.TypeAdminSetting.ctlReferLevel08, _
                    CConst.TypeAdminSetting.ctlReferLevel09, _
                    CConst.TypeAdminSetting.ctlReferLevel10, _
                    CConst.TypeAdminSetting.ctlReferLevel11, _
                    CConst.TypeAdminSetting.ctlReferLevel12, _
                    CConst.TypeAdminSetting.ctlReferLevel13, _
                    CConst.TypeAdminSetting.ctlReferLevel14, _
                    CConst.TypeAdminSetting.ctlReferLevel15, _
                    CConst.TypeAdminSetting.ctlReferLevel16, _
                    CConst.TypeAdminSetting.ctlReferLevel17, _
                    CConst.TypeAdminSetting.ctlReferLevel18, _
                    CConst.TypeAdminSetting.ctlReferLevel19, _
                    CConst.TypeAdminSetting.ctlReferLevel20
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
                    'ver1.5 ipv6 2012/03/23
                Case CConst.TypeAdminSetting.ctlIpv6Auto, _
                     CConst.TypeAdminSetting.ctlIpv6GlobalAddress, _
                     CConst.TypeAdminSetting.ctlIpv6PrefixLength, _
                     CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress, _
                     CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                    'ver1.5 smime 2012/03/23
                Case CConst.TypeAdminSetting.ctlSmimeCondition, _
                     CConst.TypeAdminSetting.ctlSmimeEnable, _
                     CConst.TypeAdminSetting.ctlSmimeSignature, _
                     CConst.TypeAdminSetting.ctlSmimeEncryption, _
                     CConst.TypeAdminSetting.ctlSmimeUntrustedMail, _
                     CConst.TypeAdminSetting.ctlSmimeAutomaticObtain, _
                     CConst.TypeAdminSetting.ctlSmimePrintInfomation, _
                     CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminSmimeSettingType
                    'ver1.5 receiveSmtp 2012/03/23
                Case CConst.TypeAdminSetting.ctlMlRcvSmtpEnable, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpSslType, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpPortNo, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpSslPortNo, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpTimeOut, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpAuthType, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpLoginUse, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpPlainUse, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpCramMd5Use, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpDigestMd5Use, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpAuthSetting, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpDomainFilterAdmission, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpDomainFilterRejection, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpDsnResult, _
                     CConst.TypeAdminSetting.ctlMlRcvSmtpMaxConnectCount
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                    'ver1.5 ipsec 2012/03/23
                Case CConst.TypeAdminSetting.ctlIpsecEnable, _
                     CConst.TypeAdminSetting.ctlIpsecEffectiveTime, _
                     CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup, _
                     CConst.TypeAdminSetting.ctlIpsecScrapTime, _
                     CConst.TypeAdminSetting.ctlIpsecIke, _
                     CConst.TypeAdminSetting.ctlIpsecSa, _
                     CConst.TypeAdminSetting.ctlIpsecPfs
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminIpSecSettingType
                    'ver1.5 webdav 2012/03/23
                Case CConst.TypeAdminSetting.ctlWebDavSvrEnable, _
                     CConst.TypeAdminSetting.ctlWebDavSvrSSL, _
                     CConst.TypeAdminSetting.ctlWebDavSvrPassword
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                    'ver1.5 webdav Client 2012/03/23
                Case CConst.TypeAdminSetting.ctlWebDavEnable, _
                     CConst.TypeAdminSetting.ctlWebDavTimeout, _
                     CConst.TypeAdminSetting.ctlWebDavHost, _
                     CConst.TypeAdminSetting.ctlWebDavPort, _
                     CConst.TypeAdminSetting.ctlWebDavUser, _
                     CConst.TypeAdminSetting.ctlWebDavCharSet, _
                     CConst.TypeAdminSetting.ctlWebDavCheckCertificate
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminWebDavSettingType
                    'ver1.5 webService 2012/03/23
                Case CConst.TypeAdminSetting.ctlWebServiceEnableSsl, _
                     CConst.TypeAdminSetting.ctlWebServiceFriendlyName, _
                     CConst.TypeAdminSetting.ctlWebServicePublicationService, _
                     CConst.TypeAdminSetting.ctlWebServiceCheckCertificate
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                    'ver1.5 printservice 2012/03/23
                Case CConst.TypeAdminSetting.ctlPrintServiceEnable, _
                            CConst.TypeAdminSetting.ctlPrintServicePrinterName, _
                            CConst.TypeAdminSetting.ctlPrintServicePlaceName, _
                            CConst.TypeAdminSetting.ctlPrintServicePrinterInfo
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                Case CConst.TypeAdminSetting.ctlScanServiceEnable, _
                     CConst.TypeAdminSetting.ctlScanServiceScannerName, _
                     CConst.TypeAdminSetting.ctlScanServicePlaceName, _
                     CConst.TypeAdminSetting.ctlScanServiceScannerInfo, _
                     CConst.TypeAdminSetting.ctlScanServiceTimeOut
                    Return CMitaLioTypes.FunctionTreeNodeType.AdminScanServiceSettingType
            End Select
        End Function

        ''' <summary>
        ''' Takes a group directly rather than a setting, so it can be called for a group before any
        ''' row exists, and forwards the container and parameter info. objDevice defaults to Nothing
        ''' and is passed on only for the fax root, fax multi-line, SNMP and S/MIME groups; an
        ''' unmatched group does nothing.
        ''' </summary>
        Public Sub InitControl(ByVal enmFunctionTreeNodeType As CMitaLioTypes.FunctionTreeNodeType, ByVal objParameterInfo As CParameterInfo, Optional ByVal objDevice As DataObjectV401.CDevice = Nothing)
            Select Case enmFunctionTreeNodeType
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRootType
                    Process.CAdminSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOnLineSupportType
                    Process.COnlineSupportSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanType
                    Process.CScannerSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxRootType
                    ' This group receives objDevice as given, which is Nothing when the caller
                    ' omitted it.
                    Process.CFaxSetting.InitControl(myControl, objParameterInfo, objDevice)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                    Process.Fax.CMultiLineSetting.InitControl(myControl, objParameterInfo, objDevice)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSecurityRootType
                    Process.CSecurityInfo.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPowerManageRootType
                    ' The power management root is reachable here because the group is passed in
                    ' directly rather than derived from a setting.
                    Process.CPawerManageInfo.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSleepSettingType
                    Process.PowerManage.CSleepSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWeeklySettingType
                    Process.PowerManage.CWeeklyTimerSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                    Process.PowerManage.CRunSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkRootType
                    Process.CNetworkInfo.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminDnsType
                    Process.Network.CDnsSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRawType
                    Process.Network.CRawSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRootType
                    Process.Network.CIPFilteringInfo.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                    Process.Network.IPFiltering.CAdmission.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                    Process.Network.IPFiltering.CRejection.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetWareType
                    Process.Network.CNetwereSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIppType
                    Process.Network.CIppSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminFtpType
                    Process.Network.CFtpSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSnmpType
                    ' SNMP initialisation receives objDevice as given, Nothing included.
                    Process.Network.CSnmpSetting.InitControl(myControl, objParameterInfo, objDevice)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmbType
                    Process.Network.CSmbSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminAppleTalkType
                    Process.Network.CAppleTalkSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminBonjourType
                    Process.Network.CBonjourSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapType
                    Process.Network.CLdapSetting.InitControl(myControl, objParameterInfo)
                ' All five LDAP server groups initialise through one Process call with no slot.
                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer1Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer2Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer3Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer4Type, CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer5Type
                    Process.Network.LDAP.CServerSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailSmtpType
                    Process.Network.CEmailSmtpSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailPopType
                    Process.Network.CEmailPopSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTcpSocketType
                    Process.Network.CTcpSocketSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminTimeCompensationType
                    Process.Network.CTimeCompensationSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                    Process.CReferGroupSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
                    Process.CNetworkFaxSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmimeSettingType
                    ' S/MIME initialisation receives objDevice as given, Nothing included.
                    Process.Network.CSmimeSetting.InitControl(myControl, objParameterInfo, objDevice)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                    Process.Network.CMailReseiveSmtpSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                    Process.Network.CIpV6AddressSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpSecSettingType
                    Process.Network.CIpSecSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                    Process.Network.CWebDavServerSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavSettingType
                    Process.Network.CWebDavSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                    Process.Network.CWebServiceSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                    Process.Network.CPrintServiceSetting.InitControl(myControl, objParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                    Process.Network.CScanServiceSetting.InitControl(myControl, objParameterInfo)
            End Select
        End Sub

    End Class
End Namespace
