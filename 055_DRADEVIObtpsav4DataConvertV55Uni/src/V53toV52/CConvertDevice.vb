' Builds V52 device objects from V53 ones: DeviceToV52 copies the device identity fields, and
' DataDataToV52 converts the address book and authentication data by delegating each collection to
' the Address and UserAuth converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DataObjectV52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V53toV52
    Public Class CConvertDevice
        ''' <summary>
        ''' CDevice v53 --> V52
        ''' </summary>
        ''' <param name="_Device">v53 object</param>
        ''' <returns>v52 object</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV52(ByVal _Device As DataObjectV53.CDevice) As CDevice
            ' Only these six identity values are carried over; every other member of the new V52
            ' device keeps whatever New CDevice gives it.
            Dim dev As New CDevice
            dev.FWVersion = _Device.FWVersion
            dev.HostAddress = _Device.HostAddress
            dev.MacAddress = _Device.MacAddress
            dev.ModelName = _Device.ModelName
            dev.SysName = _Device.SysName
            dev.SysObjectId = _Device.SysObjectId
            Return dev
        End Function
        ''' <summary>
        ''' CDeviceData v53 --> V52
        ''' </summary>
        ''' <param name="_DeviceData">v53 object</param>
        ''' <param name="_AppOption">parameter</param>
        ''' <param name="IsMonochrome">parameter</param>
        ''' <returns>v52 object</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV52(ByVal _DeviceData As DataObjectV53.Device.CDeviceData,
                                          ByVal _AppOption As InterfaceDefine.AppOption.CAppOption,
                                          ByVal IsMonochrome As Boolean) As Device.CDeviceData

            Dim dev As New Device.CDeviceData

            ' The V52 address object is always created, even when the V53 data has none; each
            ' collection is converted only when the V53 one is not Nothing, otherwise the V52 one
            ' stays as the new object sets it.
            dev.Address = New DataObjectV52.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    dev.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    dev.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    dev.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication, by contrast, stays unset when the V53 data has none. When present,
            ' its AuthSetting is passed on without a Nothing check, and _AppOption must not be
            ' Nothing.
            If Not _DeviceData.Authentication Is Nothing Then
                dev.Authentication = New DataObjectV52.Device.CAuthentication
                ' This option decides how a V53 track type of UserSelect is mapped in
                ' CAuthSetting.ConvertItem: True gives OnWithUserAuthentication, False gives None;
                ' passing Nothing as dest there makes it create a new setting.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                dev.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    dev.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    dev.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If
            Return dev
        End Function

    End Class

End Namespace
