' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its names and device data are V6.1.3's.
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
#End If

Namespace GUI.MdiChild.AdminSetting.Common
    ''' <summary>
    ''' The setting list of an admin page (the weekly timer's): one row per setting control, with its
    ''' state (updated when the page's data differs from what was read from the device), its name
    ''' and its value; selecting a row shows its control. A control's change goes into the device data
    ''' through the page's GUIToObject.
    ''' </summary>
    Public Class CControl
        Private Const COLUMN_STATUS As Integer = 0
        Private Const COLUMN_VALUE As Integer = 2

        Private myControl As Control
#If IT5PH42PLUGIN Then
        Private myOriginalDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting
#Else
        Private myOriginalDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting
#End If
        Private mySettingList As ListView
        Private myParameterInfo As CParameterInfo
        Private myLdapIndex As Integer
#If IT5PH42PLUGIN Then
        Private myDevice As DataObjectV613.CDevice
#Else
        Private myDevice As DataObjectV62.CDevice
#End If
        Private mySelectedIndex As Integer

        ''' <summary>
        ''' objControl is the page, objOriginalDeviceAdminSetting the settings read from the device,
        ''' which the page's data is compared with.
        ''' </summary>
#If IT5PH42PLUGIN Then
        Public Sub New(ByVal objControl As Control, ByVal objOriginalDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting, ByVal objSettingList As ListView, ByVal objParameterInfo As CParameterInfo, Optional ByVal intLdapIndex As Integer = -1)
#Else
        Public Sub New(ByVal objControl As Control, ByVal objOriginalDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting, ByVal objSettingList As ListView, ByVal objParameterInfo As CParameterInfo, Optional ByVal intLdapIndex As Integer = -1)
#End If
            myControl = objControl
            myOriginalDeviceAdminSetting = objOriginalDeviceAdminSetting
            mySettingList = objSettingList
            myParameterInfo = objParameterInfo
            myLdapIndex = intLdapIndex
        End Sub

        ''' <summary>Takes the device whose data the page edits.</summary>
#If IT5PH42PLUGIN Then
        Public Sub InitControl(ByVal enmFunctionTreeNodeType As CIT5Ph42PluginTypes.FunctionTreeNodeType, ByVal objParameterInfo As CParameterInfo, Optional ByVal objDevice As DataObjectV613.CDevice = Nothing)
#Else
        Public Sub InitControl(ByVal enmFunctionTreeNodeType As CPelmeDorTypes.FunctionTreeNodeType, ByVal objParameterInfo As CParameterInfo, Optional ByVal objDevice As DataObjectV62.CDevice = Nothing)
#End If
            myDevice = objDevice
        End Sub

        ''' <summary>The list's columns: state, name and value (which takes the width left).</summary>
        Public Sub InitListView(ByVal intScrollBarWidth As Integer, Optional ByVal blnReadOnly As Boolean = False)
            With mySettingList
                .View = View.Details
                .FullRowSelect = True
                .MultiSelect = False
                .HideSelection = False
                .Columns.Add(CResource.GetResource("ListColumn_Status", "", ""), 80)
                .Columns.Add(CResource.GetResource("ListColumn_CommonItemName", "", ""), 300)
                .Columns.Add(CResource.GetResource("ListColumn_CommonItemValue", "", ""), Math.Max(100, .ClientSize.Width - 380 - intScrollBarWidth))
            End With
        End Sub

        Public Sub BeginUpdateListView()
            mySelectedIndex = 0
            If mySettingList.SelectedIndices.Count > 0 Then mySelectedIndex = mySettingList.SelectedIndices(0)
            mySettingList.BeginUpdate()
            mySettingList.Items.Clear()
        End Sub

        ''' <summary>Selects the row that was selected before (the first at the start), which shows its control.</summary>
        Public Sub EndUpdateListView()
            mySettingList.EndUpdate()
            If mySelectedIndex < mySettingList.Items.Count Then mySettingList.Items(mySelectedIndex).Selected = True
        End Sub

        ''' <summary>Adds the row of enmType and appends enmType to intListIndex, which pairs each row with its type.</summary>
        Public Sub CreateViewSubItem(ByVal strNameResource As String, ByVal enmType As CConst.TypeAdminSetting, ByRef intListIndex() As CConst.TypeAdminSetting)
            With mySettingList.Items.Add(GetEditMode(enmType))
                .SubItems.Add(CResource.GetResource(strNameResource, "", ""))
                .SubItems.Add(GetDisplayValue(enmType))
                .Tag = enmType
            End With
            Dim intValue As Integer = If(intListIndex Is Nothing, 0, intListIndex.Length)
            ReDim Preserve intListIndex(intValue)
            intListIndex(intValue) = enmType
        End Sub

        ''' <summary>
        ''' Refreshes the rows (all of them, or the one at intIndex) from the page's data; returns
        ''' Modified when any row differs from what was read from the device, else Registered.
        ''' </summary>
        Public Function ReviewSubItem(Optional ByVal intIndex As Integer = -1) As CEnumDefine.EEditFlag
            Dim enmResult As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
            For Each lvItem As ListViewItem In mySettingList.Items
                Dim enmType As CConst.TypeAdminSetting = CType(lvItem.Tag, CConst.TypeAdminSetting)
                If intIndex = -1 OrElse intIndex = lvItem.Index Then
                    lvItem.SubItems(COLUMN_STATUS).Text = GetEditMode(enmType)
                    lvItem.SubItems(COLUMN_VALUE).Text = GetDisplayValue(enmType)
                    lvItem.ForeColor = If(GetControl(enmType).Enabled, SystemColors.WindowText, SystemColors.ControlDark)
                End If
                If IsEdited(enmType) Then enmResult = CEnumDefine.EEditFlag.Modified
            Next
            Return enmResult
        End Function

        ''' <summary>Shows the control of enmType (the page hides the others first).</summary>
        Public Sub VisibleTargetPanel(ByVal enmType As CConst.TypeAdminSetting)
            GetControl(enmType).Visible = True
        End Sub

        ''' <summary>
        ''' Takes the page's values into objDevice's data, then refreshes the admin tree, which reviews
        ''' the page's rows and switches the write button on for a change.
        ''' </summary>
#If IT5PH42PLUGIN Then
        Public Sub DataChengedProcess(ByVal enmType As CConst.TypeAdminSetting, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DataObjectV613.CDevice)
#Else
        Public Sub DataChengedProcess(ByVal enmType As CConst.TypeAdminSetting, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DataObjectV62.CDevice)
#End If
            CType(myControl, PowerManage.MfpWeeklyTimerSetting).GUIToObject(objDevice.DeviceData.DeviceAdminSetting)
            objParameterInfo.UpdateTree_Admin(objDevice)
        End Sub

        Private Function GetControl(ByVal enmType As CConst.TypeAdminSetting) As Control
            Return myControl.Controls.Find(enmType.ToString(), True)(0)
        End Function

        Private Function GetEditMode(ByVal enmType As CConst.TypeAdminSetting) As String
            Return CResource.GetResource(If(IsEdited(enmType), "EditMode_Update", "EditMode_Registered"), "", "")
        End Function

        ''' <summary>
        ''' Whether the page's data of enmType differs from what was read from the device (the switches
        ''' by value: the page writes "True"/"False" where the device sent "true"/"false").
        ''' </summary>
        Private Function IsEdited(ByVal enmType As CConst.TypeAdminSetting) As Boolean
            Dim objNow As CWeeklyTimer = myDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim objRead As CWeeklyTimer = myOriginalDeviceAdminSetting.PermanentSetting.WeeklyTimer
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlWeeklyTimerEnable
                    Return Not (objNow.IsEnable = objRead.IsEnable AndAlso objNow.OffPowerMode.Equals(objRead.OffPowerMode))
                Case CConst.TypeAdminSetting.ctlAdminWeeklyTimerLearningSetting
                    Return Not objNow.LearningSetting.Equals(objRead.LearningSetting)
                Case CConst.TypeAdminSetting.ctlWeeklyTimerLunchTimeOff
                    Return Not (objNow.LunchTime.IsEnable = objRead.LunchTime.IsEnable AndAlso objNow.LunchTime.OnTime.Equals(objRead.LunchTime.OnTime) AndAlso objNow.LunchTime.OffTime.Equals(objRead.LunchTime.OffTime))
                Case CConst.TypeAdminSetting.ctlWeeklyTimerOverTime
                    Return Not (objNow.OverTime.IsEnable = objRead.OverTime.IsEnable AndAlso objNow.OverTime.IsPasswordEnable = objRead.OverTime.IsPasswordEnable AndAlso objNow.OverTime.Password = objRead.OverTime.Password)
                Case Else
                    Return Not objNow.WeeklyTimerSettingList.GetItemByWeek(Week(enmType)).Equals(objRead.WeeklyTimerSettingList.GetItemByWeek(Week(enmType)))
            End Select
        End Function

        Private Function GetDisplayValue(ByVal enmType As CConst.TypeAdminSetting) As String
            With myDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlWeeklyTimerEnable
                        Return OnOff(.IsEnable) & " " & CResource.GetResource("OffPowerMode_" & .OffPowerMode, "", "")
                    Case CConst.TypeAdminSetting.ctlAdminWeeklyTimerLearningSetting
                        Return OnOff(.LearningSetting.IsEnable)
                    Case CConst.TypeAdminSetting.ctlWeeklyTimerLunchTimeOff
                        Return OnOff(.LunchTime.IsEnable) & If(.LunchTime.IsEnable, " " & Range(.LunchTime.OffTime, .LunchTime.OnTime), "")
                    Case CConst.TypeAdminSetting.ctlWeeklyTimerOverTime
                        Return OnOff(.OverTime.IsEnable)
                    Case Else
                        With .WeeklyTimerSettingList.GetItemByWeek(Week(enmType))
                            Return OnOff(.IsEnable) & If(.IsEnable, " " & Range(.OnTime, .OffTime), "")
                        End With
                End Select
            End With
        End Function

        ''' <summary>The day of a day's row as the weekly timer's setting names it (ctlWeeklyTimerMon: Mon).</summary>
        Private Shared Function Week(ByVal enmType As CConst.TypeAdminSetting) As String
            Return enmType.ToString().Substring("ctlWeeklyTimer".Length)
        End Function

        Private Shared Function OnOff(ByVal blnOn As Boolean) As String
            Return CResource.GetResource(If(blnOn, "Function_On", "Function_Off"), "", "")
        End Function

        Private Shared Function Range(ByVal objFrom As CCommonTimeAccessValue, ByVal objTo As CCommonTimeAccessValue) As String
            Return String.Format("{0}:{1:00}-{2}:{3:00}", objFrom.Hour, Val(objFrom.Minute), objTo.Hour, Val(objTo.Minute))
        End Function

    End Class
End Namespace
