' Builds V41 device objects from V421 ones. DeviceToV41 copies six identification fields into a
' new CDevice. DataDataToV41 builds a new CDeviceData. It hands the address collections to
' converters in the Address namespace and the authentication data to the UserAuth converters, and
' skips any source collection that is Nothing.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV41.UserAuth

Namespace V421toV41
Public Class CConvertDevice
    '----------------------------------------------------------------------------
    '   Function    :   create DeviceObject data object.
    '   Args        :
    '   return      :   DeviceObject class
    '   comment     :
    '----------------------------------------------------------------------------
    Public Shared Function DeviceToV41(ByVal _Device As DataObjectV421.CDevice) As DataObjectV41.CDevice

        ' A fresh object is created on each call; only the six fields below are set, and every
        ' other member keeps its CDevice default.
        Dim _DeviceData As New DataObjectV41.CDevice

        _DeviceData.FWVersion = _Device.FWVersion
        _DeviceData.HostAddress = _Device.HostAddress
        _DeviceData.MacAddress = _Device.MacAddress
        _DeviceData.ModelName = _Device.ModelName
        _DeviceData.SysName = _Device.SysName
        _DeviceData.SysObjectId = _Device.SysObjectId


        Return _DeviceData

    End Function

    Public Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV421.Device.CDeviceData) As DataObjectV41.Device.CDeviceData
        Dim _DeviceDataObject As New DataObjectV41.Device.CDeviceData


        ' Address is created unconditionally, so the result always has a non-Nothing Address, even
        ' when the source has none; collections not copied keep CAddress defaults.
        _DeviceDataObject.Address = New DataObjectV41.Device.CAddress
        If (_DeviceData.Address IsNot Nothing) Then
            If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                _DeviceDataObject.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                _DeviceDataObject.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                _DeviceDataObject.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' When the source has no Authentication, the result's Authentication is left at whatever
        ' CDeviceData gives it.
        If (_DeviceData.Authentication IsNot Nothing) Then

            _DeviceDataObject.Authentication = New DataObjectV41.Device.CAuthentication
            With _DeviceDataObject.Authentication
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a new V41
                ' AuthSetting; unlike the collections below, the source AuthSetting is not checked
                ' for Nothing first.
                .AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    _DeviceDataObject.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If

                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    _DeviceDataObject.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End With
        End If

        ' Return object
        Return _DeviceDataObject

    End Function

End Class
End Namespace
