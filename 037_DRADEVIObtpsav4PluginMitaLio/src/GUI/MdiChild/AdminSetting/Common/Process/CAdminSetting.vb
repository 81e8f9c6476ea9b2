' Maps each TypeAdminSetting value to one of six input controls on an MfpAdminSetting panel and to
' its matching field in CDeviceAdminSetting. Every public method that takes a plain Control casts
' it through GetControlType before reaching into the panel. InitControl sets up the six inputs
' with their validation definitions from GetDefineItem. GetDisplayData and GetDisplayValue read
' the inputs back, and GetDefaultData reads the starting values from the device object.
' GUIToObject hands writing back to the panel itself. Adding a setting type means adding a case to
' each Select, or that method silently returns its fallback.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace GUI.MdiChild.AdminSetting.Common.Process


Public Class CAdminSetting

    ''' <summary>
    ''' CType throws InvalidCastException if the control is not an MfpAdminSetting; a Nothing
    ''' control passes through and fails on the first member access instead.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpAdminSetting
        Return (CType(objControl, MfpAdminSetting))
    End Function

    ''' <summary>
    ''' Reads each input through GetValue and returns "" for a type outside the six cases.
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strResult As String = ""
        With GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName : strResult = .ctlDeviceName.GetValue
                Case CConst.TypeAdminSetting.ctlSerialNumber : strResult = .ctlSerialNumber.GetValue
                Case CConst.TypeAdminSetting.ctlLocation : strResult = .ctlLocation.GetValue
                Case CConst.TypeAdminSetting.ctlAdminName : strResult = .ctlAdminName.GetValue
                Case CConst.TypeAdminSetting.ctlAdminPhone : strResult = .ctlAdminPhone.GetValue
                Case CConst.TypeAdminSetting.ctlAdminEmail : strResult = .ctlAdminEmail.GetValue
            End Select
        End With
        Return (strResult)
    End Function

    ''' <summary>
    ''' Uses the same mapping as GetDisplayData but reads GetText instead of GetValue.
    ''' </summary>
    Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strResult As String = ""
        With GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName : strResult = .ctlDeviceName.GetText
                Case CConst.TypeAdminSetting.ctlSerialNumber : strResult = .ctlSerialNumber.GetText
                Case CConst.TypeAdminSetting.ctlLocation : strResult = .ctlLocation.GetText
                Case CConst.TypeAdminSetting.ctlAdminName : strResult = .ctlAdminName.GetText
                Case CConst.TypeAdminSetting.ctlAdminPhone : strResult = .ctlAdminPhone.GetText
                Case CConst.TypeAdminSetting.ctlAdminEmail : strResult = .ctlAdminEmail.GetText
            End Select
        End With
        Return (strResult)
    End Function


    ''' <summary>
    ''' Returns Nothing for an unmatched type, so callers must check before using the result.
    ''' </summary>
    Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
        With GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName : Return (.ctlDeviceName)
                Case CConst.TypeAdminSetting.ctlSerialNumber : Return (.ctlSerialNumber)
                Case CConst.TypeAdminSetting.ctlLocation : Return (.ctlLocation)
                Case CConst.TypeAdminSetting.ctlAdminName : Return (.ctlAdminName)
                Case CConst.TypeAdminSetting.ctlAdminPhone : Return (.ctlAdminPhone)
                Case CConst.TypeAdminSetting.ctlAdminEmail : Return (.ctlAdminEmail)
            End Select
        End With
        Return (Nothing)
    End Function

    ''' <summary>
    ''' Device name and location come from DeviceDetailInfo.DeviceGeneralInfo.UserContanct, serial
    ''' number from DeviceGeneralInfo, and the admin fields from PermanentSetting.Admin, with email
    ''' read from Address. An unmatched type yields "".
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
    ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
        Dim strResult As String = ""
        With objOriginalDeviceAdminSetting
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName : strResult = .DeviceDetailInfo.DeviceGeneralInfo.UserContanct.Name
                Case CConst.TypeAdminSetting.ctlSerialNumber : strResult = .DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
                Case CConst.TypeAdminSetting.ctlLocation : strResult = .DeviceDetailInfo.DeviceGeneralInfo.UserContanct.Location
                Case CConst.TypeAdminSetting.ctlAdminName : strResult = .PermanentSetting.Admin.Name
                Case CConst.TypeAdminSetting.ctlAdminPhone : strResult = .PermanentSetting.Admin.InternalTelephone
                Case CConst.TypeAdminSetting.ctlAdminEmail : strResult = .PermanentSetting.Admin.Address
            End Select
        End With
        Return (strResult)
    End Function

    ''' <summary>
    ''' Only ever sets one input visible; it never hides the others, so repeated calls can leave
    ''' several inputs shown.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
        With GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName : .ctlDeviceName.Visible = True
                Case CConst.TypeAdminSetting.ctlSerialNumber : .ctlSerialNumber.Visible = True
                Case CConst.TypeAdminSetting.ctlLocation : .ctlLocation.Visible = True
                Case CConst.TypeAdminSetting.ctlAdminName : .ctlAdminName.Visible = True
                Case CConst.TypeAdminSetting.ctlAdminPhone : .ctlAdminPhone.Visible = True
                Case CConst.TypeAdminSetting.ctlAdminEmail : .ctlAdminEmail.Visible = True
            End Select
        End With
    End Sub

    ''' <summary>
    ''' The reference is passed ByRef straight to the panel's GUIToObject, so the caller sees the
    ''' object the panel ends with.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        With GetControlType(objControl)
            .GUIToObject(objDeviceAdminSetting)
        End With
    End Sub

    ''' <summary>
    ''' All six inputs share the panel's ToolTip1 and the same parameter info. Serial number is the
    ''' only one marked read-only, and it gets Nothing as its definition item.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
        With GetControlType(objControl)
            .ctlDeviceName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDeviceName), _
            GUI.UserComponent.PsaInputText.ControlType.Text, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            .ctlSerialNumber.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSerialNumber), _
            GUI.UserComponent.PsaInputText.ControlType.Display, .ToolTip1, objParameterInfo, CConst.IsReadOnly.Yes, CConst.DoDispValueOnSpread.Yes)
            .ctlLocation.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLocation), _
            GUI.UserComponent.PsaInputText.ControlType.Text, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            .ctlAdminName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminName), _
            GUI.UserComponent.PsaInputText.ControlType.Display, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            .ctlAdminPhone.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminPhone), _
            GUI.UserComponent.PsaInputText.ControlType.TextArea, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            .ctlAdminEmail.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminEmail), _
            GUI.UserComponent.PsaInputText.ControlType.Text, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        End With
    End Sub

    ''' <summary>
    ''' Returns the validation definition that drives each input. Serial number and any unmatched
    ''' type both give Nothing.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDeviceName : Return (Define.Validater.DefDeviceInfoDetail_System.UserContact.Name)
            Case CConst.TypeAdminSetting.ctlSerialNumber : Return (Nothing)
            Case CConst.TypeAdminSetting.ctlLocation : Return (Define.Validater.DefDeviceInfoDetail_System.UserContact.Location)
            Case CConst.TypeAdminSetting.ctlAdminName : Return (Define.Validater.DefDevicePermanentSetting_Admin.Name)
            Case CConst.TypeAdminSetting.ctlAdminPhone : Return (Define.Validater.DefDevicePermanentSetting_Admin.InternalTelephone)
            Case CConst.TypeAdminSetting.ctlAdminEmail : Return (Define.Validater.DefDevicePermanentSetting_Admin.Address)
        End Select
        Return (Nothing)
    End Function
End Class
End Namespace
