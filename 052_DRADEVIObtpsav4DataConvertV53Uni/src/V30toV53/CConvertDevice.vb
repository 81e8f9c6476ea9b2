' Converts V30 device records into their V53 counterparts. DevicetoV53 copies the identity fields
' of a single device. DataDatatoV53 builds the V53 device data by passing the address-book
' abbreviations, authentication setting, users and tracks to the per-section converters and
' attaching what they return. Both methods return a newly created V53 object.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V30toV53

    Public Class CConvertDevice

        '****************************************************************************************************************************************
        '  ProcessName     :Device情報変換
        '*****************************************************************************************************************************************

        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) _
        As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            ' The six identity fields are copied one to one with no conversion. Any other member
            ' of the new V53 device keeps the value its constructor gives.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId
            Return dest
        End Function

        '****************************************************************************************************************************************
        '  ProcessName     :DeviceDetail情報を変換する
        '*****************************************************************************************************************************************

        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData _
                                             , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                             , ByVal IsMonochrome As Boolean) _
        As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
            ' IsMonochrome only reaches the authentication-setting conversion, where it decides
            ' how the public user's print, print-send and copy permissions are mapped. oAppOption
            ' only reaches the user conversion.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
            'アドレス情報(Address)
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress()
            ' An Address object is attached even when the source has none, so the result carries
            ' an empty address section rather than Nothing. Abbreviations are converted only when
            ' the source holds a collection.
            If (source.Address IsNot Nothing) Then
                If (source.Address.AbbrCollection IsNot Nothing) Then
                    ' 短縮情報(AbbrCollection)
                    dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            ' When the source has no authentication block, dest.Authentication is not assigned
            ' here. Otherwise the auth setting is converted first, with Nothing as the target so
            ' CAuthSetting.ConvertItem creates a fresh V53 setting. Users and tracks are converted
            ' only when their source collections exist.
            If Not (source.Authentication Is Nothing) Then

                ' Authenticationの情報(Auth)
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication()
                dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                If Not (source.Authentication.UserCollection Is Nothing) Then
                    ' User Collection(UserCollection)
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not (source.Authentication.TrackCollection Is Nothing) Then
                    'Track Collection(TrackCollection)
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function
    End Class
End Namespace
