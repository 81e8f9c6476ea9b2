' Builds V40 device objects from V612 ones. DeviceToV40 copies the device's identity fields.
' DataDataToV40 assembles the device data by handing each address and authentication part to its
' own converter and skipping any part that is Nothing in the source. The application option
' controls how user-selected tracking is resolved and is passed through to the user converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V612toV40

    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six identity fields are carried over onto a brand-new V40 device.
        ''' </summary>
        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV612.CDevice) As DataObjectV40.CDevice
            Dim _Dev40 As New DataObjectV40.CDevice

            _Dev40.FWVersion = _Device.FWVersion
            _Dev40.HostAddress = _Device.HostAddress
            _Dev40.MacAddress = _Device.MacAddress
            _Dev40.ModelName = _Device.ModelName
            _Dev40.SysName = _Device.SysName
            _Dev40.SysObjectId = _Device.SysObjectId

            Return _Dev40
        End Function

        Public Shared Function DataDataToV40( _
            ByVal _DeviceData As DataObjectV612.Device.CDeviceData, _
            ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV40.Device.CDeviceData

            Dim _Data40 As New DataObjectV40.Device.CDeviceData
            ' The address container is always created, so callers get a non-Nothing Address even
            ' when the source has none. Its collections stay as the constructor leaves them unless
            ' a source collection is present.
            _Data40.Address = New DataObjectV40.Device.CAddress()
            '20180321 b_max 増設メモリ Sta

            'DRADEVIO.bt.psa.v4.DataObjectV612 address info
            If Not _DeviceData.Address Is Nothing Then
                'DRADEVIO.bt.psa.v4.DataObjectV612. address info
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _Data40.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _Data40.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _Data40.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '20180321 b_max増設メモリ End
            If Not _DeviceData.Authentication Is Nothing Then
                _Data40.Authentication = New DataObjectV40.Device.CAuthentication()
                ' This option decides what a V612 track type of UserSelect becomes:
                ' OnWithUserAuthentication when True, None when False.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing forces the converter to create a new V40 auth setting. The
                ' source AuthSetting is read without a Nothing check.
                _Data40.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _Data40.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _Data40.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _Data40
        End Function
    End Class
End Namespace
