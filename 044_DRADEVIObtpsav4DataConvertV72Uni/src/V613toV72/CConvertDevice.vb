' Builds V72 device objects from device data. DevicetoV72 copies a device's identity fields into a
' new instance. DataDatatoV72 assembles V72 device data by delegating the address collections, and
' the authentication settings, users and tracks, to the per-type converters in the Address and
' UserAuth namespaces. It passes along the application option and monochrome flag those converters
' take.
Imports v72Device = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports v613Device = DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports v613UserAuth = DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports v72UserAuth = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports cnvV613Address = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V613toV72.Address
Imports cnvV613UserAuth = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V613toV72.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V613toV72
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies the Device identity to a new V72 Device
        ''' </summary>
        ''' <param name="_Device">The V72 CDevice object</param>
        ''' <returns>Returns CDevice object</returns>
        Public Shared Function DevicetoV72(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice
            ' Only the six identity fields below are copied; every other member of the returned
            ' device keeps whatever the V72 constructor sets.
            Dim returnDevice As New DRADEVIO.bt.psa.v4.DataObjectV72.CDevice

            'Copy-Able items
            returnDevice.FWVersion = _Device.FWVersion
            returnDevice.HostAddress = _Device.HostAddress
            returnDevice.MacAddress = _Device.MacAddress
            returnDevice.ModelName = _Device.ModelName
            returnDevice.SysName = _Device.SysName
            returnDevice.SysObjectId = _Device.SysObjectId

            Return returnDevice

        End Function

        Public Shared Function DataDatatoV72(ByVal _DeviceData As v613Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As v72Device.CDeviceData
            Dim rtnDevData As New v72Device.CDeviceData

            ' Address is always created, even when the source has none, so callers always get a
            ' non-Nothing Address. Each collection is converted only when its source is present;
            ' otherwise it keeps the new CAddress's value.
            rtnDevData.Address = New v72Device.CAddress
            If _DeviceData.Address IsNot Nothing Then

                ' Abbr
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    rtnDevData.Address.AbbrCollection = cnvV613Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    rtnDevData.Address.GroupAbbrCollection = cnvV613Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    rtnDevData.Address.ProgramKeyCollection = cnvV613Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            'Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                rtnDevData.Authentication = New v72Device.CAuthentication
                ' The application's bulk user-select option becomes IsNeedTrack, which
                ' CAuthSetting.ConvertItem uses to turn a UserSelect track type into
                ' OnWithUserAuthentication or None.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect


                ' ConvertItem reads source members directly, so the source must supply AuthSetting
                ' whenever Authentication is present. The Nothing dest makes ConvertItem build a
                ' new V72 object.
                rtnDevData.Authentication.AuthSetting = cnvV613UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    rtnDevData.Authentication.UserCollection = cnvV613UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    rtnDevData.Authentication.TrackCollection = cnvV613UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return rtnDevData

        End Function

    End Class
End Namespace
