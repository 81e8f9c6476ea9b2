' Converts a v3.0 device description and its device data into the v5.3 object model by building
' new v5.3 objects and filling them from the source. DevicetoV53 carries over the device identity
' fields. DataDatatoV53 builds the address part and, when the source has one, the authentication
' part. It hands the abbreviations to the Address converter and the auth setting, users and tracks
' to the UserAuth converters.
Imports System
Imports System.Linq

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V30toV53
    Public Class CConvertDevice

#Region "Conversion From Device Configuration"

        ''' <summary>
        ''' Convert device class
        ''' </summary>
        ''' <param name="_Device">Device in XML of device generation.</param>
        ''' <returns>Device in XML of result</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV30.CDevice) As DataObjectV53.CDevice
            ' Only the six identity fields below are carried over; any other member of the v5.3
            ' device keeps whatever its constructor gives it.
            Dim objDevice As New DataObjectV53.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice
        End Function

        ''' <summary>
        ''' Convert device configuration.
        ''' </summary>
        ''' <param name="source">Data in XML for generation.</param>
        ''' <param name="oAppOption">Application option.</param>
        ''' <returns>Data in XML for result</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV30.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            ' dest.Address is created even when source.Address or its AbbrCollection is Nothing,
            ' so the result always has an address object, possibly with no abbreviations.
            Dim dest As New DataObjectV53.Device.CDeviceData()

            ' address
            dest.Address = New DataObjectV53.Device.CAddress()
        If Not source.Address Is Nothing Then
            If Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If


            ' user auth setting
        If Not source.Authentication Is Nothing Then
            ' dest.Authentication is created only when the source has one; otherwise it is left
            ' unassigned here.
            dest.Authentication = New DataObjectV53.Device.CAuthentication()
            ' Nothing is passed as the ByRef destination, so CAuthSetting.ConvertItem builds a new
            ' setting. IsMonochrome is forwarded because it decides whether the public user print,
            ' print-send and copy limits can become "BlackOnly".
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
            If Not source.Authentication.UserCollection Is Nothing Then
                ' oAppOption goes only to the user converter; tracks and abbreviations are
                ' converted without it.
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

            Return dest
        End Function

#End Region

    End Class

End Namespace
