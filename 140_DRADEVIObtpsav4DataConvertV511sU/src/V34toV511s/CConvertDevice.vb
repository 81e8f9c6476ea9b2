' Converts V34 device records into new V511s ones. DeviceToV511s copies the identifying fields,
' and DataDataToV511s rebuilds the address book and authentication data by passing each collection
' to the matching V34toV511s converter. Both return fresh objects and do not modify the source.
Namespace V34toV511s
Public Class CConvertDevice
#Region "CDevice to V511s"
    ''' <summary>
    ''' Always returns a new object with the six identity fields copied, and _Device must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function DeviceToV511s(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
        Dim oV4Device As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
        With oV4Device
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return oV4Device

    End Function
#End Region

    Public Shared Function DataDataToV511s(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData

        Dim oV4Device As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData
        ' Address is created even when source.Address is Nothing, so the result never has a
        ' Nothing Address. AbbrCollection is filled only when the source has one.
        oV4Device.Address = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CAddress

        If Not (source.Address Is Nothing) Then
            If Not (source.Address.AbbrCollection Is Nothing) Then
                oV4Device.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V34toV511s.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        'auth
        If Not (source.Authentication Is Nothing) Then
            ' Authentication is built only when the source has one; otherwise it keeps whatever
            ' the new CDeviceData starts with.
            oV4Device.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CAuthentication

            With oV4Device.Authentication
                ' Nothing is passed as the destination, so no existing object is handed to the
                ' converter.
                .AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V34toV511s.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            End With

            If Not (source.Authentication.UserCollection Is Nothing) Then
                oV4Device.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V34toV511s.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
            End If

            If Not (source.Authentication.TrackCollection Is Nothing) Then
                oV4Device.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V34toV511s.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return oV4Device

    End Function
End Class
End Namespace
