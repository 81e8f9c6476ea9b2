' Builds V70 device objects from V32 ones. DevicetoV70 copies the six identity fields into a new
' device. DataDatatoV70 assembles new device data by delegating the address book and
' authentication parts to the per-area converters.
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine

Namespace V32toV70
Public Class CConvertDevice

    ''' <summary>
    ''' Convert V32 device to V70 device
    ''' </summary>
    ''' <param name="_Device">Pointer to V32 device</param>
    ''' <returns>Pointer to new V70 device</returns>
    Public Shared Function DevicetoV70(ByVal _Device As DataObjectV32.CDevice) As DataObjectV70.CDevice
        Return New DataObjectV70.CDevice With _
        {
         .FWVersion = _Device.FWVersion, _
         .HostAddress = _Device.HostAddress, _
         .MacAddress = _Device.MacAddress, _
         .ModelName = _Device.ModelName, _
         .SysName = _Device.SysName, _
         .SysObjectId = _Device.SysObjectId _
        }
    End Function


    ''' <summary>
    ''' Convert V32 device data to V70 device data
    ''' </summary>
    ''' <param name="source">Pointer to V32 device data</param>
    ''' <returns>Pointer to new V70 device data</returns>
    Public Shared Function DataDatatoV70(ByVal source As DataObjectV32.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV70.Device.CDeviceData
        Dim dest As New DataObjectV70.Device.CDeviceData
        ' Address is always created, so the result has an address section even when the source has
        ' none. The abbreviation collection is converted only when both the source Address and its
        ' AbbrCollection exist.
        dest.Address = New DataObjectV70.Device.CAddress()
        If source.Address Is Nothing = False AndAlso source.Address.AbbrCollection Is Nothing = False Then
            dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        If source.Authentication Is Nothing = False Then
            ' Authentication is created only when the source has one. Its AuthSetting is converted
            ' unconditionally, while the user and track collections are converted only when
            ' present, and only the user conversion receives oAppOption.
            dest.Authentication = New DataObjectV70.Device.CAuthentication
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If source.Authentication.UserCollection Is Nothing = False Then dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)

            If source.Authentication.TrackCollection Is Nothing = False Then dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)

        End If
        Return dest
    End Function

End Class

End Namespace
