' Offers the same shared method set as COnlineSupportSetting for an MfpPawerManageInfo panel, but
' every Select Case has no cases, so no setting type is handled. Whatever enmType is passed, the
' read methods return the empty string or Nothing and the remaining methods change no state.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process
''' <summary>
''' 電源管理クラス
''' </summary>
Public Class CPawerManageInfo

    ''' <summary>
    ''' Casts as in COnlineSupportSetting, so a Control of another type throws InvalidCastException
    ''' even in the methods whose result is always empty.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpPawerManageInfo
        Return CType(objControl, MfpPawerManageInfo)
    End Function

    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strResult As String = ""
        Dim objPanel As MfpPawerManageInfo = GetControlType(objControl)

        Select Case enmType

        End Select
        objPanel = Nothing
        Return strResult
    End Function

    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strResult As String = ""
        Dim objPanel As MfpPawerManageInfo = GetControlType(objControl)

        Select Case enmType

        End Select
        objPanel = Nothing
        Return strResult
    End Function

    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim objPanel As MfpPawerManageInfo = GetControlType(objControl)

        Select Case enmType

        End Select
        objPanel = Nothing
        Return Nothing
    End Function

    ''' <summary>
    ''' Neither casts objControl nor reads the device setting, so it returns the empty string even
    ''' when objOriginalDeviceAdminSetting is Nothing.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

        Dim strResult As String = ""
        Dim objDeviceAdminSetting As CDeviceAdminSetting = objOriginalDeviceAdminSetting

        Select Case enmType

        End Select
        objDeviceAdminSetting = Nothing
        Return strResult

    End Function

    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

        Dim objPanel As MfpPawerManageInfo = GetControlType(objControl)

        Select Case enmType

        End Select
        objPanel = Nothing
    End Sub

    ''' <summary>
    ''' Neither casts the control nor touches the setting, so the ByRef argument comes back
    ''' unchanged and a control of any type is accepted.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)

    End Sub

    ''' <summary>
    ''' The cast still runs, so a wrong control type throws here although no input is initialized.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        Dim objPanel As MfpPawerManageInfo = GetControlType(objControl)

        objPanel = Nothing
    End Sub

    ''' <summary>
    ''' Returns Nothing for every type.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
        Dim objGeneralContextType As CConst.TypeAdminSetting = enmType

        Return Nothing
    End Function
End Class
End Namespace
