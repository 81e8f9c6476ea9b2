' Static helpers that let generic admin-setting code reach the three USB switches (scan to USB,
' USB print, USB to box) on an MfpBoxSetting control, chosen by a CConst.TypeAdminSetting value.
' Every public method except GetDefaultData first casts the passed control through GetControlType,
' so callers must pass an MfpBoxSetting. GetDisplayData returns a switch's value and
' GetDisplayValue returns its text. GetDefaultData reads the matching flag from the original
' device settings' Box.UsbList instead of the control. InitControl sets up all three switches
' alike, and GUIToObject leaves writing back to the control itself.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process

    Public Class CBoxSetting
        ''' <summary>
        ''' CType throws InvalidCastException when the control is not an MfpBoxSetting; a Nothing
        ''' control casts to Nothing, so callers then fail on their first member access.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpBoxSetting
            Return CType(objControl, MfpBoxSetting)
        End Function

        ''' <summary>
        ''' Returns the chosen switch's value through GetValue, not its caption; any type outside
        ''' the three USB cases leaves the result as the empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strReturn As String = ""
            Dim ctlThis As MfpBoxSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    strReturn = ctlThis.ctlBoxScanToUsb.GetValue
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    strReturn = ctlThis.ctlUsbPrint.GetValue
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    strReturn = ctlThis.ctlUsbToBox.GetValue
            End Select

            ctlThis = Nothing
            Return strReturn
        End Function

        ''' <summary>
        ''' Matches GetDisplayData case for case but calls GetText, returning the text the switch
        ''' shows instead of its value; unmatched types give the empty string.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strReturn As String = ""
            Dim ctlThis As MfpBoxSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    strReturn = ctlThis.ctlBoxScanToUsb.GetText
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    strReturn = ctlThis.ctlUsbPrint.GetText
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    strReturn = ctlThis.ctlUsbToBox.GetText
            End Select

            ctlThis = Nothing
            Return strReturn
        End Function

        ''' <summary>
        ''' Hands back the child switch itself for direct use; any type other than the three USB
        ''' cases yields Nothing, so callers must check the result before using it.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim ctlThis As MfpBoxSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    Return ctlThis.ctlBoxScanToUsb
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    Return ctlThis.ctlUsbPrint
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    Return ctlThis.ctlUsbToBox
                Case Else
                    ctlThis = Nothing
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Takes the flag from PermanentSetting.Box.UsbList of the passed settings object rather
        ''' than from the GUI, turned into text with ToString; objControl is accepted but not read,
        ''' and an unmatched type gives the empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
            Dim strReturn As String = ""
            Dim objUsbList As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CUsbList

            objUsbList = objOriginalDeviceAdminSetting.PermanentSetting.Box.UsbList

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    strReturn = objUsbList.IsScanToUsb.ToString
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    strReturn = objUsbList.IsUsbPrint.ToString
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    strReturn = objUsbList.IsUsbToBox.ToString
            End Select

            objUsbList = Nothing
            Return strReturn
        End Function

        ''' <summary>
        ''' Only ever makes the chosen switch visible and never hides the others, so earlier calls
        ''' stay in effect; an unmatched type changes nothing.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim ctlThis As MfpBoxSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    ctlThis.ctlBoxScanToUsb.Visible = True
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    ctlThis.ctlUsbPrint.Visible = True
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    ctlThis.ctlUsbToBox.Visible = True
            End Select

            ctlThis = Nothing
        End Sub

        ''' <summary>
        ''' Writing is left wholly to the control's own GUIToObject; the settings object is passed
        ''' ByRef, so that call may replace the caller's reference as well as change its contents.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting)
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' All three switches get the same on and off messages, the same parameter info and the
        ''' parent's shared ToolTip1, each set to show its value on the spread.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
            Dim ctlThis As MfpBoxSetting = GetControlType(objControl)

            ctlThis.ctlBoxScanToUsb.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, ctlThis.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ctlThis.ctlUsbPrint.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, ctlThis.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ctlThis.ctlUsbToBox.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, ctlThis.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ctlThis = Nothing
        End Sub

        ''' <summary>
        ''' Maps a type to its definition item under
        ''' Validater.DefDevicePermanentSetting_Box.UsbList, using the same three cases as the other
        ''' methods; other types return Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            Dim objDefineItem As DevicePermanentSetting.CUsbList

            objDefineItem = Validater.DefDevicePermanentSetting_Box.UsbList
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    Return objDefineItem.ScanToUsb
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    Return objDefineItem.UsbPrint
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    Return objDefineItem.UsbToBox
                Case Else
                    objDefineItem = Nothing
                    Return Nothing
            End Select
        End Function

    End Class

End Namespace
