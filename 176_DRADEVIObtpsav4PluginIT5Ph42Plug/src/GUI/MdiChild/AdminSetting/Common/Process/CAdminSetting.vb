' Routes generic admin-setting calls to the concrete field controls of two panels. CAdminSetting
' serves MfpAdminSetting, with the device name, serial number, location and the administrator's
' name, phone and e-mail; CAppKeySetting serves MfpAppKeySetting, with four application keys. Both
' classes offer the same set of shared methods keyed by CConst.TypeAdminSetting. A caller holding
' only a Control and a type can read what a field holds, fetch the field control, show it, read
' its starting value from the device data and copy the panel back into a CDeviceAdminSetting. Each
' method that takes the panel first casts it to its own panel type, and InitControl sets each
' field up with its definition or list of choices.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent

Namespace GUI.MdiChild.AdminSetting.Common.Process

    ''' <summary>
    ''' A type that a method does not handle makes it return an empty string or Nothing, or change
    ''' nothing.
    ''' </summary>
    Public Class CAdminSetting
        ''' <summary>
        ''' CType is a checked cast, so a control that is not an MfpAdminSetting throws
        ''' InvalidCastException. Nothing passes through unchanged, so callers must pass a non-null
        ''' panel before any field is touched.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpAdminSetting
            Return CType(objControl, MfpAdminSetting)
        End Function

        ''' <summary>
        ''' Same dispatch as GetDisplayValue, but each field is read through GetValue instead of
        ''' GetText.
        ''' </summary>
        Public Shared Function GetDisplayData( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
            ) As String
            Dim strResult As String = ""
            Dim objTarget As MfpAdminSetting

            objTarget = GetControlType(objControl)

            ' Only this panel's six field types are matched. An application-key type matches no
            ' Case and leaves the empty result.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    strResult = objTarget.ctlDeviceName.GetValue()

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    strResult = objTarget.ctlSerialNumber.GetValue()

                Case CConst.TypeAdminSetting.ctlLocation
                    strResult = objTarget.ctlLocation.GetValue()

                Case CConst.TypeAdminSetting.ctlAdminName
                    strResult = objTarget.ctlAdminName.GetValue()

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    strResult = objTarget.ctlAdminPhone.GetValue()

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    strResult = objTarget.ctlAdminEmail.GetValue()

            End Select

            ' Clearing the local reference has no effect on the panel or on the caller's control.
            objTarget = Nothing

            Return strResult
        End Function

        ''' <summary>
        ''' Returns the field's GetText result, or an empty string for any type outside the six
        ''' fields.
        ''' </summary>
        Public Shared Function GetDisplayValue( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
            ) As String
            Dim strResult As String = ""

            Dim objTarget As MfpAdminSetting

            objTarget = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    strResult = objTarget.ctlDeviceName.GetText()

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    strResult = objTarget.ctlSerialNumber.GetText()

                Case CConst.TypeAdminSetting.ctlLocation
                    strResult = objTarget.ctlLocation.GetText()

                Case CConst.TypeAdminSetting.ctlAdminName
                    strResult = objTarget.ctlAdminName.GetText()

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    strResult = objTarget.ctlAdminPhone.GetText()

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    strResult = objTarget.ctlAdminEmail.GetText()

            End Select

            objTarget = Nothing

            Return strResult
        End Function

        ''' <summary>
        ''' Returns the field control itself for one of the six types, typed as Control.
        ''' </summary>
        Public Shared Function GetControl( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
            ) As Control
            Dim objResult As Control
            Dim objTarget As MfpAdminSetting

            objTarget = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    objResult = objTarget.ctlDeviceName

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    objResult = objTarget.ctlSerialNumber

                Case CConst.TypeAdminSetting.ctlLocation
                    objResult = objTarget.ctlLocation

                Case CConst.TypeAdminSetting.ctlAdminName
                    objResult = objTarget.ctlAdminName

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    objResult = objTarget.ctlAdminPhone

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    objResult = objTarget.ctlAdminEmail

                ' Any other type returns Nothing early, before objResult is read.
                Case Else
                    objTarget = Nothing
                    GetControl = Nothing
                    Exit Function

            End Select

            GetControl = objResult
        End Function

        ''' <summary>
        ''' Reads a field's starting value from the device data rather than from the screen. Device
        ''' name and location come from UserContanct in the general device info, and the serial
        ''' number comes from the general info itself. The three administrator fields come from
        ''' PermanentSetting.Admin. The setting and every object on the chosen path must be
        ''' non-null.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
            ByVal enmType As CConst.TypeAdminSetting, _
            ByVal objControl As Control _
            ) As String
            Dim strResult As String = ""
            Dim objTarget As CDeviceAdminSetting

            objTarget = objOriginalDeviceAdminSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    strResult = objTarget.DeviceDetailInfo.DeviceGeneralInfo.UserContanct.Name

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    strResult = objTarget.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

                Case CConst.TypeAdminSetting.ctlLocation
                    strResult = objTarget.DeviceDetailInfo.DeviceGeneralInfo.UserContanct.Location

                Case CConst.TypeAdminSetting.ctlAdminName
                    strResult = objTarget.PermanentSetting.Admin.Name

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    strResult = objTarget.PermanentSetting.Admin.InternalTelephone

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    strResult = objTarget.PermanentSetting.Admin.Address

            End Select

            objTarget = Nothing

            Return strResult
        End Function


        ''' <summary>
        ''' Only ever sets the chosen field to visible; this method never hides a field.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objTarget As MfpAdminSetting

            objTarget = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    objTarget.ctlDeviceName.Visible = True

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    objTarget.ctlSerialNumber.Visible = True

                Case CConst.TypeAdminSetting.ctlLocation
                    objTarget.ctlLocation.Visible = True

                Case CConst.TypeAdminSetting.ctlAdminName
                    objTarget.ctlAdminName.Visible = True

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    objTarget.ctlAdminPhone.Visible = True

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    objTarget.ctlAdminEmail.Visible = True

            End Select

            objTarget = Nothing
        End Sub

        ''' <summary>
        ''' Delegates to the panel's own GUIToObject and forwards the setting ByRef, so whatever
        ''' that method assigns reaches the caller.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objTarget As MfpAdminSetting

            objTarget = GetControlType(objControl)

            objTarget.GUIToObject(objDeviceAdminSetting)

            objTarget = Nothing
        End Sub

        ''' <summary>
        ''' Sets up each of the six fields with its definition item, display control type, the
        ''' panel's shared ToolTip1 and the parameter info. All six pass DoDispValueOnSpread.Yes.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            Dim objTarget As MfpAdminSetting

            Dim objDefineItem As CDefineItem


            objTarget = GetControlType(objControl)

            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlDeviceName)
            objTarget.ctlDeviceName.InitControl(objDefineItem, _
                                                PsaInputText.ControlType.PsaInputText, _
                                                objTarget.ToolTip1, _
                                                objParameterInfo, _
                                                CConst.IsReadOnly.No, _
                                                CConst.DoDispValueOnSpread.Yes _
                                                )

            ' GetDefineItem gives Nothing for the serial number, so this field is built as a
            ' read-only label with no definition item. It is the only field here passed
            ' IsReadOnly.Yes.
            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlSerialNumber)
            objTarget.ctlSerialNumber.InitControl(objDefineItem, _
                                                PsaInputText.ControlType.PsaLabel, _
                                                objTarget.ToolTip1, _
                                                objParameterInfo, _
                                                CConst.IsReadOnly.Yes, _
                                                CConst.DoDispValueOnSpread.Yes _
                                                )

            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlLocation)
            objTarget.ctlLocation.InitControl(objDefineItem, _
                                                PsaInputText.ControlType.PsaInputText, _
                                                objTarget.ToolTip1, _
                                                objParameterInfo, _
                                                CConst.IsReadOnly.No, _
                                                CConst.DoDispValueOnSpread.Yes _
                                                )

            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlAdminName)
            objTarget.ctlAdminName.InitControl(objDefineItem, _
                                                PsaInputText.ControlType.PsaLabel, _
                                                objTarget.ToolTip1, _
                                                objParameterInfo, _
                                                CConst.IsReadOnly.No, _
                                                CConst.DoDispValueOnSpread.Yes _
                                                )

            ' The phone field is set up with the numeric up-down control type instead of a text
            ' box.
            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlAdminPhone)
            objTarget.ctlAdminPhone.InitControl(objDefineItem, _
                                                PsaInputText.ControlType.PsaNumericUpDownAlabic, _
                                                objTarget.ToolTip1, _
                                                objParameterInfo, _
                                                CConst.IsReadOnly.No, _
                                                CConst.DoDispValueOnSpread.Yes _
                                                )

            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlAdminEmail)
            objTarget.ctlAdminEmail.InitControl(objDefineItem, _
                                                PsaInputText.ControlType.PsaInputText, _
                                                objTarget.ToolTip1, _
                                                objParameterInfo, _
                                                CConst.IsReadOnly.No, _
                                                CConst.DoDispValueOnSpread.Yes _
                                                )

            objTarget = Nothing
        End Sub

        ''' <summary>
        ''' Maps a field type to its parameter definition in DefDeviceInfoDetail_System.UserContact
        ''' or DefDevicePermanentSetting_Admin. The serial number and every type outside the six
        ''' fields get Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem( _
            ByVal enmType As CConst.TypeAdminSetting _
            ) As CDefineItem
            Dim objResult As CDefineItem

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    objResult = (DefDeviceInfoDetail_System.UserContact.Name)

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    objResult = Nothing

                Case CConst.TypeAdminSetting.ctlLocation
                    objResult = (DefDeviceInfoDetail_System.UserContact.Location)

                Case CConst.TypeAdminSetting.ctlAdminName
                    objResult = (DefDevicePermanentSetting_Admin.Name)

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    objResult = (DefDevicePermanentSetting_Admin.InternalTelephone)

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    objResult = (DefDevicePermanentSetting_Admin.Address)

                Case Else
                    objResult = Nothing

            End Select

            Return objResult
        End Function

    End Class

    ''' <summary>
    ''' Follows the same pattern as CAdminSetting for the four key fields of MfpAppKeySetting. The
    ''' case labels here are ctlAppKey1 to ctlAppKey4 only, none of which CAdminSetting handles, so
    ''' each class answers the other's types with an empty string, Nothing or no change.
    ''' </summary>
    Public Class CAppKeySetting

        ''' <summary>
        ''' Checked cast, as in CAdminSetting: another panel type throws and Nothing passes through.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpAppKeySetting
            Return CType(objControl, MfpAppKeySetting)
        End Function

        ''' <summary>
        ''' Returns GetValue of the chosen key control, or an empty string for any type other than
        ''' the four keys.
        ''' </summary>
        Public Shared Function GetDisplayData( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
            ) As String
            Dim strResult As String = ""
            Dim objTarget As MfpAppKeySetting

            objTarget = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    strResult = objTarget.ctlAppKey1.GetValue()

                Case CConst.TypeAdminSetting.ctlAppKey2
                    strResult = objTarget.ctlAppKey2.GetValue()

                Case CConst.TypeAdminSetting.ctlAppKey3
                    strResult = objTarget.ctlAppKey3.GetValue()

                Case CConst.TypeAdminSetting.ctlAppKey4
                    strResult = objTarget.ctlAppKey4.GetValue()

            End Select

            objTarget = Nothing

            Return strResult
        End Function

        ''' <summary>
        ''' GetText counterpart of GetDisplayData, with the same empty result for unhandled types.
        ''' </summary>
        Public Shared Function GetDisplayValue( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
            ) As String
            Dim strResult As String = ""

            Dim objTarget As MfpAppKeySetting

            objTarget = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    strResult = objTarget.ctlAppKey1.GetText()

                Case CConst.TypeAdminSetting.ctlAppKey2
                    strResult = objTarget.ctlAppKey2.GetText()

                Case CConst.TypeAdminSetting.ctlAppKey3
                    strResult = objTarget.ctlAppKey3.GetText()

                Case CConst.TypeAdminSetting.ctlAppKey4
                    strResult = objTarget.ctlAppKey4.GetText()

            End Select

            objTarget = Nothing

            Return strResult
        End Function

        ''' <summary>
        ''' Returns Nothing for any type other than ctlAppKey1 to ctlAppKey4.
        ''' </summary>
        Public Shared Function GetControl( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
            ) As Control
            Dim objResult As Control
            Dim objTarget As MfpAppKeySetting

            objTarget = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    objResult = objTarget.ctlAppKey1

                Case CConst.TypeAdminSetting.ctlAppKey2
                    objResult = objTarget.ctlAppKey2

                Case CConst.TypeAdminSetting.ctlAppKey3
                    objResult = objTarget.ctlAppKey3

                Case CConst.TypeAdminSetting.ctlAppKey4
                    objResult = objTarget.ctlAppKey4

                Case Else
                    objTarget = Nothing
                    GetControl = Nothing
                    Exit Function

            End Select

            GetControl = objResult
        End Function

        ''' <summary>
        ''' Takes the starting value from ApplicationKey under the panel of the permanent setting.
        ''' Each key's value is first turned into text. When that text is exactly
        ''' OpenapiAppliAndIws, the ApplicationId of the same number is returned instead. Example:
        ''' Key2 text OpenapiAppliAndIws returns ApplicationId2, and any other Key2 text is returned
        ''' unchanged.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
            ByVal enmType As CConst.TypeAdminSetting, _
            ByVal objControl As Control _
            ) As String
            Dim strResult As String = ""
            Dim objTarget As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CApplicationKey

            ' This is fetched before the type is checked, so the permanent setting, panel and
            ' ApplicationKey must exist even for a type this method does not handle.
            objTarget = objOriginalDeviceAdminSetting.PermanentSetting.Panel.ApplicationKey

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    strResult = objTarget.Key1.ToString()
                    ' The instance String.Equals is ordinal and case-sensitive, so text that
                    ' differs only in case is returned as it is.
                    If strResult.Equals("OpenapiAppliAndIws") Then
                        strResult = (objTarget.ApplicationId1)
                        Exit Select
                    End If
                Case CConst.TypeAdminSetting.ctlAppKey2
                    strResult = objTarget.Key2.ToString()
                    If strResult.Equals("OpenapiAppliAndIws") Then
                        strResult = (objTarget.ApplicationId2)
                        Exit Select
                    End If
                Case CConst.TypeAdminSetting.ctlAppKey3
                    strResult = objTarget.Key3.ToString()
                    If strResult.Equals("OpenapiAppliAndIws") Then
                        strResult = (objTarget.ApplicationId3)
                        Exit Select
                    End If
                Case CConst.TypeAdminSetting.ctlAppKey4
                    strResult = objTarget.Key4.ToString()
                    If strResult.Equals("OpenapiAppliAndIws") Then
                        strResult = (objTarget.ApplicationId4)
                        Exit Select
                    End If
            End Select

            objTarget = Nothing

            Return strResult
        End Function

        ''' <summary>
        ''' Sets only the chosen key visible and never hides one.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objTarget As MfpAppKeySetting

            objTarget = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    objTarget.ctlAppKey1.Visible = True

                Case CConst.TypeAdminSetting.ctlAppKey2
                    objTarget.ctlAppKey2.Visible = True

                Case CConst.TypeAdminSetting.ctlAppKey3
                    objTarget.ctlAppKey3.Visible = True

                Case CConst.TypeAdminSetting.ctlAppKey4
                    objTarget.ctlAppKey4.Visible = True

            End Select

            objTarget = Nothing
        End Sub

        ''' <summary>
        ''' Delegates to the panel's own GUIToObject with the setting passed ByRef.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objTarget As MfpAppKeySetting

            objTarget = GetControlType(objControl)

            objTarget.GUIToObject(objDeviceAdminSetting)

            objTarget = Nothing
        End Sub

        ''' <summary>
        ''' Gives all four key controls their choices from Utility.CAdmin.GetAppKeyItemList. It is
        ''' called once per key with identical arguments, and the definition item is always Nothing,
        ''' unlike CAdminSetting.InitControl.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DataObjectV613.CDevice)
            Dim objTarget As MfpAppKeySetting
            Dim blnIsVoice As Boolean
            Dim blnIsOpenapiAppli As Boolean
            Dim blnIsSlid As Boolean

            ' The three device flags are computed once, before any control is set up, and the same
            ' values are shared by all four key controls.
            blnIsVoice = IsVoice(objDevice)
            blnIsOpenapiAppli = IsOpenapiAppli(objDevice)
            blnIsSlid = IsSlid(objDevice)

            objTarget = GetControlType(objControl)

            ' OpenapiAppList(0) is read for each key, so the OpenAPI app list must hold at least
            ' one entry or this call throws.
            objTarget.ctlAppKey1.InitControl(Nothing, _
                                                 Utility.CAdmin.GetAppKeyItemList( _
                                                    objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                                    blnIsVoice, _
                                                    blnIsOpenapiAppli, _
                                                    objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                    blnIsSlid, _
                                                    objDevice), _
                                                 objTarget.ToolTip1, _
                                                 objParameterInfo, _
                                                 CConst.DoDispValueOnSpread.Yes _
                                                 )

            objTarget.ctlAppKey2.InitControl(Nothing, _
                                                 Utility.CAdmin.GetAppKeyItemList( _
                                                    objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                                    blnIsVoice, _
                                                    blnIsOpenapiAppli, _
                                                    objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                    blnIsSlid, _
                                                    objDevice), _
                                                 objTarget.ToolTip1, _
                                                 objParameterInfo, _
                                                 CConst.DoDispValueOnSpread.Yes _
                                                 )

            objTarget.ctlAppKey3.InitControl(Nothing, _
                                                 Utility.CAdmin.GetAppKeyItemList( _
                                                    objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                                    blnIsVoice, _
                                                    blnIsOpenapiAppli, _
                                                    objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                    blnIsSlid, _
                                                    objDevice), _
                                                 objTarget.ToolTip1, _
                                                 objParameterInfo, _
                                                 CConst.DoDispValueOnSpread.Yes _
                                                 )

            objTarget.ctlAppKey4.InitControl(Nothing, _
                                                 Utility.CAdmin.GetAppKeyItemList( _
                                                    objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                                    blnIsVoice, _
                                                    blnIsOpenapiAppli, _
                                                    objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                    blnIsSlid, _
                                                    objDevice), _
                                                 objTarget.ToolTip1, _
                                                 objParameterInfo, _
                                                 CConst.DoDispValueOnSpread.Yes _
                                                 )

            objTarget = Nothing
        End Sub

        ''' <summary>
        ''' True only when the function bits report voice guidance and the extension info reports
        ''' voice data. And evaluates both properties every time.
        ''' </summary>
        Private Shared Function IsVoice(ByVal objDevice As DataObjectV613.CDevice) As Boolean

            If objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsVoiceGuidance And objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsVoiceData Then

                Return True
            Else

                Return False
            End If

        End Function

        ''' <summary>
        ''' True when at least one OpenAPI application entry is registered in the panel setting, and
        ''' False for an empty list.
        ''' </summary>
        Private Shared Function IsOpenapiAppli(ByVal objDevice As DataObjectV613.CDevice) As Boolean

            If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList.Count > 0 Then

                Return True
            Else

                Return False
            End If

        End Function

        ''' <summary>
        ''' Returns the IsSlidePanel flag from the support-function info of the device detail.
        ''' </summary>
        Private Shared Function IsSlid(ByVal objDevice As DataObjectV613.CDevice) As Boolean

            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSlidePanel Then

                Return True
            Else

                Return False
            End If

        End Function

    End Class

End Namespace
