' Connects the administrator page's six fields (device name, serial number, location, admin name,
' phone and email) to the MfpAdminSetting user control and to the device data. Every method that
' takes a Control first casts it to MfpAdminSetting and then uses a Select Case on the setting
' type to reach the matching child control. Setting types outside these six fall through and give
' "", Nothing or no action. GetDefaultData reads the matching original value from a
' CDeviceAdminSetting, GUIToObject hands the copy from screen to data to the user control itself,
' and InitControl sets up all six children using define items from GetDefineItem.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent.PsaInputText
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Validater

Namespace GUI.MdiChild.AdminSetting.Common.Process

    Public Class CAdminSetting

        ''' <summary>
        ''' Get ControlType
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpAdminSetting
            ' DirectCast does no conversion, so a control of any other type throws
            ' InvalidCastException. Nothing passes through, and a caller then throws
            ' NullReferenceException only when it reaches a child control.
            Return DirectCast(objControl, MfpAdminSetting)
        End Function

        ''' <summary>
        ''' Get DisplayData
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Stays "" when the setting type is not one of the six fields handled here.
            Dim strDisplayData As String = ""
            Dim objMfpAdminSetting As MfpAdminSetting = GetControlType(objControl)

            ' GetDisplayData and GetDisplayValue select the same child and differ only in calling
            ' GetValue here versus GetText there.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    strDisplayData = objMfpAdminSetting.ctlDeviceName.GetValue()
                Case CConst.TypeAdminSetting.ctlSerialNumber
                    strDisplayData = objMfpAdminSetting.ctlSerialNumber.GetValue()
                Case CConst.TypeAdminSetting.ctlLocation
                    strDisplayData = objMfpAdminSetting.ctlLocation.GetValue()
                Case CConst.TypeAdminSetting.ctlAdminName
                    strDisplayData = objMfpAdminSetting.ctlAdminName.GetValue()
                Case CConst.TypeAdminSetting.ctlAdminPhone
                    strDisplayData = objMfpAdminSetting.ctlAdminPhone.GetValue()
                Case CConst.TypeAdminSetting.ctlAdminEmail
                    strDisplayData = objMfpAdminSetting.ctlAdminEmail.GetValue()
            End Select
            objMfpAdminSetting = Nothing
            Return strDisplayData
        End Function

        ''' <summary>
        ''' Get DisplayValue
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Result returned for setting types outside the six fields.
            Dim strDisplayValue As String = ""
            Dim objMfpAdminSetting As MfpAdminSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    strDisplayValue = objMfpAdminSetting.ctlDeviceName.GetText()
                Case CConst.TypeAdminSetting.ctlSerialNumber
                    strDisplayValue = objMfpAdminSetting.ctlSerialNumber.GetText()
                Case CConst.TypeAdminSetting.ctlLocation
                    strDisplayValue = objMfpAdminSetting.ctlLocation.GetText()
                Case CConst.TypeAdminSetting.ctlAdminName
                    strDisplayValue = objMfpAdminSetting.ctlAdminName.GetText()
                Case CConst.TypeAdminSetting.ctlAdminPhone
                    strDisplayValue = objMfpAdminSetting.ctlAdminPhone.GetText()
                Case CConst.TypeAdminSetting.ctlAdminEmail
                    strDisplayValue = objMfpAdminSetting.ctlAdminEmail.GetText()
            End Select
            objMfpAdminSetting = Nothing
            Return strDisplayValue
        End Function


        ''' <summary>
        ''' Get Control
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objMfpAdminSetting As MfpAdminSetting = GetControlType(objControl)

            ' Each matched case returns directly, so the lines after End Select run only for an
            ' unmatched type, which yields Nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    Return objMfpAdminSetting.ctlDeviceName
                Case CConst.TypeAdminSetting.ctlSerialNumber
                    Return objMfpAdminSetting.ctlSerialNumber
                Case CConst.TypeAdminSetting.ctlLocation
                    Return objMfpAdminSetting.ctlLocation
                Case CConst.TypeAdminSetting.ctlAdminName
                    Return objMfpAdminSetting.ctlAdminName
                Case CConst.TypeAdminSetting.ctlAdminPhone
                    Return objMfpAdminSetting.ctlAdminPhone
                Case CConst.TypeAdminSetting.ctlAdminEmail
                    Return objMfpAdminSetting.ctlAdminEmail
            End Select
            objMfpAdminSetting = Nothing
            Return Nothing
        End Function


        ''' <summary>
        ''' Get DefaultData
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            ' The source is the original device data, not the screen, and an unmatched type
            ' returns "".
            Dim strDefaultValue As String = ""
            Dim objOriginalAdminSetting As CDeviceAdminSetting = objOriginalDeviceAdminSetting

            ' Device name and location come from the general info's UserContanct, the serial
            ' number from the general info itself, and the three admin fields from
            ' PermanentSetting.Admin. A Nothing anywhere along these chains throws
            ' NullReferenceException.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    ' The device name field is filled from the contact Name.
                    strDefaultValue = objOriginalAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.UserContanct.Name

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    strDefaultValue = objOriginalAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

                Case CConst.TypeAdminSetting.ctlLocation
                    strDefaultValue = objOriginalAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.UserContanct.Location

                Case CConst.TypeAdminSetting.ctlAdminName
                    strDefaultValue = objOriginalAdminSetting.PermanentSetting.Admin.Name

                Case CConst.TypeAdminSetting.ctlAdminPhone
                    strDefaultValue = objOriginalAdminSetting.PermanentSetting.Admin.InternalTelephone

                Case CConst.TypeAdminSetting.ctlAdminEmail
                    ' The email field is backed by Admin.Address, the same name as the define item
                    ' GetDefineItem returns for it.
                    strDefaultValue = objOriginalAdminSetting.PermanentSetting.Admin.Address

            End Select
            objOriginalAdminSetting = Nothing
            Return strDefaultValue
        End Function

        ''' <summary>
        ''' VisibleTargetPanel
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objMfpAdminSetting As MfpAdminSetting = GetControlType(objControl)

            ' Only ever sets Visible to True for the chosen child and never hides any child, so
            ' children made visible by earlier calls stay visible.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    objMfpAdminSetting.ctlDeviceName.Visible = True
                Case CConst.TypeAdminSetting.ctlSerialNumber
                    objMfpAdminSetting.ctlSerialNumber.Visible = True
                Case CConst.TypeAdminSetting.ctlLocation
                    objMfpAdminSetting.ctlLocation.Visible = True
                Case CConst.TypeAdminSetting.ctlAdminName
                    objMfpAdminSetting.ctlAdminName.Visible = True
                Case CConst.TypeAdminSetting.ctlAdminPhone
                    objMfpAdminSetting.ctlAdminPhone.Visible = True
                Case CConst.TypeAdminSetting.ctlAdminEmail
                    objMfpAdminSetting.ctlAdminEmail.Visible = True
            End Select
            objMfpAdminSetting = Nothing
        End Sub

        ''' <summary>
        ''' GUIToObject
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' The conversion from screen to data lives in MfpAdminSetting.GUIToObject, and
            ' objDeviceAdminSetting is passed on to it ByRef.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Init control
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            ' All six children share the control's ToolTip1 and the same CParameterInfo, and all
            ' pass DoDispValueOnSpread.Yes.
            Dim objMfpAdminSetting As MfpAdminSetting = GetControlType(objControl)

            objMfpAdminSetting.ctlDeviceName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDeviceName), _
                                                         ControlType.TextBox, objMfpAdminSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' Serial number is the only read-only child and the only one with no define item,
            ' since GetDefineItem returns Nothing for it; it is set up as a Normal control.
            objMfpAdminSetting.ctlSerialNumber.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSerialNumber), _
                                                           ControlType.Normal, objMfpAdminSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.Yes, CConst.DoDispValueOnSpread.Yes)

            objMfpAdminSetting.ctlLocation.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLocation), _
                                                       ControlType.TextBox, objMfpAdminSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objMfpAdminSetting.ctlAdminName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminName), _
                                                        ControlType.Normal, objMfpAdminSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' The phone number is the only Numeric control; device name, location and email are
            ' TextBox controls and admin name is Normal.
            objMfpAdminSetting.ctlAdminPhone.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminPhone), _
                            ControlType.Numeric, objMfpAdminSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objMfpAdminSetting.ctlAdminEmail.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminEmail), _
                                                         ControlType.TextBox, objMfpAdminSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objMfpAdminSetting = Nothing
        End Sub

        ''' <summary>
        ''' GetDefineItem
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            ' Returns the parameter definition for each field, with names that line up with the
            ' properties GetDefaultData reads; for example, ctlAdminPhone uses InternalTelephone
            ' in both. Unmatched types give Nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    Return DefDeviceInfoDetail_System.UserContact.Name
                Case CConst.TypeAdminSetting.ctlSerialNumber
                    ' The serial number has no define item, which goes with its read-only setup in
                    ' InitControl.
                    Return Nothing
                Case CConst.TypeAdminSetting.ctlLocation
                    Return DefDeviceInfoDetail_System.UserContact.Location
                Case CConst.TypeAdminSetting.ctlAdminName
                    Return DefDevicePermanentSetting_Admin.Name
                Case CConst.TypeAdminSetting.ctlAdminPhone
                    Return DefDevicePermanentSetting_Admin.InternalTelephone
                Case CConst.TypeAdminSetting.ctlAdminEmail
                    Return DefDevicePermanentSetting_Admin.Address
            End Select
            Return Nothing
        End Function

    End Class

End Namespace
