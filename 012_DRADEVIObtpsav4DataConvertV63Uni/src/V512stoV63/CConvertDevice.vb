' Converts a V512s device identity and its device data into V63 objects. DevicetoV63 copies the
' identity fields into a new V63 device. DataDatatoV63 builds new V63 device data and fills the
' address and authentication sections by handing each collection to the matching converter under
' DataConvertV63.UnityToUnity.V512stoV63, skipping any source part that is Nothing. The app option
' and the monochrome flag are used only for the user and track collections.
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63

Namespace V512stoV63
    Public Class CConvertDevice
        Public Shared Function DevicetoV63(ByVal _Device As DataObjectV512s.CDevice) As V63.CDevice
            ' CDevice resolves to the V63 type through the DataObjectV63 import.
            Dim _device63 As New CDevice
            _device63.FWVersion = _Device.FWVersion
            _device63.HostAddress = _Device.HostAddress
            _device63.MacAddress = _Device.MacAddress
            _device63.ModelName = _Device.ModelName
            _device63.SysName = _Device.SysName
            _device63.SysObjectId = _Device.SysObjectId
            Return _device63

        End Function
        Public Shared Function DataDatatoV63(ByVal _DeviceData As DataObjectV512s.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.CDeviceData
            Dim _devicedata63 As New DataObjectV63.Device.CDeviceData

            ' Address is always created, even when the source has none, so the result always
            ' carries an Address; its collections keep whatever the V63 constructor gives unless
            ' the matching source collection is present.
            _devicedata63.Address = New DataObjectV63.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _devicedata63.Address.AbbrCollection = DataConvertV63.UnityToUnity.V512stoV63.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _devicedata63.Address.GroupAbbrCollection = DataConvertV63.UnityToUnity.V512stoV63.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _devicedata63.Address.ProgramKeyCollection = DataConvertV63.UnityToUnity.V512stoV63.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' Authentication is created only when the source has one; otherwise the result keeps
            ' the V63 object's default value for it.
            If _DeviceData.Authentication IsNot Nothing Then
                _devicedata63.Authentication = New Device.CAuthentication
                With _devicedata63.Authentication
                    ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a new V63 auth
                    ' setting and return it.
                    .AuthSetting = DataConvertV63.UnityToUnity.V512stoV63.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                Nothing)

                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        .UserCollection = DataConvertV63.UnityToUnity.V512stoV63.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                    End If

                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        ' IsMonochrome reaches only the track collection conversion.
                        .TrackCollection = DataConvertV63.UnityToUnity.V512stoV63.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If

                End With
            End If

            Return _devicedata63
        End Function
    End Class
End Namespace
