' Builds V52 device objects from their V611 counterparts. DeviceToV52 copies the device identity.
' DataDataToV52 carries over only the address book and authentication parts of the device data,
' handing each collection or setting to the matching converter in the Address and UserAuth
' namespaces. The application options and the monochrome flag are passed through to those
' converters, and one option is read here to decide tracking.
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV52.Address

Namespace V611toV52
    Public Class CConvertDevice

#Region "DataData"
        Public Shared Function DeviceToV52(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV52.CDevice

            ' Only these six identification values are copied into a new V52 device; nothing else
            ' of the source is read.
            Dim oDevice As New DRADEVIO.bt.psa.v4.DataObjectV52.CDevice

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice
        End Function

        Public Shared Function DataDataToV52(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData

            Dim DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData

            '-- Address

            DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAddress

            ' A new CAddress is attached even when the source has no address data. Each of its
            ' three collections is converted only when the source one is present; otherwise it
            ' keeps what the new CAddress starts with.
            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV52.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If


                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV52.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV52.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '-- Authentication

            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is created only when the source has it, so a source without it
                ' leaves DeviceData.Authentication unassigned here.
                DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAuthentication
                ' This option decides how a UserSelect track type is resolved inside
                ' CAuthSetting.ConvertItem. AuthSetting itself is converted without a Nothing
                ' check, unlike the two collections below.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                DeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV52.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    DeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV52.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' IsMonochrome reaches only the track conversion.
                    DeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV52.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return DeviceData
        End Function


#End Region

    End Class
End Namespace
