' Builds V66 device objects from V52 ones. DevicetoV66 copies the device's identifying fields.
' DataDatatoV66 assembles the device data by delegating each address and authentication part to
' its converter, and it skips parts the source does not have.
Namespace V52toV66
    Public Class CConvertDevice
        ''' <summary>
        ''' V52からV66へのデータ移行
        ''' </summary>
        ''' <param name="_Device">V52.CDevice</param>
        ''' <returns>V66.CDevice</returns>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV52.CDevice) As DataObjectV66.CDevice
            ' Only these six fields are carried over; other members of the new device are not set
            ' here.
            Dim _NewDevice As New DataObjectV66.CDevice
            _NewDevice.FWVersion = _Device.FWVersion
            _NewDevice.HostAddress = _Device.HostAddress
            _NewDevice.MacAddress = _Device.MacAddress
            _NewDevice.ModelName = _Device.ModelName
            _NewDevice.SysName = _Device.SysName
            _NewDevice.SysObjectId = _Device.SysObjectId

            Return _NewDevice
        End Function

        ''' <summary>
        ''' V52からV66へのデータ移行
        ''' </summary>
        ''' <param name="_DeviceData">V52.CDeviceData</param>
        ''' <returns>V66.CDeviceData</returns>
        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, _
                                              ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData
            Dim _NewDeviceData As New DataObjectV66.Device.CDeviceData

            ' An address container is always created, even when the source has none. Each of its
            ' collections is converted only when the source collection is present.
            _NewDeviceData.Address = New DataObjectV66.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _NewDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _NewDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _NewDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is built only when the source has it. In that case _AppOption must
            ' not be Nothing, because its flag is read here.
            If Not _DeviceData.Authentication Is Nothing Then
                _NewDeviceData.Authentication = New DataObjectV66.Device.CAuthentication
                ' This flag decides how a V52 track type of UserSelect is mapped inside
                ' CAuthSetting.ConvertItem.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as the destination, so the converter always creates a fresh
                ' auth setting here. The source AuthSetting itself is not checked for Nothing
                ' before use.
                _NewDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _NewDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _NewDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _NewDeviceData
        End Function

    End Class
End Namespace
