' Converts device records from the V32 data model into the V60 model. DevicetoV60 copies a
' device's identity fields one for one. DataDatatoV60 builds a V60 device-data object and passes
' the address abbreviations and the authentication settings, users and tracks to the matching
' V32toV60 converters, giving the application option to the user converter only. Source parts that
' are Nothing are skipped, so the V60 parts keep whatever a new object starts with.
Imports DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V32toV60
    Public Class CConvertDevice

        ''' <summary>
        ''' Deviceパラメータ変換
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV60(ByVal _Device As v3.DataObjectV32.CDevice) As CDevice
            ' A new V60 object is made on every call, and only these six fields are carried over;
            ' any other V60 device field keeps its constructor value.
            Dim oDevice As New CDevice
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId
            Return oDevice
        End Function

        ''' <summary>
        ''' Device.DeviceData 変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="oAppOption">オプション情報</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV60(ByVal source As v3.DataObjectV32.Device.CDeviceData _
                                , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV60.Device.CDeviceData
            ' Address is always given a new object, even when the source has none, whereas
            ' Authentication is only created when the source has one.
            Dim dest As New v4.DataObjectV60.Device.CDeviceData

            '***************************
            '* Address
            '***************************
            dest.Address = New v4.DataObjectV60.Device.CAddress
            '****
            '* AbbrCollection
            '****
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                ' The copy needs both the address and its abbreviation collection; otherwise
                ' AbbrCollection stays as the new CAddress sets it.
                dest.Address.AbbrCollection = v4.DataConvertV60.UnityToUnity.V32toV60.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '***************************
            '* Authentication
            '***************************
            If source.Authentication IsNot Nothing Then
                ' AuthSetting is converted whenever Authentication exists; passing Nothing as dest
                ' makes ConvertItem allocate the V60 CAuthSetting itself.
                dest.Authentication = New v4.DataObjectV60.Device.CAuthentication
                '****
                '* AuthSetting
                '****
                dest.Authentication.AuthSetting = v4.DataConvertV60.UnityToUnity.V32toV60.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                '****
                '* UserCollection
                '****
                If source.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = v4.DataConvertV60.UnityToUnity.V32toV60.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                '****
                '* TrackCollection
                '****
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = v4.DataConvertV60.UnityToUnity.V32toV60.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If


            Return dest
        End Function

    End Class
End Namespace
