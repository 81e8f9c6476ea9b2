Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild
    ''' <summary>
    ''' Base of every Mfp* MDI child of FDeviceView: the device management info, the device data
    ''' and the parameter info that the child shows and edits.
    ''' </summary>
    Public Class AbstractMfpView
        Inherits System.Windows.Forms.Form

        Protected m_DeviceManagementInfo As CDeviceManagementInfo
        Protected m_DeviceInfo As DataObjectV62.CDevice
        Protected m_ParameterInfo As CParameterInfo

        ''' <summary>
        ''' For the forms designer only.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV62.CDevice, ByVal _ParameterInfo As CParameterInfo)
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_DeviceInfo = _DeviceInfo
            m_ParameterInfo = _ParameterInfo
        End Sub

    End Class
End Namespace
