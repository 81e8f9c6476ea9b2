' Converts a V42 device record and its data into V53 objects. DevicetoV53 copies the device's
' identity fields. DataDatatoV53 builds the address book and authentication parts by handing each
' source collection to its own V42-to-V53 converter, passing on the app option and the monochrome
' flag to the converters that take them.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports D53 = DRADEVIO.bt.psa.v4.DataObjectV53

Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V42toV53.Common

Namespace V42toV53
    ''' <summary>
    ''' Summary description for CConvertDevice
    ''' Created Date : 2013/11/29
    ''' </summary>
    ''' <remarks>
    ''' $Id$
    ''' </remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Builds a new V53 device with only the six identity fields copied from the source; no
        ''' other field is set here.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DV42.CDevice) As D53.CDevice
            Dim _CDevicev53 As New D53.CDevice
            With _CDevicev53
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _CDevicev53
        End Function

        Public Shared Function DataDatatoV53(ByVal _DeviceData As DV42.Device.CDeviceData, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As D53.Device.CDeviceData
            Dim _CDeviceDatav53 As New D53.Device.CDeviceData
            ' The V53 Address is always created, even when the source has none, so the result
            ' never lacks an address part. Any source collection that is Nothing leaves the
            ' matching V53 collection unset.
            _CDeviceDatav53.Address = New D53.Device.CAddress
            If ((_DeviceData.Address IsNot Nothing)) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    _CDeviceDatav53.Address.AbbrCollection = UnityToUnity.V42toV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    _CDeviceDatav53.Address.GroupAbbrCollection = UnityToUnity.V42toV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    _CDeviceDatav53.Address.ProgramKeyCollection = UnityToUnity.V42toV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is created only when the source has one, so a V42
            ' record without it yields a V53 record whose Authentication is not set here.
            If (_DeviceData.Authentication IsNot Nothing) Then
                _CDeviceDatav53.Authentication = New D53.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem create a new V53 auth
                ' setting and return it.
                _CDeviceDatav53.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _CDeviceDatav53.Authentication.UserCollection = _
                    V42toV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _CDeviceDatav53.Authentication.TrackCollection = _
                    V42toV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If
            Return _CDeviceDatav53
        End Function

    End Class
End Namespace
