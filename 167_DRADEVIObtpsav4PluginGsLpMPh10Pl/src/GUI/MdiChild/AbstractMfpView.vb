Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild
    ''' <summary>
    ''' Base of every Mfp* MDI child of FDeviceView: the device management info and the device data
    ''' that the child shows.
    ''' </summary>
    Public Class AbstractMfpView
        Inherits System.Windows.Forms.Form

        Protected m_DeviceManagementInfo As CDeviceManagementInfo
        Protected m_DeviceInfo As DataObjectV322.CDevice

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV322.CDevice)
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_DeviceInfo = _DeviceInfo
        End Sub

    End Class
End Namespace
