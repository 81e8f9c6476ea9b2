' Top-level conversion of a V30 device record and its data to V613, handing each part to the
' matching per-area converter. DevicetoV613 copies only the device identification fields.
' DataDatatoV613 builds the address book through CAbbr.CreateCollection and the authentication
' section through the user-auth converters, skipping any part the source lacks.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V30toV613
Public Class CConvertDevice

#Region "DevicetoV613"
    ''' <summary>
    ''' Convert CDevice(V30) to CDevice(V613)
    ''' </summary>
    ''' <param name="_Device">CDevice(V30)</param>
    ''' <returns>CDevice(V613)</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV613(ByVal _Device As CDevice) As DataObjectV613.CDevice

        ' Only the six identification values are carried over; every other property of the V613
        ' device keeps whatever its constructor sets.
        Dim dest As New DataObjectV613.CDevice

        With dest
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return dest

    End Function
#End Region

#Region "DataDatatoV613"
    ''' <summary>
    ''' Convert CDeviceData(V30) to CDeviceData(V613)
    ''' </summary>
    ''' <param name="source">CDeviceData(V30)</param>
    ''' <returns>CDeviceData(V613)</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV613(ByVal source As DataObjectV30.Device.CDeviceData, _
                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                          ByVal IsMonochrome As Boolean) As DataObjectV613.Device.CDeviceData

        Dim dest As New DataObjectV613.Device.CDeviceData

        ' The address container is always created, so dest.Address is never Nothing even when the
        ' source has no address data. Its AbbrCollection is assigned only when the source
        ' collection exists.
        dest.Address = New DataObjectV613.Device.CAddress

        If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
            dest.Address.AbbrCollection = UnityToUnity.V30toV613.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        ' When the source has no authentication section, dest.Authentication is not assigned here.
        If Not source.Authentication Is Nothing Then
            dest.Authentication = New DataObjectV613.Device.CAuthentication

            'CAuthSetting
            With dest.Authentication
                ' AuthSetting is converted without a null check and with Nothing as the target, so
                ' a fresh V613 setting is built. IsMonochrome reaches only this converter, and
                ' oAppOption only the user converter.
                .AuthSetting = UnityToUnity.V30toV613.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, _
                                                          Nothing, _
                                                           IsMonochrome)

                'CUser
                If Not source.Authentication.UserCollection Is Nothing Then
                    .UserCollection = UnityToUnity.V30toV613.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, _
                                                                                        oAppOption)
                End If

                'CTrack
                If Not source.Authentication.TrackCollection Is Nothing Then
                    .TrackCollection = UnityToUnity.V30toV613.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End With
        End If

        Return dest

    End Function
#End Region

End Class
End Namespace
