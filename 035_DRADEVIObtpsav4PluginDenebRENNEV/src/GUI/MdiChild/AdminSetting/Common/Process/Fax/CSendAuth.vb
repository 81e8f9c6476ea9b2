' Shared helpers that let generic admin-setting screen code handle the fax send-authentication
' panel. Each public method casts the passed Control to MfpSendAuth and picks, by the
' TypeAdminSetting value, either the password control or one of the two input-twice switches.
' Reads return a child's stored value, its shown text, or the default taken from the original
' device's fax function info. Writes go through the panel's own GUIToObject.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Fax
Imports Permanent = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports PsaDefine = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
Public Class CSendAuth

    ''' <summary>
    ''' Cast used by every method; a control of another type raises InvalidCastException.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpSendAuth
        Return CType(objControl, MfpSendAuth)
    End Function

    ''' <summary>
    ''' Returns the chosen child's stored value, or an empty string for any setting other than the
    ''' three handled.
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strResult As String = ""
        Dim objControlType As MfpSendAuth = GetControlType(objControl)
        With objControlType
            Select Case enmType
            Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                strResult = .ctlAdminSendAuthPassword.GetValue()
            Case CConst.TypeAdminSetting.ctlInputTwiceSend
                strResult = .ctlInputTwiceSend.GetValue()
            Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                strResult = .ctlInputTwiceRegistration.GetValue()
            End Select
        End With
        Return strResult
    End Function

    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strResult As String = ""
        Dim objControlType As MfpSendAuth = GetControlType(objControl)
        With objControlType
            Select Case enmType
            Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                strResult = .ctlAdminSendAuthPassword.GetText()
            Case CConst.TypeAdminSetting.ctlInputTwiceSend
                strResult = .ctlInputTwiceSend.GetText()
            Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                strResult = .ctlInputTwiceRegistration.GetText()
            End Select
        End With
        Return strResult
    End Function

    ''' <summary>
    ''' Returns Nothing for a setting outside the three handled, so callers must check the result
    ''' before using it.
    ''' </summary>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim objResult As Control
        Dim objControlType As MfpSendAuth = GetControlType(objControl)
        With objControlType
            Select Case enmType
            Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                objResult = .ctlAdminSendAuthPassword
            Case CConst.TypeAdminSetting.ctlInputTwiceSend
                objResult = .ctlInputTwiceSend
            Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                objResult = .ctlInputTwiceRegistration
            Case Else
                objControlType = Nothing
                objResult = Nothing
            End Select
        End With
        Return objResult
    End Function

    ''' <summary>
    ''' Defaults come from the original device's fax FunctionInfo; objControl is needed only for the
    ''' password case, and unhandled settings return an empty string.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
        Dim strResult As String = ""
        Dim data As Permanent.Parameter.CFaxPermanentFunction = objOriginalDeviceAdminSetting.PermanentSetting.Fax.FunctionInfo
        With data
            Select Case enmType
            Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                ' The password setting is a composite: the control's CreateValueList combines the
                ' destination-check flag, the enable flag and the password itself into one result
                ' string.
                strResult = GetControlType(objControl).ctlAdminSendAuthPassword.CreateValueList( _
                        .IsDisplayDestinationCheck, .SendAuthPassword.IsEnable, .SendAuthPassword.Password)
            Case CConst.TypeAdminSetting.ctlInputTwiceSend
                ' CStr gives the flag's text form; if the flag is a Boolean, True becomes "True".
                strResult = CStr(.IsInputTwiceSend)
            Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                strResult = CStr(.IsInputTwiceRegistration)
            End Select
        End With
        Return strResult
    End Function

    ''' <summary>
    ''' Only makes the chosen child visible; it hides nothing, and an unhandled setting changes
    ''' nothing.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting)

        Dim objControlType As MfpSendAuth = GetControlType(objControl)
        With objControlType
            Select Case enmType
            Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                .ctlAdminSendAuthPassword.Visible = True
            Case CConst.TypeAdminSetting.ctlInputTwiceSend
                .ctlInputTwiceSend.Visible = True
            Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                .ctlInputTwiceRegistration.Visible = True
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Delegates to the panel's own GUIToObject with no per-setting selection; the setting object
    ''' is handed on ByRef as received.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' The password control gets no define item and is typed PASSWORD_STR with the on/off labels,
    ''' while both switches take the same on/off labels and show their value on the spread.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        Dim ctlFaxControl As MfpSendAuth = GetControlType(objControl)

        ctlFaxControl.ctlAdminSendAuthPassword.InitControl( _
            Nothing, _
            CConst.ControlType.PASSWORD_STR, ctlFaxControl.ToolTip1, objParameterInfo, objParameterInfo.OnMessage, objParameterInfo.OffMessage)

        ctlFaxControl.ctlInputTwiceSend.InitControl( _
            objParameterInfo.OnMessage, objParameterInfo.OffMessage, ctlFaxControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ctlFaxControl.ctlInputTwiceRegistration.InitControl( _
            objParameterInfo.OnMessage, objParameterInfo.OffMessage, ctlFaxControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
    End Sub

    ''' <summary>
    ''' Maps only the send-auth password to the Bind item of the fax function definition; every
    ''' other setting yields Nothing, and objDevice is not read.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As CDevice = Nothing) As PsaDefine.CDefineItem
        Dim objResult As PsaDefine.CDefineItem
        Dim data As Define.Objects.DevicePermanentSetting.Parameter.Fax.CFaxFunctionInfo _
            = Define.Validater.DefDevicePermanentSetting_Fax.FunctionInfo

        Select Case enmType
        Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
            objResult = data.Bind
        Case Else
            data = Nothing
            objResult = Nothing
        End Select
        Return objResult
    End Function
End Class
End Namespace
