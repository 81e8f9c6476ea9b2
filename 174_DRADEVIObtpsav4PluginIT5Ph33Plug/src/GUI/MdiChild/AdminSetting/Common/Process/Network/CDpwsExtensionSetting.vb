' Static helpers connect the DPWS extension admin-setting panel to the device setting objects for
' a single setting type, ctlDpwsExtensionEnable. Most methods first cast the generic Control
' passed in to the MfpDpwsExtensionSetting panel. They then pick the sub-control by the enum value
' and read its data or text, return it, initialise it or make it visible. Default data comes from
' the device setting object instead, and writing the panel back into that object is handed to the
' panel's own GUIToObject. Any other enum value gives an empty string, Nothing or no change.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV67

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
    Public Class CDpwsExtensionSetting

#Region " Display Process "

        ''' <summary>
        ''' Get Control Type
        ''' </summary>
        Private Shared Function GetControlType( _
                        ByVal objControl As Control _
                        ) As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting

            ' DirectCast does no conversion: if the control passed in is not this panel type it
            ' throws InvalidCastException, so callers must hand over the panel itself and not a
            ' child or wrapper control.
            Return DirectCast(objControl, _
                        DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting)
        End Function

        ''' <summary>
        ''' Get Data on Control when Display History
        ''' </summary>
        Public Shared Function GetDisplayData( _
                    ByVal objControl As Control, _
                    ByVal enmType As CConst.TypeAdminSetting _
                    ) As String

            ' Starting from an empty string means an enum value other than ctlDpwsExtensionEnable
            ' returns "" rather than Nothing, so callers can use the result without a null check.
            Dim strData As String = ""
            Dim objTarget As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting
            objTarget = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable ' DPWS Extension
                    ' GetValue is read here, while GetDisplayValue reads GetText from the same
                    ' sub-control, so these two methods give the data form and the shown text of
                    ' one setting.
                    strData = objTarget.ctlDpwsExtensionEnable.GetValue
            End Select
            objTarget = Nothing

            Return strData
        End Function

        ''' <summary>
        ''' Get Value of Control when Display History
        ''' </summary>
        Public Shared Function GetDisplayValue( _
                    ByVal objControl As Control, _
                    ByVal enmType As CConst.TypeAdminSetting _
                    ) As String

            Dim strText As String = ""
            Dim objTarget As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting
            objTarget = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable ' DPWS Extension
                    ' Returns the sub-control's text; for an unmatched enum value strText stays
                    ' "".
                    strText = objTarget.ctlDpwsExtensionEnable.GetText
            End Select
            objTarget = Nothing

            Return strText
        End Function

        ''' <summary>
        ''' Get Control
        ''' </summary>
        Public Shared Function GetControl( _
                            ByVal objControl As Control, _
                            ByVal enmType As CConst.TypeAdminSetting _
                            ) As Control
            Dim objTarget As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting
            objTarget = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable ' DPWS Extension
                    ' Returning from inside the Select leaves the method at once, so the clearing
                    ' line and the final Return Nothing run only for unmatched enum values.
                    Return objTarget.ctlDpwsExtensionEnable
            End Select
            objTarget = Nothing

            Return Nothing
        End Function

        ''' <summary>
        ''' Get Default Data
        ''' </summary>
        Public Shared Function GetDefaultData( _
                ByVal objOriginalDeviceAdminSetting As Device.CDeviceAdminSetting, _
                ByVal enmType As CConst.TypeAdminSetting, _
                ByVal objControl As Control _
                ) As String
            Dim strDefData As String = ""
            Dim objTarget As Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting
            ' The value is taken from the device setting object passed in, not from the panel, so
            ' objControl is unused here; a Nothing argument or an unset NetworkSetting or
            ' WebService throws NullReferenceException.
            objTarget = objOriginalDeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable ' DPWS Extension
                    ' CStr on the Boolean IsEnable gives "True" or "False", for example a disabled
                    ' extension returns "False".
                    strDefData = CStr(objTarget.IsEnable)
            End Select
            objTarget = Nothing

            Return strDefData
        End Function

        ''' <summary>
        ''' Visible True Target Panel
        ''' </summary>
        Public Shared Sub VisibleTargetPanel( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
            )
            Dim objTarget As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting
            objTarget = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable ' DPWS Extension
                    ' This only sets Visible to True; nothing in this class sets it back to False.
                    objTarget.ctlDpwsExtensionEnable.Visible = True
            End Select
            objTarget = Nothing
        End Sub

        ''' <summary>
        ''' GUI to Object
        ''' </summary>
        Public Shared Sub GUIToObject( _
                        ByVal objControl As Control, _
                        ByRef objDeviceAdminSetting As Device.CDeviceAdminSetting _
                        )

            Dim objTarget As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting
            objTarget = GetControlType(objControl)
            ' The setting object is passed on ByRef, so the panel's GUIToObject can fill the
            ' object and also replace the caller's reference.
            objTarget.GUIToObject(objDeviceAdminSetting)
        End Sub

#End Region


#Region " Control Process "

        ''' <summary>
        ''' Initialize Control 
        ''' </summary>
        Public Shared Sub InitControl( _
                        ByVal objControl As Control, _
                        ByVal objParameterInfo As CParameterInfo _
                        )

            Dim objTarget As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting
            objTarget = GetControlType(objControl)

            ' The sub-control gets the two use/not-use messages from the parameter info, the
            ' panel's shared ToolTip1 and DoDispValueOnSpread.Yes, so its tooltip and labels come
            ' from objParameterInfo.
            Call objTarget.ctlDpwsExtensionEnable.InitControl(objParameterInfo.DoUseMessage, objParameterInfo.DoNotUseMessage, objTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objTarget = Nothing
            Return
        End Sub

        ''' <summary>
        ''' Get defined item
        ''' </summary>
        Private Shared Function GetDefineItem( _
                    ByVal enmType As CConst.TypeAdminSetting _
                    ) As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter.CDefineItem

            Dim objTarget As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DeviceInfoDetail.CDpwsExtensionSetting
            ' The DPWS extension definition is read from the shared validator definitions; the
            ' Enable item is returned only for ctlDpwsExtensionEnable and Nothing for any other
            ' type.
            objTarget = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Validater.DefDeviceInfoDetail_WebService.DpwsExtensionSetting
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable 'DPWS Extension
                    Return objTarget.Enable
            End Select
            objTarget = Nothing

            Return Nothing
        End Function

#End Region
    End Class
End Namespace
