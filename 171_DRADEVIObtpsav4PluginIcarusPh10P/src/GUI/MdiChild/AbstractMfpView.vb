' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its SdkLib and device data are V6.1.3 (MfpData).
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

#If IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#End If

Namespace GUI.MdiChild
    ''' <summary>
    ''' Base of every Mfp* MDI child of FDeviceView: the device management info, the device data
    ''' and the parameter info that the child shows and edits.
    ''' </summary>
    Public Class AbstractMfpView
        Inherits System.Windows.Forms.Form

        Protected m_DeviceManagementInfo As CDeviceManagementInfo
        Protected m_DeviceInfo As MfpData.CDevice
        Protected m_ParameterInfo As CParameterInfo

        ''' <summary>
        ''' For the forms designer only.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _ParameterInfo As CParameterInfo)
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_DeviceInfo = _DeviceInfo
            m_ParameterInfo = _ParameterInfo
        End Sub

    End Class
End Namespace
