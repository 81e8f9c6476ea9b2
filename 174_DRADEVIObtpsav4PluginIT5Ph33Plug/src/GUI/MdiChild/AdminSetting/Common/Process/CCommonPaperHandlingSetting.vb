' Static helpers that let generic admin-setting code reach the single manual-tray PC-print
' overwrite switch on an MfpCommonPaperHandlingSetting control, chosen by a
' CConst.TypeAdminSetting value. Every public method except GetDefaultData first casts the passed
' control through GetControlType, so a control of another type fails the cast. GetDisplayData and
' GetDisplayValue read the switch's value and text. GetDefaultData reads the flag from the
' original device settings' CommonPaperHandling, and GUIToObject leaves writing back to the
' control.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process

    Public Class CCommonPaperHandlingSetting
        ''' <summary>
        ''' CType throws InvalidCastException for any other control type; a Nothing control casts to
        ''' Nothing and the caller fails on its first member access.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpCommonPaperHandlingSetting
            Return CType(objControl, MfpCommonPaperHandlingSetting)
        End Function

        ''' <summary>
        ''' Only ctlManualTrayPCPrintOverwrite is handled, so every other type returns the empty
        ''' string; the result is the switch's value, not its caption.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strReturn As String = ""
            Dim ctlThis As MfpCommonPaperHandlingSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlManualTrayPCPrintOverwrite
                    strReturn = ctlThis.ctlManualTrayPCPrintOverwrite.GetValue
            End Select

            ctlThis = Nothing
            Return strReturn
        End Function

        ''' <summary>
        ''' Same single case as GetDisplayData but returns GetText, the text the switch shows,
        ''' instead of its value.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strReturn As String = ""
            Dim ctlThis As MfpCommonPaperHandlingSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlManualTrayPCPrintOverwrite
                    strReturn = ctlThis.ctlManualTrayPCPrintOverwrite.GetText
            End Select

            ctlThis = Nothing
            Return strReturn
        End Function

        ''' <summary>
        ''' Returns the switch for the one handled type and Nothing for all others, so callers must
        ''' check before use.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim ctlThis As MfpCommonPaperHandlingSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlManualTrayPCPrintOverwrite
                    Return ctlThis.ctlManualTrayPCPrintOverwrite
                Case Else
                    ctlThis = Nothing
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Reads IsManualTrayPCPrintOverwrite from PermanentSetting.CommonPaperHandling of the
        ''' passed settings as text, not from the GUI; objControl is not read, and other types give
        ''' the empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
            Dim strReturn As String = ""
            Dim objCommonPaperHandling As DataObjectV67.Device.AdminSetting.Permanent.CCommonPaperHandling

            objCommonPaperHandling = objOriginalDeviceAdminSetting.PermanentSetting.CommonPaperHandling

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlManualTrayPCPrintOverwrite
                    strReturn = objCommonPaperHandling.IsManualTrayPCPrintOverwrite.ToString()
            End Select

            objCommonPaperHandling = Nothing
            Return strReturn
        End Function

        ''' <summary>
        ''' Only makes the switch visible and never hides it; other types leave it unchanged.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim ctlThis As MfpCommonPaperHandlingSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlManualTrayPCPrintOverwrite
                    ctlThis.ctlManualTrayPCPrintOverwrite.Visible = True
            End Select

            ctlThis = Nothing
        End Sub

        ''' <summary>
        ''' Writing is delegated entirely to the control; ByRef lets that call replace the caller's
        ''' settings reference.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting)
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Unlike the USB switches, this one is labelled with overwrite and no-overwrite messages
        ''' instead of on and off ones, and it shows its value on the spread.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
            Dim ctlThis As MfpCommonPaperHandlingSetting = GetControlType(objControl)

            ctlThis.ctlManualTrayPCPrintOverwrite.InitControl(objParameterInfo.OverwriteMessage, objParameterInfo.NoOverwriteMessage, ctlThis.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ctlThis = Nothing
        End Sub
    End Class

End Namespace
