Namespace V40toV322
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only the six identity fields into a new V322 device. _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            Dim device As New DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            With device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return device
        End Function

        ''' <summary>
        ''' Address is always created, even when the source has none; its AbbrCollection is set only
        ''' when the source has one. Authentication stays Nothing when the source has none.
        ''' </summary>
        Public Shared Function DataDataToV322(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Dim convertData As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData()
            convertData.Address = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CAddress()

            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                convertData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If Not source.Authentication Is Nothing Then
                convertData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CAuthentication()
                convertData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    convertData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    convertData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return convertData
        End Function

    End Class

End Namespace
