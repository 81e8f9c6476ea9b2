' Builds V42 device objects from V40 ones. DeviceToV42 copies the identifying fields of a device:
' firmware version, host and MAC address, model name, system name and object ID. DataDataToV42
' assembles V42 device data and passes the address-book and authentication parts to converters in
' UnityToUnity.V40toV42. Each function returns a new object and does not change its source.
Imports DRADEVIO.bt.Common
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Imports DRADEVIO.bt.psa.v4.DataConvertV42
Namespace V40toV42
    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceğìæ›(V42V)
        ''' </summary>
        ''' <param name="_Device">Ø_DeviceIiii</param>
        ''' <returns>V42Ø_DeviceIiii</returns>
        ''' <remarks>_DeviceİèV42Ø_DeviceIiiiì¥ìæ†</remarks>
        Public Shared Function DeviceToV42(ByVal _Device As DataObjectV40.CDevice) As DataObjectV42.CDevice
            ' A fresh V42 device is always created. A Nothing _Device would throw on the first
            ' property read.
            Dim dev As New DataObjectV42.CDevice

            ' MACAÉX
            dev.FWVersion = _Device.FWVersion
            ' zXgÉX
            dev.HostAddress = _Device.HostAddress
            ' MACAÉX
            dev.MacAddress = _Device.MacAddress
            'ÇÏßÈ ­
            dev.ModelName = _Device.ModelName
            ' V9
            dev.SysName = _Device.SysName
            ' OID
            dev.SysObjectId = _Device.SysObjectId

            ' Only the six identity fields are copied; every other V42 property keeps its default.
            Return dev
        End Function

        ''' <summary>
        ''' DataDataİèV42
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>V42_Data</returns>
        ''' <remarks>DataDataİèV42_Dataì¥ìæ†</remarks>
        Public Shared Function DataDataToV42(ByVal source As DataObjectV40.Device.CDeviceData) As DataObjectV42.Device.CDeviceData
            ' Address is always created, so the result's Address is never Nothing. Its
            ' AbbrCollection is set only when the source has both an Address and an
            ' AbbrCollection.
            Dim _ClsData As New DataObjectV42.Device.CDeviceData

            'y<º°ÇX(bq9]Ùn)z

            _ClsData.Address = New DataObjectV42.Device.CAddress
            '<º°t°¿
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                _ClsData.Address.AbbrCollection = DataConvertV42.UnityToUnity.V40toV42.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '\ûnmðyhb ý½þ]Ükfz
            If Not source.Authentication Is Nothing Then
                ' Authentication is created only when the source has one; otherwise it keeps the
                ' new CDeviceData's default. AuthSetting is converted with Nothing as the
                ' destination argument.
                _ClsData.Authentication = New DataObjectV42.Device.CAuthentication
                '<<ü;
                _ClsData.Authentication.AuthSetting = _
                DataConvertV42.UnityToUnity.V40toV42.UserAuth.CAuthSetting.ConvertItem _
                (source.Authentication.AuthSetting, Nothing)
                '<À¶ü;
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' The user and track collections are each converted only when present, so a
                    ' missing one stays at the default.
                    _ClsData.Authentication.UserCollection = _
                    DataConvertV42.UnityToUnity.V40toV42.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                '´ü'<º' «°¹ü;
                If Not source.Authentication.TrackCollection Is Nothing Then
                    _ClsData.Authentication.TrackCollection = _
                    DataConvertV42.UnityToUnity.V40toV42.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return _ClsData
        End Function

    End Class
End Namespace
