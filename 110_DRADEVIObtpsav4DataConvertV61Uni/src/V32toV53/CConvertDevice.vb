' Converts device data from the V32 object model into new V53 objects. DevicetoV53 copies the
' identifying device fields one to one. DataDatatoV53 builds a device data object and hands the
' address abbreviations, authentication setting, users and tracks to the matching V32toV53
' converter classes. It skips any optional part that the source lacks. The application option it
' receives is passed only to the user collection conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DC = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V32toV53

Namespace V32toV53
    ''' <summary>
    '''  Class for converting Device information object from V32 to V53
    ''' </summary>
    '''
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert function from Device V32 object to Device V53 object
        ''' </summary>
        ''' <param name="_Device">Data which will be converted(V32)</param>
        ''' <returns>Converted Device information(V53)</returns>
        ''' <remarks>This convert is only equal copy</remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As CDevice
            ' Each field is copied by plain assignment. _Device must not be Nothing, because its
            ' members are read without a check.
            Dim destDevice As CDevice

            destDevice = New CDevice
            destDevice.FWVersion = _Device.FWVersion
            destDevice.HostAddress = _Device.HostAddress
            destDevice.MacAddress = _Device.MacAddress
            destDevice.ModelName = _Device.ModelName

            destDevice.SysName = _Device.SysName
            destDevice.SysObjectId = _Device.SysObjectId
            Return destDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, _
                                             ByVal oAppOption As AppOption.CAppOption) As CDeviceData

            Dim dest As CDeviceData = New CDeviceData
            '' Address information
            dest.Address = New CAddress
            ' The V53 Address object is always created, so callers get a non-null Address even
            ' when the source has none. Its abbreviation collection is filled only when both the
            ' source address and its collection exist.
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = DC.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '' Authentication information
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New CAuthentication
                ' Passing Nothing as the destination makes CAuthSetting.ConvertItem create a fresh
                ' V53 setting. The source AuthSetting itself is read without a null check.
                dest.Authentication.AuthSetting = DC.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = DC.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = DC.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class

End Namespace
