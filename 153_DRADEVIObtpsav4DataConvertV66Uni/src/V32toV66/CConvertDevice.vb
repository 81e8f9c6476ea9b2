' Converts device records from the V32 data model into new V66 objects and leaves the V32 source
' unchanged. DevicetoV66 copies the device's identity fields one for one. DataDatatoV66 rebuilds
' the device data by passing each section to its converter: addresses go to Address.CAbbr,
' authentication settings to UserAuth.CAuthSetting, users to UserAuth.CUser and tracks to
' UserAuth.CTrack.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports v32Data = DRADEVIO.bt.psa.v3.DataObjectV32
Imports v66Data = DRADEVIO.bt.psa.v4.DataObjectV66
Namespace V32toV66
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert Device
        ''' </summary>
        ''' <param name="_Device">Device in V32</param>
        Public Shared Function DevicetoV66(ByVal _Device As v32Data.CDevice) As v66Data.CDevice
            ' Builds a new V66 device and copies six identity properties into it, and every other
            ' V66 property keeps its constructor value.
            Dim objTmp As New v66Data.CDevice

            objTmp.FWVersion = _Device.FWVersion
            objTmp.HostAddress = _Device.HostAddress
            objTmp.MacAddress = _Device.MacAddress
            objTmp.ModelName = _Device.ModelName
            objTmp.SysName = _Device.SysName
            objTmp.SysObjectId = _Device.SysObjectId

            Return objTmp
        End Function
        ''' <summary>
        ''' Convert DeviceData
        ''' </summary>
        ''' <param name="source">data belonged V32</param>
        ''' <returns> data converted V66</returns>
        Public Overloads Shared Function DataDatatoV66(ByVal source As v32Data.Device.CDeviceData, ByVal oAppOption As CAppOption) As v66Data.Device.CDeviceData
            Dim dest As New v66Data.Device.CDeviceData
            ' The V66 Address is created even when the source has no address, so callers always
            ' get an Address object whose AbbrCollection is set only when the source supplies one.
            dest.Address = New v66Data.Device.CAddress
            ' Convert Address
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            ' Convert Authentication
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New v66Data.Device.CAuthentication
                ' Nothing is passed as the ByRef target, so ConvertItem allocates a new V66
                ' setting.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not source.Authentication.UserCollection Is Nothing Then
                    ' The application option is forwarded only to the user converter.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function
    End Class
End Namespace
