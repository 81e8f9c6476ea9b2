' Entry points for moving one device's data from V40 to V71 objects. DevicetoV71 copies the device
' identity fields, and DataDatatoV71 builds the V71 device data by calling the address-book and
' user-authentication converters for whichever V40 parts are present.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V40toV71
Imports DRADEVIO.bt.psa.v2
Namespace V40toV71
Public Class CConvertDevice
    ''' <summary>
    ''' デバイスユニットのデバイスデータの移動
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV71(ByVal _Device As DataObjectV40.CDevice) As DataObjectV71.CDevice
        ' The new V71 device receives only these six identity values; nothing else on the V40
        ' device is carried over.
        Dim device As New DataObjectV71.CDevice
        device.FWVersion = _Device.FWVersion
        device.HostAddress = _Device.HostAddress
        device.MacAddress = _Device.MacAddress
        device.ModelName = _Device.ModelName
        device.SysName = _Device.SysName
        device.SysObjectId = _Device.SysObjectId
        Return device
    End Function

    ''' <summary>
    ''' ユニットのデバイスデータの移動
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV71(ByVal source As DataObjectV40.Device.CDeviceData, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV71.Device.CDeviceData
        Dim dest As New DataObjectV71.Device.CDeviceData
        '*********アドレス帳情報*********
        dest.Address = New DataObjectV71.Device.CAddress
        ' The V71 Address container is always created, even when the source has no address data.
        ' Its entry collection is converted only when both the address object and its
        ' AbbrCollection exist.
        If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
            dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If
        '*********利用者認証情報*********
        If Not source.Authentication Is Nothing Then
            ' Authentication is created only when the source has it, and oAppOption is used solely
            ' for converting the user collection.
            dest.Authentication = New DataObjectV71.Device.CAuthentication
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If Not source.Authentication.UserCollection Is Nothing Then
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If
        Return dest
    End Function
End Class
End Namespace
