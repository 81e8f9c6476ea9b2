' Builds V52 device objects from V72 ones. DeviceToV52 copies the device's identification fields
' into a new object. DataDataToV52 assembles the address book and authentication data by passing
' each collection to the matching V72toV52 converter.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV52
    Public Class CConvertDevice
        Public Shared Function DeviceToV52(ByVal _Device As DataObjectV72.CDevice) As DataObjectV52.CDevice
            Dim _DeviceV52 As New DataObjectV52.CDevice
            _DeviceV52.FWVersion = _Device.FWVersion
            _DeviceV52.HostAddress = _Device.HostAddress
            _DeviceV52.MacAddress = _Device.MacAddress
            _DeviceV52.ModelName = _Device.ModelName
            _DeviceV52.SysName = _Device.SysName
            _DeviceV52.SysObjectId = _Device.SysObjectId
            Return _DeviceV52
        End Function

        ''' <summary>
        ''' The result always gets a new Address object, even when the source has none. Each address
        ''' collection is converted only when it is present in the source; otherwise it keeps
        ''' whatever the new CAddress holds.
        ''' </summary>
        Public Shared Function DataDataToV52(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV52.Device.CDeviceData
            Dim _DeviceDataV52 As New DataObjectV52.Device.CDeviceData
            _DeviceDataV52.Address = New DataObjectV52.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV52.Address.AbbrCollection = DataConvertV72.UnityToUnity.V72toV52.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV52.Address.GroupAbbrCollection = DataConvertV72.UnityToUnity.V72toV52.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV52.Address.ProgramKeyCollection = DataConvertV72.UnityToUnity.V72toV52.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceDataV52.Authentication = New DataObjectV52.Device.CAuthentication
                ' This app option decides how CAuthSetting.ConvertItem resolves a "UserSelect"
                ' track type. Passing Nothing as dest makes ConvertItem build a new V52 setting.
                ' AuthSetting is read without a null check, so it must be present whenever
                ' Authentication is.
                Dim ConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                _DeviceDataV52.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V72toV52.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, ConvertUserSelect)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The app options also go to the user and track converters, and only the track
                    ' converter also receives the monochrome flag.
                    _DeviceDataV52.Authentication.UserCollection = DataConvertV72.UnityToUnity.V72toV52.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV52.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V72toV52.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return _DeviceDataV52
        End Function

    End Class
End Namespace
