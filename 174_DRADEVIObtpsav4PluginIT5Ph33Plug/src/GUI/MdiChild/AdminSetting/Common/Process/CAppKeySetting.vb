' Connects four application key selectors to the MfpAppKeySetting user control and to the device's
' panel settings. Each method casts the passed Control and picks ctlAppKey1 to ctlAppKey4 by
' setting type, giving "", Nothing or no action for any other type. GetDefaultData turns a stored
' key into text and substitutes the application ID when the key is OpenapiAppliAndIws. InitControl
' fills all four selectors with the same candidate list, built from what the device supports: web
' browser, voice guidance, OpenAPI entries and slide panel.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent.PsaInputText
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.depend.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.ResourceEn

Namespace GUI.MdiChild.AdminSetting.Common.Process

    Public Class CAppKeySetting

        ''' <summary>
        ''' Get ControlType
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpAppKeySetting
            ' Throws InvalidCastException for any control that is not an MfpAppKeySetting.
            Return DirectCast(objControl, MfpAppKeySetting)
        End Function

        ''' <summary>
        ''' Get DisplayData
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayData As String = ""
            Dim objMfpAppKeySetting As MfpAppKeySetting = GetControlType(objControl)

            ' Reads each selector's GetValue, while GetDisplayValue below reads GetText from the
            ' same selector.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    strDisplayData = objMfpAppKeySetting.ctlAppKey1.GetValue()
                Case CConst.TypeAdminSetting.ctlAppKey2
                    strDisplayData = objMfpAppKeySetting.ctlAppKey2.GetValue()
                Case CConst.TypeAdminSetting.ctlAppKey3
                    strDisplayData = objMfpAppKeySetting.ctlAppKey3.GetValue()
                Case CConst.TypeAdminSetting.ctlAppKey4
                    strDisplayData = objMfpAppKeySetting.ctlAppKey4.GetValue()
            End Select
            objMfpAppKeySetting = Nothing
            Return strDisplayData
        End Function

        ''' <summary>
        ''' Get DisplayValue
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayValue As String = ""
            Dim objMfpAppKeySetting As MfpAppKeySetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    strDisplayValue = objMfpAppKeySetting.ctlAppKey1.GetText()
                Case CConst.TypeAdminSetting.ctlAppKey2
                    strDisplayValue = objMfpAppKeySetting.ctlAppKey2.GetText()
                Case CConst.TypeAdminSetting.ctlAppKey3
                    strDisplayValue = objMfpAppKeySetting.ctlAppKey3.GetText()
                Case CConst.TypeAdminSetting.ctlAppKey4
                    strDisplayValue = objMfpAppKeySetting.ctlAppKey4.GetText()
            End Select
            objMfpAppKeySetting = Nothing
            Return strDisplayValue
        End Function


        ''' <summary>
        ''' Get Control
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objMfpAppKeySetting As MfpAppKeySetting = GetControlType(objControl)

            ' Each matched case returns the selector at once, so the code after End Select runs
            ' only for an unmatched type and returns Nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    Return objMfpAppKeySetting.ctlAppKey1
                Case CConst.TypeAdminSetting.ctlAppKey2
                    Return objMfpAppKeySetting.ctlAppKey2
                Case CConst.TypeAdminSetting.ctlAppKey3
                    Return objMfpAppKeySetting.ctlAppKey3
                Case CConst.TypeAdminSetting.ctlAppKey4
                    Return objMfpAppKeySetting.ctlAppKey4
            End Select
            objMfpAppKeySetting = Nothing
            Return Nothing
        End Function

        ''' <summary>
        ''' Get DefaultData
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            Dim strDefaultValue As String = ""
            ' All four keys are read from PermanentSetting.Panel.ApplicationKey of the original
            ' data, so a Nothing on that path throws before any case is tried.
            Dim objOriginalAppKeySetting As CApplicationKey = objOriginalDeviceAdminSetting.PermanentSetting.Panel.ApplicationKey

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    strDefaultValue = objOriginalAppKeySetting.Key1.ToString
                    ' The comparison is ordinal and case-sensitive. When a key's text is exactly
                    ' OpenapiAppliAndIws, the matching ApplicationId is returned instead: Key1 set
                    ' to that value returns ApplicationId1, while any other Key1 value returns its
                    ' own ToString text.
                    If strDefaultValue.Equals("OpenapiAppliAndIws") Then
                        Return objOriginalAppKeySetting.ApplicationId1
                    End If
                Case CConst.TypeAdminSetting.ctlAppKey2
                    strDefaultValue = objOriginalAppKeySetting.Key2.ToString
                    If strDefaultValue.Equals("OpenapiAppliAndIws") Then
                        Return objOriginalAppKeySetting.ApplicationId2
                    End If
                Case CConst.TypeAdminSetting.ctlAppKey3
                    strDefaultValue = objOriginalAppKeySetting.Key3.ToString
                    If strDefaultValue.Equals("OpenapiAppliAndIws") Then
                        Return objOriginalAppKeySetting.ApplicationId3
                    End If
                Case CConst.TypeAdminSetting.ctlAppKey4
                    strDefaultValue = objOriginalAppKeySetting.Key4.ToString
                    If strDefaultValue.Equals("OpenapiAppliAndIws") Then
                        Return objOriginalAppKeySetting.ApplicationId4
                    End If
            End Select
            objOriginalAppKeySetting = Nothing
            ' For unmatched setting types this is still "".
            Return strDefaultValue
        End Function

        ''' <summary>
        ''' VisibleTargetPanel
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objMfpAppKeySetting As MfpAppKeySetting = GetControlType(objControl)

            ' Only makes the chosen selector visible and never hides the others.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    objMfpAppKeySetting.ctlAppKey1.Visible = True
                Case CConst.TypeAdminSetting.ctlAppKey2
                    objMfpAppKeySetting.ctlAppKey2.Visible = True
                Case CConst.TypeAdminSetting.ctlAppKey3
                    objMfpAppKeySetting.ctlAppKey3.Visible = True
                Case CConst.TypeAdminSetting.ctlAppKey4
                    objMfpAppKeySetting.ctlAppKey4.Visible = True
            End Select
            objMfpAppKeySetting = Nothing

        End Sub

        ''' <summary>
        ''' GUIToObject
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' Copying the selections back into the data is left to MfpAppKeySetting.GUIToObject.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Init control
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice)
            Dim isIncludeOpenApi As Boolean

            ' The three device flags are worked out once and reused for all four selectors.
            Dim isSupportVoice As Boolean = IsVoice(objDevice)
            isIncludeOpenApi = IsOpenapiAppli(objDevice)

            Dim isSlidePanel As Boolean = IsSlid(objDevice)

            Dim objMfpAppKeySetting As MfpAppKeySetting = GetControlType(objControl)
            ' No define item is passed. Each selector gets its own GetAppKeyItemList call with
            ' identical arguments, so all four offer the same choices. The first OpenapiAppList
            ' entry's AppListName is always read, so that list needs at least one entry or
            ' indexing throws before any selector is set up.
            objMfpAppKeySetting.ctlAppKey1.InitControl(Nothing, CAdmin.GetAppKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, isSupportVoice, isIncludeOpenApi, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, isSlidePanel, objDevice), objMfpAppKeySetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpAppKeySetting.ctlAppKey2.InitControl(Nothing, CAdmin.GetAppKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, isSupportVoice, isIncludeOpenApi, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, isSlidePanel, objDevice), objMfpAppKeySetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpAppKeySetting.ctlAppKey3.InitControl(Nothing, CAdmin.GetAppKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, isSupportVoice, isIncludeOpenApi, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, isSlidePanel, objDevice), objMfpAppKeySetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpAppKeySetting.ctlAppKey4.InitControl(Nothing, CAdmin.GetAppKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, isSupportVoice, isIncludeOpenApi, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, isSlidePanel, objDevice), objMfpAppKeySetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objMfpAppKeySetting = Nothing
        End Sub

        ''' <summary>
        ''' Is Support voice
        ''' </summary>
        ''' <param name="objDevice"></param>
        Private Shared Function IsVoice(ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As Boolean
            ' And, not AndAlso, evaluates both flags; voice counts as supported only when
            ' IsVoiceGuidance and IsVoiceData are both True.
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
            ' True as soon as the device's OpenAPI application entry list has at least one entry.
            If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList.Count() > 0 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Is Slid
        ''' </summary>
        ''' <param name="objDevice"></param>
        Private Shared Function IsSlid(ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As Boolean
            ' Mirrors the SupportFunction.IsSlidePanel flag of the device detail info.
            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSlidePanel Then
                Return True
            End If
            Return False
        End Function

    End Class

End Namespace
