' Maps V3.0 device objects to their V7.1 counterparts. DevicetoV71 copies the device identity
' fields. DataDatatoV71 converts the address book and the authentication data by calling the
' per-area converters, and most of those calls are guarded by a Nothing check on the source part.
Namespace V30toV71
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies the six identity fields into a new object; _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DevicetoV71(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice
            Return New DRADEVIO.bt.psa.v4.DataObjectV71.CDevice With { _
            .FWVersion = _Device.FWVersion, _
            .HostAddress = _Device.HostAddress, _
            .MacAddress = _Device.MacAddress, _
            .ModelName = _Device.ModelName, _
            .SysName = _Device.SysName, _
            .SysObjectId = _Device.SysObjectId _
            }
        End Function

        'Convert Data V3.0 to V7.1
        Public Shared Function DataDatatoV71(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData _
                                        , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                        , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData
            ' dest.Address is always created, even when source.Address is Nothing, so the result
            ' always has an address object whose AbbrCollection is set only when the source
            ' supplies one.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.CAddress


            'Address
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If


            'Authentication
            If source.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one. AuthSetting is then
                ' converted without its own Nothing check, and IsMonochrome is used only for this
                ' call.
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.CAuthentication

                'AuthSetting
                dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

                'UserCollection
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is passed only to the user conversion.
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If


                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If


            End If

            ' Only Address and Authentication are filled on the returned data.
            Return dest
        End Function

    End Class
End Namespace
