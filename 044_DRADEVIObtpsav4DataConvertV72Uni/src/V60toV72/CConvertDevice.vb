' Builds V72 device objects. DevicetoV72 copies six identity fields of a device into a new
' instance. DataDatatoV72 assembles a V72 device-data tree by passing the address-book and
' authentication parts of a V60 record to their own converters. The app option and the monochrome
' flag are passed on to the user and track converters, and the app option also decides how a
' user-select tracking type is resolved.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V60toV72
    Public Class CConvertDevice
        ''' <summary>
        ''' The input is already a V72 device, so the result is a new instance holding only these
        ''' six fields; nothing else on the input is carried over.
        ''' </summary>
        Public Shared Function DevicetoV72(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice
            Dim objDevice As New DataObjectV72.CDevice With
            {
                .FWVersion = _Device.FWVersion,
                .HostAddress = _Device.HostAddress,
                .MacAddress = _Device.MacAddress,
                .ModelName = _Device.ModelName,
                .SysName = _Device.SysName,
                .SysObjectId = _Device.SysObjectId
            }
            Return objDevice
        End Function

        Public Shared Function DataDatatoV72(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData,
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData
            Dim objDeviceData As New DataObjectV72.Device.CDeviceData
            ' The address container is always created, even when the source has no address data.
            ' Each address collection is converted only when its source counterpart is non-null.
            objDeviceData.Address = New DataObjectV72.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then objDeviceData.Address.AbbrCollection = DataConvertV72.UnityToUnity.V60toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then objDeviceData.Address.GroupAbbrCollection = DataConvertV72.UnityToUnity.V60toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then objDeviceData.Address.ProgramKeyCollection = DataConvertV72.UnityToUnity.V60toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                objDeviceData.Authentication = New DataObjectV72.Device.CAuthentication()

                ' This flag is forwarded to CAuthSetting.ConvertItem. There, a source TrackType of
                ' UserSelect becomes OnWithUserAuthentication when the flag is True and None when
                ' it is False.
                Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Nothing is passed as dest, so ConvertItem always builds a new V72 auth setting
                ' here.
                objDeviceData.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V60toV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then objDeviceData.Authentication.UserCollection = DataConvertV72.UnityToUnity.V60toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then objDeviceData.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V60toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

            Return objDeviceData
        End Function
    End Class
End Namespace
