''' <summary>
''' Asks a device whether its second (VLAN) network is in use (the VLAN item of its device
''' information); when it is, the device's address goes into VLANEnabledDeviceList. The device is
''' not locked.
''' </summary>
Public Class CDeviceVLANSupportConfirm
    Inherits CAbstractMfpAccess

    Public Sub New(ByVal logFolder As String)
        MyBase.New(logFolder)
        TargetDevice = New CDevice
    End Sub

    Public Overrides Function Execute() As Boolean
        Return RunAccess("DeviceVLANSupportConfirm", False, AddressOf ReadVLAN)
    End Function

    Private Function ReadVLAN() As Boolean
        Dim reply As XmlDocument = Send("AppReqGetDeviceInfoDetail", String.Format( _
            "<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>VLAN</RequestItem></AppReqGetDeviceInfoDetail>", m_AuthKey))
        If reply Is Nothing Then Return False
        If "true".Equals(TextOf(reply, "//*[local-name()='VLAN']/*[local-name()='UsageSettings']"), StringComparison.OrdinalIgnoreCase) Then
            VLANEnabledDeviceList.Add(HostAddress)
        End If
        Return True
    End Function

End Class
