'メイン
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V322toV50.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V322toV50.UserAuth

Namespace V322toV50
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies the six identification fields one-to-one into a freshly created V50 device; no
        ''' other field on the new object is set here.
        ''' </summary>
        Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            Dim oDevice As New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice
        End Function

        ''' <summary>
        ''' Builds V50 device data from the V322 source. The address part is always created, so
        ''' callers get a non-Nothing Address even when the source has none, and only its
        ''' abbreviation collection is carried over. The authentication part is created only when
        ''' the source has one, and each of its collections only when that collection is present.
        ''' </summary>
        Public Shared Function DataDataToV50(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                             As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData

            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CAddress
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            'MFPデータ
            If source.Authentication IsNot Nothing Then

                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem allocate the V50 settings
                ' object, and the object it returns is what gets stored.
                dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then
                    ' Only the user conversion needs the application option; the other collections
                    ' convert from the source alone.
                    dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return dest
        End Function

    End Class

End Namespace
