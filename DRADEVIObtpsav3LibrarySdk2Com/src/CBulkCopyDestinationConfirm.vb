Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address

''' <summary>
''' Reads what a bulk copy's destination device already holds (its address book, its
''' authentication setting) into TargetDevice, so that the wizard can tell a conflict before it
''' writes. The device is not locked.
''' </summary>
Public Class CBulkCopyDestinationConfirm
    Inherits CBulkCopyAccess

    Private Const PAGE_LENGTH As Integer = 100
    Private ReadOnly m_DoAuth As Boolean
    Private ReadOnly m_DoAddress As Boolean
    Private ReadOnly m_VLANCase As CDevice.VLANCase

    Public Sub New(ByVal logFolder As String, ByVal doAuth As Boolean, ByVal doAddress As Boolean, ByVal vlanCase As CDevice.VLANCase, ByVal deviceInfo As CDeviceManagementInfo)
        MyBase.New(logFolder)
        m_DoAuth = doAuth
        m_DoAddress = doAddress
        m_VLANCase = vlanCase
        TargetDevice = New CDevice
        TargetDevice.ModelName = deviceInfo.ModelName
        TargetDevice.SysName = deviceInfo.SysName
    End Sub

    ''' <summary>The outcome holds for both networks of the device when the access went over its second one.</summary>
    Public Overrides Function Execute() As Boolean
        Dim success As Boolean = RunAccess("BulkCopyDestinationConfirm", False, AddressOf ReadDevice)
        ResultVLAN = success AndAlso (m_VLANCase = CDevice.VLANCase.Sub OrElse m_VLANCase = CDevice.VLANCase.Both)
        Return success
    End Function

    Private Function ReadDevice() As Boolean
        If m_DoAddress AndAlso Not ReadAbbrs() Then Return False
        If m_DoAuth Then
            Dim reply As XmlDocument = Send("AppReqGetUserAuthSetting", String.Format( _
                "<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetUserAuthSetting>", m_AuthKey))
            If reply Is Nothing Then Return False
            Dim setting As XmlNode = reply.SelectSingleNode("//*[local-name()='UserAuthSetting']")
            If setting IsNot Nothing Then FromXml(setting, TargetDevice.DeviceDataB02.Authentication.AuthSetting)
        End If
        Return True
    End Function

    ''' <summary>The registered one-touch entries, a page at a time.</summary>
    Private Function ReadAbbrs() As Boolean
        Dim abbrs As CAbbrCollection = TargetDevice.DeviceDataB02.Address.AbbrCollection
        Dim start As Integer = 1
        Do
            Dim reply As XmlDocument = Send("AppReqGetAbbr", String.Format( _
                "<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></AbbrListCondition></AppReqGetAbbr>", _
                m_AuthKey, start, PAGE_LENGTH))
            If reply Is Nothing Then Return False
            Dim entries As XmlNodeList = reply.SelectNodes("//*[local-name()='Abbr'][*[local-name()='AbbrNo']]")
            For Each entry As XmlNode In entries
                Dim abbr As New CAbbr
                FromXml(entry, abbr)
                abbr.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Registered
                abbrs.Add(abbr)
            Next
            If entries.Count < PAGE_LENGTH Then Return True
            start += PAGE_LENGTH
        Loop
    End Function

End Class
