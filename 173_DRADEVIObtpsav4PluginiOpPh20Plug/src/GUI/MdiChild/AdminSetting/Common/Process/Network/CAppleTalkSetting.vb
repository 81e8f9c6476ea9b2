' Maps AppleTalk admin-setting identifiers onto the three inputs of an MfpAppleTalkSetting panel
' (enable, printer name and zone) through shared helpers that keep no state of their own. Each
' helper that touches the panel first casts the passed control with GetControlType, then picks the
' input with a Select Case on the CConst.TypeAdminSetting value. An identifier outside the three
' AppleTalk cases therefore yields an empty string, Nothing or no action. Defaults come from the
' device's original AppleTalk data rather than from the panel. InitControl takes input limits from
' the validator's AppleTalk definitions through GetDefineItem, and GUIToObject hands the export to
' the panel itself.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent.PsaInputText
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
#End Region

    ''' <summary>
    ''' Every member is Shared and works only on the control, parameter or data object passed in, so
    ''' the class needs no instance.
    ''' </summary>
    Public Class CAppleTalkSetting
#Region "Get Target Control"

        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpAppleTalkSetting
            ' CType on a reference type throws InvalidCastException when the control is not an
            ' MfpAppleTalkSetting, so each helper that calls this fails that way if it is handed a
            ' different panel.
            Return CType(objControl, MfpAppleTalkSetting)
        End Function
#End Region

#Region "Get Display"
        ''' <summary>
        ''' Get Display Data of Control
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim result As String = ""
            Dim objMfpAppleTalkSetting As MfpAppleTalkSetting = GetControlType(objControl)
            ' Reads GetValue of the chosen input, while GetDisplayValue reads GetText of the same
            ' input. An identifier that matches no case leaves the result as the empty string.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppleTalkEnable
                    result = objMfpAppleTalkSetting.ctlAppleTalkEnable.GetValue
                Case CConst.TypeAdminSetting.ctlAppleTalkPrinterName
                    result = objMfpAppleTalkSetting.ctlAppleTalkPrinterName.GetValue
                Case CConst.TypeAdminSetting.ctlAppleTalkZone
                    result = objMfpAppleTalkSetting.ctlAppleTalkZone.GetValue
            End Select
            objMfpAppleTalkSetting = Nothing
            Return result
        End Function

        ''' <summary>
        ''' Get Display Data of Control
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim result As String = ""
            Dim objMfpAppleTalkSetting As MfpAppleTalkSetting = GetControlType(objControl)
            ' Same dispatch as GetDisplayData, but it returns the input's text form instead of its
            ' value, and it also returns the empty string for unmatched identifiers.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppleTalkEnable
                    result = objMfpAppleTalkSetting.ctlAppleTalkEnable.GetText
                Case CConst.TypeAdminSetting.ctlAppleTalkPrinterName
                    result = objMfpAppleTalkSetting.ctlAppleTalkPrinterName.GetText
                Case CConst.TypeAdminSetting.ctlAppleTalkZone
                    result = objMfpAppleTalkSetting.ctlAppleTalkZone.GetText
            End Select
            objMfpAppleTalkSetting = Nothing
            Return result
        End Function

        ''' <summary>
        ''' Get Control From Name
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim objMfpAppleTalkSetting As MfpAppleTalkSetting = GetControlType(objControl)
            ' Each matching case returns at once, so the lines after End Select run only for
            ' identifiers outside the AppleTalk set, and the caller then gets Nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppleTalkEnable
                    Return objMfpAppleTalkSetting.ctlAppleTalkEnable
                Case CConst.TypeAdminSetting.ctlAppleTalkPrinterName
                    Return objMfpAppleTalkSetting.ctlAppleTalkPrinterName
                Case CConst.TypeAdminSetting.ctlAppleTalkZone
                    Return objMfpAppleTalkSetting.ctlAppleTalkZone
            End Select
            objMfpAppleTalkSetting = Nothing
            Return Nothing
        End Function

        ''' <summary>
        ''' Get Default Data
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting _
                                              , ByVal objControl As System.Windows.Forms.Control) As String
            Dim result As String = ""
            ' Defaults are read from the original device setting, not from the panel. For example,
            ' ctlAppleTalkZone yields the Desired member of the stored zone, and a NetworkSetting
            ' or AppleTalk of Nothing would raise NullReferenceException here.
            Dim objOriginal As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CAppleTalk = objOriginalDeviceAdminSetting.NetworkSetting.AppleTalk
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppleTalkEnable
                    result = objOriginal.IsEnable.ToString
                Case CConst.TypeAdminSetting.ctlAppleTalkPrinterName
                    result = objOriginal.PrinterName
                Case CConst.TypeAdminSetting.ctlAppleTalkZone
                    result = objOriginal.Zone.Desired
            End Select

            objOriginal = Nothing
            Return result
        End Function
#End Region

#Region "Visible"
        ''' <summary>
        ''' Visible Target Panel
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objMfpAppleTalkSetting As MfpAppleTalkSetting = GetControlType(objControl)
            ' Only sets Visible to True for the chosen input and never to False, so inputs shown
            ' by earlier calls stay visible.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppleTalkEnable
                    objMfpAppleTalkSetting.ctlAppleTalkEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlAppleTalkPrinterName
                    objMfpAppleTalkSetting.ctlAppleTalkPrinterName.Visible = True
                Case CConst.TypeAdminSetting.ctlAppleTalkZone
                    objMfpAppleTalkSetting.ctlAppleTalkZone.Visible = True
            End Select
            objMfpAppleTalkSetting = Nothing
        End Sub
#End Region

#Region "Export"
        ''' <summary>
        ''' Export GUI to Object
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' The panel's own GUIToObject decides how the inputs are written into
            ' objDeviceAdminSetting. This wrapper only performs the cast.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub
#End Region

#Region "Init Control"
        ''' <summary>
        ''' Init Control
        ''' </summary>
        ''' <param name="objControl"></param>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)

            ' The enable switch takes its on and off captions from objParameterInfo. The two text
            ' inputs take their definition item from GetDefineItem and use the AlphabetDigit input
            ' type. All three share the panel's ToolTip1 and are set to display their value on the
            ' spread.
            Dim objAppleTalk As MfpAppleTalkSetting = GetControlType(objControl)

            'Enable
            objAppleTalk.ctlAppleTalkEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objAppleTalk.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'Printer Name
            objAppleTalk.ctlAppleTalkPrinterName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAppleTalkPrinterName), UserComponent.PsaInputText.ControlType.AlphabetDigit, objAppleTalk.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            'Zone
            objAppleTalk.ctlAppleTalkZone.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAppleTalkZone), UserComponent.PsaInputText.ControlType.AlphabetDigit, objAppleTalk.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objAppleTalk = Nothing
        End Sub
        ''' <summary>
        ''' Get Define Item
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            ' The definitions are read from the shared validator on each call. Enable is mapped
            ' here too, although InitControl asks only for the name and zone, and any other
            ' identifier returns Nothing.
            Dim objDefAppleTalk As Global.DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DeviceInfoDetail.CAppleTalk = Define.Validater.DefDeviceInfoDetail_AppleTalk
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppleTalkEnable
                    Return objDefAppleTalk.Enable
                Case CConst.TypeAdminSetting.ctlAppleTalkPrinterName
                    Return objDefAppleTalk.PrinterName
                Case CConst.TypeAdminSetting.ctlAppleTalkZone
                    ' The zone uses its Desired definition, which matches GetDefaultData reading
                    ' the Desired member of the stored zone.
                    Return objDefAppleTalk.Zone.Desired
            End Select
            objDefAppleTalk = Nothing
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
