' Provides the v3.2 to v4.1 conversions for a device. DeviceToV41 copies the device's identifying
' fields into a new CDevice. DataDataToV41 builds a new CDeviceData and always gives it an Address
' object. It converts the abbreviation, authentication setting, user and track data through the
' converter classes in the Address and UserAuth namespaces, and only for those source parts that
' are not Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Namespace V32toV41
    Public Class CConvertDevice

        ''' <summary>
        ''' convert Device data from v32 to v41 version
        ''' </summary>
        ''' <param name="_Device">v32 device object</param>
        ''' <returns>v41 device data</returns>
        Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As CDevice
            ' Only these six identity fields are carried over, and any other member of the new
            ' CDevice is left as its constructor sets it.
            Dim _V41Device As New CDevice
            With _V41Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _V41Device
        End Function

        ''' <summary>
        ''' convert device data to v41 object
        ''' </summary>
        Public Shared Function DataDataToV41(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
            dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
            ''address from 3.2 beta4 version

            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAddress()
            ' dest.Address is created before this check, so it is never Nothing even when the
            ' source has no address. The abbreviation collection is set only when both the address
            ' and its collection exist.
            If Not (source.Address Is Nothing) Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = bt.psa.v4.DataConvertV41.UnityToUnity.V32toV41.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ''user auth
            If (Not source.Authentication Is Nothing) Then
                ' A v4.1 Authentication object is made only when the source has one. AuthSetting
                ' is converted with a Nothing destination so the converter supplies a new object,
                ' and the user and track collections are converted only when present.
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAuthentication()
                dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV41.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If (Not source.Authentication.UserCollection Is Nothing) Then
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV41.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                If (Not source.Authentication.TrackCollection Is Nothing) Then
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV41.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function


    End Class


End Namespace
