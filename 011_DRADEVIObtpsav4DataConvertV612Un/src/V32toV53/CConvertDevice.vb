' Builds v5.3 device objects from v3.2 ones. DevicetoV53 copies the identifying fields one to one.
' DataDatatoV53 assembles the device data by passing the address abbreviations, authentication
' setting, users and tracks to the per-type converters in the V32toV53 namespaces. The application
' option goes only to the user conversion, and each call returns a newly created object.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V32toV53
    ''' <summary>
    ''' Device convert class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert v3.2 Device to v5.3 Device
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DataObjectV53.CDevice
            ' A new object is created on every call, so the result shares no instance with earlier
            ' conversions, and only these six fields are carried over.
            Dim Device As New DataObjectV53.CDevice()
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId
            Return Device
        End Function

        ''' <summary>
        ''' Convert v3.2 DeviceData to v5.3 DeviceData
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                             ) As CDeviceData

            Dim oDeviceData As New CDeviceData()
            ' Address is created even when the source has none, so callers always get a non-null
            ' Address; AbbrCollection is filled only when both source.Address and its collection
            ' exist.
            oDeviceData.Address = New DataObjectV53.Device.CAddress

            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    '処理をAddressへ

                    oDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V32toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)

                End If
            End If

            'convert Authentication

            If source.Authentication IsNot Nothing Then
                oDeviceData.Authentication = New DataObjectV53.Device.CAuthentication()
                ' Nothing is passed as the ByRef destination, so CAuthSetting.ConvertItem builds a
                ' new v5.3 setting; this runs whenever Authentication exists, with no check on
                ' AuthSetting itself.
                oDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V32toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then
                    oDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V32toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    oDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V32toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            ' When source.Authentication is Nothing, Authentication is left as the new object
            ' holds it and only Address is filled.
            Return oDeviceData

        End Function


    End Class

End Namespace
