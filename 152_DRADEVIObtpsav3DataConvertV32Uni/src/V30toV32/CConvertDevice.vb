' Converts V30 device records to V32. DeviceToV32 copies the identity fields into a new device.
' DataDataToV32 builds new device data whose address book and authentication parts are filled by
' the V30toV32 converters for each part.
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.Address

Namespace V30toV32
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only the six identity fields into a new V32 device. _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV32(ByVal _Device As DataObjectV30.CDevice) As CDevice
            Dim strConvert As New CDevice

            With strConvert
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return strConvert
        End Function

        ''' <summary>
        ''' Always returns a new CDeviceData with a new Address that may be left empty. Only the
        ''' address book and authentication groups are converted, and each is skipped when its V30
        ''' part is Nothing.
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal source As DataObjectV30.Device.CDeviceData) As DataObjectV32.Device.CDeviceData
            Dim convertData As New DataObjectV32.Device.CDeviceData()
            convertData.Address = New DataObjectV32.Device.CAddress()

            'Address
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                convertData.Address.AbbrCollection = DataConvertV32.UnityToUnity.V30toV32.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            'Authentication
            If Not source.Authentication Is Nothing Then
                convertData.Authentication = New DataObjectV32.Device.CAuthentication()
                ' Nothing is passed as dest, so CAuthSetting.ConvertItem creates a new V32
                ' setting.
                convertData.Authentication.AuthSetting = DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                ' The user and track collections are left unset when the V30 side has none.
                If Not source.Authentication.UserCollection Is Nothing Then
                    convertData.Authentication.UserCollection = DataConvertV32.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    convertData.Authentication.TrackCollection = DataConvertV32.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return convertData
        End Function

    End Class

End Namespace
