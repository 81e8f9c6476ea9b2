Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address

''' <summary>
''' Reads what a bulk copy's destination device already holds (its address book, its
''' authentication setting) into TargetDevice, so that the wizard can tell a conflict before it
''' writes. The device is not locked.
''' </summary>
Public Class CBulkCopyDestinationConfirm
    Inherits CEntryAccess

    Private ReadOnly m_DoAuth As Boolean
    Private ReadOnly m_DoAddress As Boolean

    Public Sub New(ByVal logFolder As String, ByVal doAuth As Boolean, ByVal doAddress As Boolean, ByVal vlanCase As CDevice.VLANCase, ByVal deviceInfo As CDeviceManagementInfo)
        MyBase.New(logFolder)
        m_DoAuth = doAuth
        m_DoAddress = doAddress
        TypeOfOperation = vlanCase
        TargetDevice = New CDevice
        TargetDevice.ModelName = deviceInfo.ModelName
        TargetDevice.SysName = deviceInfo.SysName
    End Sub

    Public Overrides Function Execute() As Boolean
        Return RunOnNetwork("BulkCopyDestinationConfirm", False, AddressOf ReadDevice)
    End Function

    Private Function ReadDevice() As Boolean
        If m_DoAddress AndAlso Not ReadAbbrs(TargetDevice.DeviceDataB02.Address.AbbrCollection) Then Return False
        If m_DoAuth Then
            Dim reply As XmlDocument = Send("AppReqGetUserAuthSetting", String.Format( _
                "<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetUserAuthSetting>", m_AuthKey))
            If reply Is Nothing Then Return False
            Dim setting As XmlNode = reply.SelectSingleNode("//*[local-name()='UserAuthSetting']")
            If setting IsNot Nothing Then FromXml(setting, TargetDevice.DeviceDataB02.Authentication.AuthSetting)
        End If
        Return True
    End Function

End Class
