Option Strict On

Namespace V62toV63

    ''' <summary>
    ''' Top-level conversion of one device's stored data. Each area is handed to its own converter.
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' DeviceConvert
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV63(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV63.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV63.CDevice
            ' Only these six identity fields are carried over. Every other member keeps the
            ' default of a new V63 device.
            Dim Device As New DRADEVIO.bt.psa.v4.DataObjectV63.CDevice
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId
            Return Device
        End Function
        ''' <summary>
        ''' DeviceData Convert
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="_AppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV63(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData _
                                          , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                          , ByVal IsMonochrome As Boolean) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData
            ' Address is always created, so the result has an Address even when the source has
            ' none. A collection missing in the source stays at the default of the new V63
            ' address.
            Dim _DeviceData21 As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData
            _DeviceData21.Address = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceData21.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V62toV63.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceData21.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V62toV63.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceData21.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V62toV63.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '3.UserAuth
            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceData21.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CAuthentication
                '3.1UserAuth.AuthSetting
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem build a new V63 setting.
                _DeviceData21.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V62toV63.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                '3.2.1UserAuth.User
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' IsMonochrome is handed on to both the user conversion and the track
                    ' conversion.
                    _DeviceData21.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V62toV63.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                '3.2.2UserAuth.Track
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceData21.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V62toV63.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return _DeviceData21
        End Function
    End Class
End Namespace
