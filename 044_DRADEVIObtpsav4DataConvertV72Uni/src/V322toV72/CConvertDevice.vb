' Converts a device record from the Ver.3.x data objects to the V72 ones: DevicetoV72 copies the
' device's identifying fields, and DataDatatoV72 converts the address book and the user
' authentication data by delegating to the converters for each area. DataDatatoV72 passes the
' application option to the user conversion and the monochrome flag to the track conversion.
Option Strict On

Imports v322Device = DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
Imports v72Device = DRADEVIO.bt.psa.v4.DataObjectV72.CDevice

Imports svcSchema = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports unitySchema = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V322toV72
    Public Class CConvertDevice

        Public Shared Function DevicetoV72(ByVal _Device As v322Device) As v72Device

            Dim RetDevice As New v72Device

            ' Only these six identity members are copied; any other member of the returned device
            ' keeps the value the new object was constructed with.
            RetDevice.FWVersion = _Device.FWVersion
            RetDevice.HostAddress = _Device.HostAddress
            RetDevice.MacAddress = _Device.MacAddress
            RetDevice.ModelName = _Device.ModelName
            RetDevice.SysName = _Device.SysName
            RetDevice.SysObjectId = _Device.SysObjectId

            Return RetDevice
        End Function

        Public Shared Function DataDatatoV72(ByVal source As svcSchema.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As unitySchema.CDeviceData

            Dim ReDeviceData As New unitySchema.CDeviceData

            ' Address is always created, so the result carries an Address object even when the
            ' source has none; AbbrCollection is set only when the source has both Address and its
            ' collection, because CreateCollection cannot take Nothing.
            ReDeviceData.Address = New unitySchema.CAddress

            '(Address)アドレス帳登録情報(宛先)
            'AbbrCollection
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                ReDeviceData.Address.AbbrCollection = DataConvertV72.UnityToUnity.V322toV72.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '(Authentication)ユーザー認証情報
            If source.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has it; AuthSetting is then
                ' converted with a Nothing destination so a new object is made, while the user and
                ' track collections are each converted only when present.
                ReDeviceData.Authentication = New unitySchema.CAuthentication
                ReDeviceData.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V322toV72.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                'UserAuth=Collectionを変換
                If source.Authentication.UserCollection IsNot Nothing Then
                    ReDeviceData.Authentication.UserCollection = DataConvertV72.UnityToUnity.V322toV72.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                'Track=Collectionを変換
                If source.Authentication.TrackCollection IsNot Nothing Then
                    ReDeviceData.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V322toV72.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If


            Return ReDeviceData

        End Function

    End Class
End Namespace
