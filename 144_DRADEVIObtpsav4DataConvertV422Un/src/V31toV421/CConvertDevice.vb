' Builds the top-level V421 device records from their V31 forms. DeviceToV421 copies the device
' identity fields. DataDataToV421 assembles the device data, handing the address book and the
' authentication parts to the converters in the imported Address and UserAuth namespaces.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV421.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV421.UserAuth
Namespace V31toV421
    Public Class CConvertDevice

#Region " Convert com DeviceData to V42 "
        ''' <summary>
        ''' Always returns a new object. Only these six identity fields are carried over.
        ''' </summary>
        Public Shared Function DeviceToV421( _
                    ByVal _Device As DataObjectV31.CDevice) As DataObjectV421.CDevice
            Dim tmp_Device As New DataObjectV421.CDevice
            tmp_Device.FWVersion = _Device.FWVersion
            tmp_Device.HostAddress = _Device.HostAddress
            tmp_Device.MacAddress = _Device.MacAddress
            tmp_Device.ModelName = _Device.ModelName
            tmp_Device.SysName = _Device.SysName
            tmp_Device.SysObjectId = _Device.SysObjectId
            Return tmp_Device
        End Function

        Public Shared Function DataDataToV421( _
            ByVal source As DataObjectV31.Device.CDeviceData) _
            As DataObjectV421.Device.CDeviceData

            Dim dataDeviceTo As New DataObjectV421.Device.CDeviceData
            With dataDeviceTo
                ' Address is always created, even when the source has no address data. The
                ' abbreviation collection is converted only when both the source address and its
                ' collection exist.
                .Address = New DataObjectV421.Device.CAddress
                If (Not source.Address Is Nothing) AndAlso (Not source.Address.AbbrCollection Is Nothing) Then
                    .Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

                ' Authentication is created only when the source has it, so the result may have no
                ' authentication object.
                If Not source.Authentication Is Nothing Then
                    .Authentication = New DataObjectV421.Device.CAuthentication
                    ' Nothing is passed as the destination, so the converter builds a new auth
                    ' setting.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    ' The user and track collections are converted only when present. Otherwise
                    ' they stay as the new V421 object sets them.
                    If Not source.Authentication.UserCollection Is Nothing Then
                        .Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection)
                    End If
                    If Not source.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End If
            End With

            Return dataDeviceTo
        End Function
#End Region

    End Class
End Namespace
