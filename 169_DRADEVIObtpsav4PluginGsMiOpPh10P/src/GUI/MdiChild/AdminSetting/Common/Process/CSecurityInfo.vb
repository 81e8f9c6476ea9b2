' Gives MfpSecurityInfo the same shared entry points that CScannerSetting offers, but maps no
' setting to it. Every Select Case is empty, so each getter returns the empty string or Nothing
' for any setting. Visibility and writing back change nothing, and InitControl only checks the
' panel's type.
Imports DradeVio.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent
Imports DradeVio.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DradeVio.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting.System
Imports DradeVio.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting.Common
Imports DradeVio.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define
Imports DradeVio.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility
Imports DradeVio.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process

    Public Class CSecurityInfo

#Region " DataMember "

#End Region

#Region " Common Method "

        ''' <summary>
        ''' DirectCast raises InvalidCastException for any control that is not MfpSecurityInfo. For
        ''' most methods here, that check is the only effect left.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpSecurityInfo
            Return DirectCast(objControl, MfpSecurityInfo)
        End Function

        ''' <summary>
        ''' Every setting falls through the empty Select, so the result is always the empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            GetDisplayData = ""
            Dim objPanel As MfpSecurityInfo = GetControlType(objControl)
            Select Case enmType
            End Select
            objPanel = Nothing
        End Function

        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            GetDisplayValue = ""
            Dim objPanel As MfpSecurityInfo = GetControlType(objControl)
            Select Case enmType
            End Select
            objPanel = Nothing
        End Function

        ''' <summary>
        ''' Returns Nothing for every setting, so a caller that uses the result without checking
        ''' gets a NullReferenceException.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim objPanel As MfpSecurityInfo = GetControlType(objControl)
            Select Case enmType
            End Select
            objPanel = Nothing
            Return Nothing
        End Function

        ''' <summary>
        ''' Unlike the other methods, it does not cast objControl, so a wrong panel type raises no
        ''' error here. The result is the empty string for every setting.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                   ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String

            GetDefaultData = ""

            With objOriginalDeviceAdminSetting
                Select Case enmType
                End Select
            End With

        End Function

        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objPanel As MfpSecurityInfo = GetControlType(objControl)
            Select Case enmType
            End Select
            objPanel = Nothing
        End Sub

        ''' <summary>
        ''' Leaves objDeviceAdminSetting exactly as passed in; nothing on this panel is written
        ''' back.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' The cast is the only work done, so a wrong control type still fails here.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)

            Dim objPanel As MfpSecurityInfo = GetControlType(objControl)

            objPanel = Nothing
        End Sub

        ''' <summary>
        ''' Returns Nothing for every setting because the Select has no cases.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Defines.Parameter.CDefineItem

            Select Case enmType
            End Select
            Return Nothing
        End Function
#End Region

    End Class

End Namespace
