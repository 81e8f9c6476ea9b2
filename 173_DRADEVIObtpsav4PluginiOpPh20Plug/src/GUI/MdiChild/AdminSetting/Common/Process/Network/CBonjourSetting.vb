' Maps Bonjour admin-setting identifiers onto the two inputs of an MfpBonjourSetting panel (enable
' and Bonjour name) through shared helpers that keep no state. Each helper that touches the panel
' casts the passed control with GetControlType, then dispatches on the CConst.TypeAdminSetting
' value. An identifier other than the two Bonjour cases therefore gives an empty string, Nothing
' or no action. Defaults are read from the device's original Bonjour data. InitControl draws the
' name input's definition from the validator through GetDefineItem, and GUIToObject delegates the
' export to the panel.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent.PsaInputText
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
#End Region

    ''' <summary>
    ''' Every member is Shared and acts only on its arguments, so callers use the class without
    ''' creating an instance.
    ''' </summary>
    Public Class CBonjourSetting
#Region "Get Target Control"

        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpBonjourSetting
            ' Throws InvalidCastException if the control is not an MfpBonjourSetting, and every
            ' helper that calls this shares that failure.
            Return CType(objControl, MfpBonjourSetting)
        End Function
#End Region

#Region "Get Display"
        ''' <summary>
        ''' Get Display Data of Control
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim result As String = ""
            Dim objMfpBonjourSetting As MfpBonjourSetting = GetControlType(objControl)
            ' Returns GetValue of the chosen input. An unmatched identifier leaves the empty
            ' string set above.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBonjourEnable
                    result = objMfpBonjourSetting.ctlBonjourEnable.GetValue
                Case CConst.TypeAdminSetting.ctlBonjourName
                    result = objMfpBonjourSetting.ctlBonjourName.GetValue
            End Select
            objMfpBonjourSetting = Nothing
            Return result
        End Function

        ''' <summary>
        ''' Get Display Data of Control
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim result As String = ""
            Dim objMfpBonjourSetting As MfpBonjourSetting = GetControlType(objControl)
            ' Mirrors GetDisplayData but returns GetText, the input's text form, instead of its
            ' value.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBonjourEnable
                    result = objMfpBonjourSetting.ctlBonjourEnable.GetText
                Case CConst.TypeAdminSetting.ctlBonjourName
                    result = objMfpBonjourSetting.ctlBonjourName.GetText
            End Select
            objMfpBonjourSetting = Nothing
            Return result
        End Function

        ''' <summary>
        ''' Get Control From Name
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim objMfpBonjourSetting As MfpBonjourSetting = GetControlType(objControl)
            ' A matching case returns immediately, so reaching the code after End Select means the
            ' identifier is not a Bonjour one, and Nothing is returned.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBonjourEnable
                    Return objMfpBonjourSetting.ctlBonjourEnable
                Case CConst.TypeAdminSetting.ctlBonjourName
                    Return objMfpBonjourSetting.ctlBonjourName
            End Select
            objMfpBonjourSetting = Nothing
            Return Nothing
        End Function

        ''' <summary>
        ''' Get Default Data
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting _
                                              , ByVal objControl As System.Windows.Forms.Control) As String
            Dim result As String = ""
            ' The defaults come from the stored Bonjour data, not from the panel. The enable flag
            ' is returned in its ToString form and the name as stored, and a NetworkSetting or
            ' Bonjour of Nothing would raise NullReferenceException.
            Dim objOriginal As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CBonjour = objOriginalDeviceAdminSetting.NetworkSetting.Bonjour
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBonjourEnable
                    result = objOriginal.IsEnable.ToString
                Case CConst.TypeAdminSetting.ctlBonjourName
                    result = objOriginal.BonjourName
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
            Dim objMfpBonjourSetting As MfpBonjourSetting = GetControlType(objControl)
            ' Only switches the chosen input on and never hides anything, so inputs shown by
            ' earlier calls remain visible.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBonjourEnable
                    objMfpBonjourSetting.ctlBonjourEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlBonjourName
                    objMfpBonjourSetting.ctlBonjourName.Visible = True
            End Select
            objMfpBonjourSetting = Nothing
        End Sub
#End Region

#Region "Export"
        ''' <summary>
        ''' Export GUI to Object
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' The panel's own GUIToObject writes the inputs into objDeviceAdminSetting. This
            ' wrapper adds only the cast.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub
#End Region

#Region "Init Control"
        ''' <summary>
        ''' Init Control
        ''' </summary>
        ''' <param name="objControl"></param>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)

            ' The enable switch uses the on and off captions from objParameterInfo. The name input
            ' gets its definition from GetDefineItem and uses the AlphabetDigit type, is editable,
            ' and is set to display its value on the spread. Both inputs share ToolTip1.
            Dim objBonjour As MfpBonjourSetting = GetControlType(objControl)

            'Enable
            objBonjour.ctlBonjourEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objBonjour.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'Bonjour Name
            objBonjour.ctlBonjourName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlBonjourName), UserComponent.PsaInputText.ControlType.AlphabetDigit, objBonjour.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objBonjour = Nothing
        End Sub
        ''' <summary>
        ''' Get Define Item
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            ' Reads the validator's Bonjour definitions on each call. Enable is mapped though
            ' InitControl requests only the name, and any other identifier returns Nothing.
            Dim objDefBonjour As Global.DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DeviceInfoDetail.CBonjour = Define.Validater.DefDeviceInfoDetail_Bonjour
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBonjourEnable
                    Return objDefBonjour.Enable
                Case CConst.TypeAdminSetting.ctlBonjourName
                    Return objDefBonjour.BonjourName
            End Select
            objDefBonjour = Nothing
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
