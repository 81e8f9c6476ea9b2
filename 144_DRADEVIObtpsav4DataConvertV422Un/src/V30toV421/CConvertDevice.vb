' Builds V421 device objects from V30 ones. DeviceToV421 copies the device identification fields.
' DataDataToV421 builds new device data: it always creates an Address and converts the
' abbreviation collection into it, then converts authentication settings, users and tracks through
' the converters for those parts. Each collection is converted only when the source holds it.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v3
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V30toV421
#Region "Merge Object"
Public Class CConvertDevice
    ''' <summary>
    ''' Returns a new V421 device. The source must not be Nothing, since its properties are read
    ''' directly.
    ''' </summary>
    Public Shared Shadows Function DeviceToV421(ByVal _Device As V30.CDevice) As V421.CDevice
        Dim _dest As New V421.CDevice
        With _dest
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return _dest
    End Function
    Public Shadows Shared Function DataDataToV421(ByVal source As V30.Device.CDeviceData) As V421.Device.CDeviceData
        Dim dest As New V421.Device.CDeviceData
        '************************************************************

        'Address DomainObject
        dest.Address = New V421.Device.CAddress
        ' When the source address or its abbreviation collection is Nothing, dest.Address stays a
        ' new empty address.
        If (Not (source.Address) Is Nothing) AndAlso (Not (source.Address.AbbrCollection) Is Nothing) Then
            dest.Address.AbbrCollection = DataConvertV422.UnityToUnity.V30toV421.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If
        'End Address DomainObject
		'************************************************************
        'Authentication DomainObject
        If Not source.Authentication Is Nothing Then
            dest.Authentication = New V421.Device.CAuthentication

            ' Nothing is passed as the destination, so the converter receives no existing auth
            ' setting to fill.
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If Not source.Authentication.UserCollection Is Nothing Then
                dest.Authentication.UserCollection = DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
            End If
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If
        'End Authentication DomainObject
        Return dest
	End Function
End Class
#End Region

#Region "Sub Methods"
#End Region
End Namespace
