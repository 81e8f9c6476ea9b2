' Converts V31 device objects into V53 ones. DevicetoV53 copies only the identifying properties
' into a new device and leaves every other member at its default. DataDatatoV53 builds new device
' data and hands the address book and authentication parts to converters for each area, skipping
' any source part that is Nothing.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device


Namespace V31toV53
    ''' <summary>変換用クラスCDevice
    ''' </summary>
    Public Class CConvertDevice


        Public Shared Function DevicetoV53(ByVal _Device As v3.DataObjectV31.CDevice) As v4.DataObjectV53.CDevice
            Dim _DeviceV53 As New v4.DataObjectV53.CDevice
            'プロパティからコピー
            _DeviceV53.FWVersion = _Device.FWVersion
            _DeviceV53.HostAddress = _Device.HostAddress
            _DeviceV53.MacAddress = _Device.MacAddress
            _DeviceV53.ModelName = _Device.ModelName
            _DeviceV53.SysName = _Device.SysName
            _DeviceV53.SysObjectId = _Device.SysObjectId
            Return _DeviceV53
        End Function


        Public Shared Function DataDatatoV53(ByVal source As v3.DataObjectV31.Device.CDeviceData, _
         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
          As v4.DataObjectV53.Device.CDeviceData

            Dim dest As New v4.DataObjectV53.Device.CDeviceData


            'プロパティをそのままコピー


            'アドレス帳
            dest.Address = New v4.DataObjectV53.Device.CAddress
            ' An Address object is always created, so the result has one even when the source has
            ' no address book; the abbreviation collection is converted only when it is present.
            If source.Address Is Nothing = False Then
                If source.Address.AbbrCollection Is Nothing = False Then
                    dest.Address.AbbrCollection = v4.DataConvertV55.UnityToUnity.V31toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If


            '認証
            If source.Authentication Is Nothing = False Then

                ' Unlike Address, Authentication stays Nothing in the result when the source has
                ' none.
                dest.Authentication = New v4.DataObjectV53.Device.CAuthentication

                ' Passing Nothing as the destination asks the converter for a new setting object;
                ' the application option is passed on only with the user collection.
                dest.Authentication.AuthSetting = v4.DataConvertV55.UnityToUnity.V31toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection Is Nothing = False Then
                    dest.Authentication.UserCollection = v4.DataConvertV55.UnityToUnity.V31toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection Is Nothing = False Then
                    dest.Authentication.TrackCollection = v4.DataConvertV55.UnityToUnity.V31toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return dest

        End Function


    End Class
End Namespace
