' Converts V66 device objects into their V64 counterparts. DevicetoV64 copies the device identity
' fields into a new V64 device. DataDatatoV64 builds a new V64 device-data object from the address
' book collections and the authentication section. It hands each non-Nothing part to the matching
' converter in the Address and UserAuth namespaces, and passes the caller's app options and
' monochrome flag down to the user and track converters.
Namespace V66toV64
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new object; only the six identity members below are carried over.
        ''' </summary>
        Public Shared Function DevicetoV64(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV64.CDevice
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV64.CDevice
            ret = New DRADEVIO.bt.psa.v4.DataObjectV64.CDevice


            ret.FWVersion = _Device.FWVersion
            ret.HostAddress = _Device.HostAddress
            ret.MacAddress = _Device.MacAddress
            ret.ModelName = _Device.ModelName
            ret.SysName = _Device.SysName
            ret.SysObjectId = _Device.SysObjectId

            Return ret
        End Function

        ''' <remarks>Bizhub向けです</remarks>
        Public Shared Function DataDatatoV64(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData
            ret = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData

            ' Address is always created, even when the source has none, so callers get an empty
            ' V64 address container rather than Nothing. Each collection inside it is converted
            ' only when its source is non-Nothing.
            ret.Address = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    ret.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    ret.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' Unlike Address, Authentication is assigned only when the source has one.
            If Not _DeviceData.Authentication Is Nothing Then
                ret.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.CAuthentication

                ' BulkFunctionConvertUserSelect decides how a source track type of UserSelect is
                ' resolved in CAuthSetting.ConvertItem. Nothing is passed as dest so that method
                ' creates the V64 setting.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' IsMonochrome is used only by this track conversion.
                    ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _
                                                                                _AppOption, IsMonochrome)
                End If

            End If

            Return ret
        End Function


    End Class
End Namespace
