' Adapts an MfpNetworkFaxSetting panel to the same shared call set the other admin-setting process
' classes offer, for a single setting type, ctlNetworkFax. Each control-based method casts the
' passed Control, then acts on ctlNetworkFax when asked for that type and otherwise does nothing
' or returns an empty or Nothing result. The default value comes from the original device's
' network fax permanent information. Edits are written back by the panel's GUIToObject.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process
    Public Class CNetworkFaxSetting

        Private Shared Function GetControlType(ByVal objControl As Control) As MfpNetworkFaxSetting
            Return CType(objControl, MfpNetworkFaxSetting)
        End Function

        ''' <summary>
        ''' Returns ctlNetworkFax for its type and Nothing for every other type.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objTargetControlType As MfpNetworkFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    Return objTargetControlType.ctlNetworkFax
                Case Else
                    Return Nothing
            End Select
        End Function


        ''' <summary>
        ''' The baseline is the TypeInfo string of the original device's network fax setting. Other
        ''' types keep the initial empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                ByVal enmType As CConst.TypeAdminSetting, _
                                ByVal objControl As Control) As String
            Dim str As String = ""
            Dim objPermanentNetworkFaxPermanentInf As Permanent.CNetworkFaxPermanentInf = objOriginalDeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlNetworkFax

                    str = objPermanentNetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo
            End Select
            objPermanentNetworkFaxPermanentInf = Nothing
            Return str
        End Function

        ''' <summary>
        ''' Its Select has no cases, so every type yields Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            Select Case enmType

            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads ctlNetworkFax with GetValue. Other types return an empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim str As String = ""
            Dim objTargetControlType As MfpNetworkFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    str = objTargetControlType.ctlNetworkFax.GetValue()
            End Select
            objTargetControlType = Nothing
            Return str
        End Function

        ''' <summary>
        ''' Reads ctlNetworkFax with GetText.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim str As String = ""
            Dim objTargetControlType As MfpNetworkFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    str = objTargetControlType.ctlNetworkFax.GetText()
            End Select
            objTargetControlType = Nothing
            Return str
        End Function

        ''' <summary>
        ''' Passes the caller's reference on to the panel, which may fill in or replace it.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objTargetControlType As MfpNetworkFaxSetting = GetControlType(objControl)
            objTargetControlType.GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Does nothing: it does not even cast objControl, so no type check happens here.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, _
                         ByVal objParameterInfo As CParameterInfo)
        End Sub

        ''' <summary>
        ''' Only ever makes ctlNetworkFax visible and never hides it.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objTargetControlType As MfpNetworkFaxSetting = GetControlType(objControl)
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlNetworkFax
                    objTargetControlType.ctlNetworkFax.Visible = True

            End Select
            objTargetControlType = Nothing
        End Sub



    End Class
End Namespace
