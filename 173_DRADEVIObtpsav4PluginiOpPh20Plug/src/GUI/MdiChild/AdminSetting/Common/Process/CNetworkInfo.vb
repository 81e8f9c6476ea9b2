' Provides the shared admin-setting call set for an MfpNetworkInfo panel, but no setting type is
' mapped to any of its controls. The display methods and GetDefaultData always return an empty
' string, and GetControl always returns Nothing. VisibleTargetPanel, GUIToObject and InitControl
' change nothing. Even so, most methods still cast objControl, so passing a control that is not an
' MfpNetworkInfo throws InvalidCastException.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process
    Public Class CNetworkInfo

        Private Shared Function GetControlType(ByVal objControl As Control) As MfpNetworkInfo
            Return CType(objControl, MfpNetworkInfo)
        End Function


        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim str As String = ""
            Dim objTargetControlType As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType

            End Select
            objTargetControlType = Nothing
            Return str
        End Function

        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim str As String = ""
            Dim objTargetControlType As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType

            End Select
            objTargetControlType = Nothing
            Return str
        End Function


        ''' <summary>
        ''' Only the Case Else branch exists, so every setting type gets Nothing. The cast above
        ''' still runs first.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objTargetControlType As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType
                Case Else
                    Return Nothing
            End Select
        End Function


        ''' <summary>
        ''' Neither cast nor read: the device setting and control are ignored, and the empty string
        ''' is returned for every type.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                ByVal enmType As CConst.TypeAdminSetting, _
                                ByVal objControl As Control) As String
            Dim str As String = ""

            Select Case enmType

            End Select

            Return str
        End Function

        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objTargetControlType As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType

            End Select
            objTargetControlType = Nothing
        End Sub


        ''' <summary>
        ''' Unlike the other methods, it does not cast objControl, and it leaves
        ''' objDeviceAdminSetting untouched.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)

        End Sub

        ''' <summary>
        ''' The cast is its only effect: it rejects a control of the wrong type, and nothing on the
        ''' panel is set up.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, _
                         ByVal objParameterInfo As CParameterInfo)
            Dim objTargetControlType As MfpNetworkInfo = GetControlType(objControl)

            objTargetControlType = Nothing
        End Sub

        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

            Select Case enmType

            End Select
            Return Nothing
        End Function

    End Class
End Namespace
