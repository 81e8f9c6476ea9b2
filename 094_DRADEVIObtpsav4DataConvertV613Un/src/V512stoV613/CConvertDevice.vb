' Builds V613 device objects from their V512s counterparts. DevicetoV613 copies the device
' identity fields into a new object. DataDatatoV613 builds new device data: it always creates an
' address container and, for each source collection that is present, hands it to the converter
' classes in the Address and UserAuth namespaces. Authentication is only created when the source
' has it. Its user collection conversion receives the application options and its track collection
' conversion receives the monochrome flag. This class passes both through without reading them.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V512stoV613.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V512stoV613.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V512stoV613.Admin


Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V512stoV613
    Public Class CConvertDevice


        ''' <summary>
        ''' Returns a fresh object holding only the six identity fields: firmware version, host and
        ''' MAC address, model name, system name and system object id.
        ''' </summary>
        Public Shared Function DevicetoV613(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
            Dim newDevice As New DataObjectV613.CDevice
            newDevice.FWVersion = _Device.FWVersion
            newDevice.HostAddress = _Device.HostAddress
            newDevice.MacAddress = _Device.MacAddress
            newDevice.ModelName = _Device.ModelName
            newDevice.SysName = _Device.SysName
            newDevice.SysObjectId = _Device.SysObjectId
            Return newDevice

        End Function

        Public Shared Function DataDatatoV613(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.CDeviceData _
                                             , ByVal oAppOption As CAppOption _
                                             , ByVal IsMonochrome As Boolean _
                                             ) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData
            ' Only Address and Authentication are populated on the new device data in this method.
            Dim newDeviceData As New DataObjectV613.Device.CDeviceData

            'Addressの生成
            newDeviceData.Address = New DataObjectV613.Device.CAddress

            ' The address container exists even when the source has no Address. In that case, and
            ' for each source collection that is Nothing, the matching V613 collection is not
            ' assigned here.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    newDeviceData.Address.AbbrCollection = UnityToUnity.V512stoV613.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    newDeviceData.Address.GroupAbbrCollection = UnityToUnity.V512stoV613.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    newDeviceData.Address.ProgramKeyCollection = UnityToUnity.V512stoV613.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' When the source has no Authentication, newDeviceData.Authentication is not assigned
            ' by this method.
            If _DeviceData.Authentication IsNot Nothing Then
                newDeviceData.Authentication = New DataObjectV613.Device.CAuthentication

                'AuthSettingの変換
                newDeviceData.Authentication.AuthSetting = _
                UnityToUnity.V512stoV613.UserAuth.CAuthSetting.ConvertItem( _
                _DeviceData.Authentication.AuthSetting, Nothing)

                'User集合の変換
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The application options are passed only to the user collection conversion.
                    newDeviceData.Authentication.UserCollection = _
                           UnityToUnity.V512stoV613.UserAuth.CUser.CreateCollection( _
                           _DeviceData.Authentication.UserCollection, oAppOption)
                End If

                ' The monochrome flag is passed only to the track collection conversion.
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    newDeviceData.Authentication.TrackCollection = _
                           UnityToUnity.V512stoV613.UserAuth.CTrack.CreateCollection( _
                           _DeviceData.Authentication.TrackCollection, _
                           IsMonochrome)
                End If

            End If

            Return newDeviceData


        End Function

    End Class

End Namespace
