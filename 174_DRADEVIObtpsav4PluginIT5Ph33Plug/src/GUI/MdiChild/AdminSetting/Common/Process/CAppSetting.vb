' Connects the single application group selector, ctlAppSetting, on the MfpAppSetting user control
' to the device's panel settings. Methods cast the passed Control and act only for the
' ctlAppSetting setting type, returning "", Nothing or doing nothing otherwise. GetDefaultData
' uses the control's Tag as a row number into GroupAffiliationAppList, and InitControl fills the
' selector with groups from the OpenAPI app group list.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent.PsaInputText
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.ResourceEn

Namespace GUI.MdiChild.AdminSetting.Common.Process

    Public Class CAppSetting

        ''' <summary>
        ''' Get ControlType
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpAppSetting
            ' Throws InvalidCastException for a control that is not an MfpAppSetting.
            Return DirectCast(objControl, MfpAppSetting)
        End Function

        ''' <summary>
        ''' Get DisplayData
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayData As String = ""
            Dim objMfpAppSetting As MfpAppSetting = GetControlType(objControl)

            ' Only ctlAppSetting is handled; every other setting type leaves the result as "".
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    strDisplayData = objMfpAppSetting.ctlAppSetting.GetValue()

            End Select
            objMfpAppSetting = Nothing
            Return strDisplayData
        End Function

        ''' <summary>
        ''' Get DisplayValue
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayValue As String = ""
            Dim objMfpAppSetting As MfpAppSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    strDisplayValue = objMfpAppSetting.ctlAppSetting.GetText()
            End Select
            objMfpAppSetting = Nothing
            Return strDisplayValue
        End Function

        ''' <summary>
        ''' Get Control
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objMfpAppSetting As MfpAppSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    ' Returning inside the case means the lines after End Select only produce
                    ' Nothing for other types.
                    Return objMfpAppSetting.ctlAppSetting
            End Select
            objMfpAppSetting = Nothing
            Return Nothing
        End Function

        ''' <summary>
        ''' Get DefaultData
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            Dim strDefaultValue As String = ""
            ' Read before the Select, so a Nothing on the PermanentSetting.Panel path throws even
            ' for setting types that are not handled.
            Dim objOriginalAppSetting As CGroupAffiliationAppList = objOriginalDeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting

                    Dim dispIndex As Integer = 0
                    Dim appGroupId As String = String.Empty

                    ' The Tag selects which row of GroupAffiliationAppList this control stands
                    ' for; with no Tag the result stays "".
                    If objControl.Tag IsNot Nothing Then
                        Integer.TryParse(objControl.Tag.ToString(), dispIndex)
                        ' The Tag text becomes the row index through CInt, so it must be integer
                        ' text within the list's range. A Tag of "2" returns the AppGroupIndex of
                        ' item 2, while a Tag like "x" throws InvalidCastException.
                        strDefaultValue = objOriginalAppSetting.Item(CInt(objControl.Tag.ToString())).AppGroupIndex
                    End If

            End Select
            objOriginalAppSetting = Nothing
            Return strDefaultValue
        End Function

        ''' <summary>
        ''' VisibleTargetPanel
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objMfpAppSetting As MfpAppSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    ' Only sets the selector visible; nothing here hides it again.
                    objMfpAppSetting.ctlAppSetting.Visible = True
            End Select
            objMfpAppSetting = Nothing

        End Sub

        ''' <summary>
        ''' GUIToObject
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' Writing the chosen group back into the data is done by MfpAppSetting.GUIToObject.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Init control
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice)

            ' The candidate list is built by CAdmin.GetAppGroupItemList from the device's
            ' OpenapiAppGroupList, with True passed as its first argument.
            Dim appGroupList As ArrayList = CAdmin.GetAppGroupItemList(True, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList)

            Dim objMfpAppSetting As MfpAppSetting = GetControlType(objControl)

            ' No define item is given, so the selector is driven by the group list alone; it
            ' shares the control's ToolTip1.
            objMfpAppSetting.ctlAppSetting.InitControl(Nothing, appGroupList, objMfpAppSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objMfpAppSetting = Nothing
        End Sub

        ''' <summary>
        ''' Is Support voice
        ''' </summary>
        ''' <param name="objDevice"></param>
        Private Shared Function IsVoice(ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As Boolean
            ' Both flags are evaluated, since this uses And rather than AndAlso, and both must be
            ' True for voice support.
            If objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsVoiceGuidance _
            And objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsVoiceData Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Is Include OpenApi
        ''' </summary>
        ''' <param name="objDevice"></param>
        Private Shared Function IsOpenapiAppli(ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As Boolean
            ' True when the OpenAPI application entry list holds at least one entry.
            If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList.Count() > 0 Then
                Return True
            End If
            Return False
        End Function

    End Class

End Namespace
