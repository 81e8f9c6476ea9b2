' Provides the top-level entry points for turning a V67 device and its data into V41 objects.
' DeviceToV41 copies the device identity fields. DataDataToV41 builds the address and
' authentication parts by handing each collection to the per-type converters in the Address and
' UserAuth namespaces. Source parts that are Nothing are skipped, which leaves the matching V41
' members as the newly created V41 objects hold them.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V67toV41
    Public Class CConvertDevice

        ''' <summary>
        ''' Only six identity fields are carried over: firmware version, host address, MAC address,
        ''' model name, system name and system object id. Nothing else on the V67 device is copied.
        ''' </summary>
        Public Shared Function DeviceToV41(ByVal _Device As DataObjectV67.CDevice) As DataObjectV41.CDevice
            Dim _Device41 As New DataObjectV41.CDevice

            _Device41.FWVersion = _Device.FWVersion
            _Device41.HostAddress = _Device.HostAddress
            _Device41.MacAddress = _Device.MacAddress
            _Device41.ModelName = _Device.ModelName
            _Device41.SysName = _Device.SysName
            _Device41.SysObjectId = _Device.SysObjectId

            Return _Device41
        End Function

        Public Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.CDeviceData

            Dim _DeviceData41 As New DataObjectV41.Device.CDeviceData

            ' The V41 address is always created, even when the source has no address, so the
            ' result is never left without one. Each address collection is converted only when its
            ' source collection is not Nothing.
            _DeviceData41.Address = New DataObjectV41.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then _DeviceData41.Address.AbbrCollection = _
                    V67toV41.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then _DeviceData41.Address.GroupAbbrCollection = _
                    V67toV41.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then _DeviceData41.Address.ProgramKeyCollection = _
                    V67toV41.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            ' Authentication is created only when the source has it. Otherwise the V41 data keeps
            ' whatever CDeviceData starts with.
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceData41.Authentication = New DataObjectV41.Device.CAuthentication
                ' This option decides how a V67 'UserSelect' track type is resolved in
                ' CAuthSetting.ConvertItem: True gives 'OnWithUserAuthentication' and False gives
                ' 'None'. It is read here, so _AppOption must not be Nothing whenever the source
                ' has authentication data.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing for dest makes ConvertItem create the V41 setting. Unlike the
                ' collections below, AuthSetting is converted without a null check, so the source
                ' must have one.
                _DeviceData41.Authentication.AuthSetting = _
                V67toV41.UserAuth.CAuthSetting.ConvertItem( _
                _DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then _DeviceData41.Authentication.UserCollection = _
                    V67toV41.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then _DeviceData41.Authentication.TrackCollection = _
                    V67toV41.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

            Return _DeviceData41
        End Function

    End Class
End Namespace
