' Turns V40 device objects into V613 objects for import serialization. DevicetoV613 copies the
' device identity fields. DataDatatoV613 builds V613 device data from the address book and
' authentication parts, calling the Address and UserAuth converters for each collection present.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V40toV613
    ''' <summary>
    ''' デバイス変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' DeviceDataをImport用のSerializeに関してConvert変換する
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV613(ByVal _Device As DataObjectV40.CDevice) As DataObjectV613.CDevice

            ' Always returns a new object holding only the six identity values copied below.
            Dim Device As New DataObjectV613.CDevice

            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId

            Return Device

        End Function

        ''' <summary>
        ''' DeviceDataをImport用のSerializeに関してConvert変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV613(ByVal source As DataObjectV40.Device.CDeviceData, ByVal oAppOption As CAppOption) As DataObjectV613.Device.CDeviceData

            ' This method sets only Address and Authentication. Address is always created, even
            ' when the source has none, so callers always get a non-Nothing Address.
            Dim DeviceData As New DataObjectV613.Device.CDeviceData

            DeviceData.Address = New DataObjectV613.Device.CAddress()
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    ' CreateCollection drops entries whose send mode is excluded. When the source
                    ' has no address book, AbbrCollection keeps whatever the new CAddress gives
                    ' it.
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Authentication is created only when the source has one. In that case AuthSetting is
            ' always converted, while the user and track collections are converted only when
            ' present, and oAppOption is passed only to the user conversion.
            If Not source.Authentication Is Nothing Then
                DeviceData.Authentication = New DataObjectV613.Device.CAuthentication
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return DeviceData
        End Function

    End Class

End Namespace
