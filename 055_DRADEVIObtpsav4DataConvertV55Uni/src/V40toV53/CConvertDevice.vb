' Converts top-level V40 device objects into their V53 counterparts. DevicetoV53 builds a new
' CDevice from the source's identity fields: firmware version, host and MAC addresses, model name
' and system name and object id. DataDatatoV53 builds a new CDeviceData from the address book and
' user authentication data by handing each part to the matching converter in Address or UserAuth.
' The application option is passed on only to the user collection conversion.
Imports System

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DO_V40_Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DO_V40_DeviceAdmin = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports DO_V40_Common = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DO_V53_Device = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DO_V53_DeviceAdmin = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DO_V53_Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common


Namespace V40toV53


    ''' --------------------------------------------------------------------
    ''' <summary>
    '''     Convert CDevice data. V40 to V53.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public Class CConvertDevice


        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Convert CDevice to CDevice.
        ''' </summary>
        ''' <param name="_Device">The <see cref="DataObjectV40.CDevice">CDevice</see> instance of source.</param>
        ''' <returns>CDevice</returns>
        ''' --------------------------------------------------------------------
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV40.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            ' _DeviceV40 is simply another reference to the parameter; no copy is made.
            Dim _DeviceV40 As DataObjectV40.CDevice
            Dim _DeviceV53 As DataObjectV53.CDevice

            _DeviceV40 = _Device
            ' A new V53 device is always returned. Only the six fields below are copied; every
            ' other V53 member keeps its constructor value.
            _DeviceV53 = New DataObjectV53.CDevice
            With _DeviceV53
                .FWVersion = _DeviceV40.FWVersion
                .HostAddress = _DeviceV40.HostAddress
                .MacAddress = _DeviceV40.MacAddress
                .ModelName = _DeviceV40.ModelName
                .SysName = _DeviceV40.SysName
                .SysObjectId = _DeviceV40.SysObjectId
            End With
            Return _DeviceV53
        End Function


        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Convert Device.CDeviceData to Device.CDeviceData.
        ''' </summary>
        ''' <param name="source">The <see cref="DataObjectV40.Device.CDeviceData">Device.CDeviceData</see> instance of source.</param>
        ''' <returns>Device.CDeviceData</returns>
        ''' --------------------------------------------------------------------
        Public Shared Function DataDatatoV53(ByVal source As DO_V40_Device.CDeviceData _
                                             , ByVal oAppOption As CAppOption _
                                             ) As DO_V53_Device.CDeviceData

            Dim dest As DO_V53_Device.CDeviceData = New DO_V53_Device.CDeviceData

            '-------------------------------------------------
            'アドレス帳
            '-------------------------------------------------
            dest.Address = New DO_V53_Device.CAddress()

            ' Address is created above even when the source has none, so the result always carries
            ' an Address object. Its abbreviation collection is set only when both the source
            ' Address and its collection exist.
            If Not source.Address Is Nothing _
            AndAlso Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' When the source has no Authentication, nothing is assigned to dest.Authentication
            ' here.
            If Not source.Authentication Is Nothing Then

                '-------------------------------------------------
                'ユーザー認証
                '-------------------------------------------------
                dest.Authentication = New DO_V53_Device.CAuthentication()
                ' Nothing is passed as the destination, so ConvertItem is responsible for
                ' producing the V53 setting object.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not source.Authentication.UserCollection Is Nothing Then
                    ' This is the only conversion in this method that receives oAppOption.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                ' A source without a track collection leaves the destination's TrackCollection
                ' unassigned.
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return dest
        End Function

    End Class

End Namespace
