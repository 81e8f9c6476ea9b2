' Builds v4 device objects from their v3 counterparts by copying fields one by one into fresh
' instances. Device-level data takes a fixed path: an address part that is always created, then an
' optional authentication part. That part's settings, users and tracks are each handed to the
' matching converter under UnityToUnity.V32toV53. Neither method changes its source object.
Option Strict On

Namespace V32toV53
Public Class CConvertDevice


#Region "Device"
    ''' <summary>
    ''' 本体情報変換
    ''' </summary>
    Public Shared Function DevicetoV53(ByVal _Device As v3.DataObjectV32.CDevice) As v4.DataObjectV53.CDevice
        ' A new object is always returned. Only the six identity fields below are carried over,
        ' and the rest keep whatever the constructor gives them.
        Dim destDevice As New v4.DataObjectV53.CDevice

        destDevice.FWVersion = _Device.FWVersion
        destDevice.HostAddress = _Device.HostAddress
        destDevice.MacAddress = _Device.MacAddress
        destDevice.ModelName = _Device.ModelName
        destDevice.SysName = _Device.SysName
        destDevice.SysObjectId = _Device.SysObjectId

        Return destDevice
    End Function

    ''' <summary>
    ''' source must not be Nothing because its members are read without a check. oAppOption is used
    ''' only when converting the user collection.
    ''' </summary>
    Public Shared Function DataDatatoV53(ByVal source As v3.DataObjectV32.Device.CDeviceData, _
                                         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.CDeviceData
        Dim dest As New v4.DataObjectV53.Device.CDeviceData

        ' dest.Address is created even when source has no address, so callers never see Nothing
        ' here. The abbreviation collection is filled only when both source.Address and its
        ' AbbrCollection exist.
        dest.Address = New v4.DataObjectV53.Device.CAddress
        If (Not source.Address Is Nothing) AndAlso (Not source.Address.AbbrCollection Is Nothing) Then
            dest.Address.AbbrCollection = v4.DataConvertV611.UnityToUnity.V32toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        ' Without source authentication, dest.Authentication keeps its constructor default and
        ' none of the three sub-conversions run.
        If Not source.Authentication Is Nothing Then
            dest.Authentication = New v4.DataObjectV53.Device.CAuthentication

            ''---AuthSetting
            dest.Authentication.AuthSetting = UnityToUnity.V32toV53.UserAuth.CAuthSetting.ConvertItem( _
                    source.Authentication.AuthSetting, Nothing)

            ''---UserCollection
            If Not (source.Authentication.UserCollection Is Nothing) Then
                ' Only the user collection receives oAppOption. Track and setting conversion take
                ' no options.
                dest.Authentication.UserCollection = v4.DataConvertV611.UnityToUnity.V32toV53.UserAuth.CUser.CreateCollection( _
                    source.Authentication.UserCollection, oAppOption)
            End If

            ''---TrackCollection
            If Not (source.Authentication.TrackCollection Is Nothing) Then
                dest.Authentication.TrackCollection = v4.DataConvertV611.UnityToUnity.V32toV53.UserAuth.CTrack.CreateCollection( _
                source.Authentication.TrackCollection)
            End If
        End If

        Return dest
    End Function

#End Region



End Class
End Namespace
