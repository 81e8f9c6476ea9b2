' Converts v3 device objects into their v66 counterparts. DevicetoV66 copies the device identity
' fields one to one. DataDatatoV66 builds the v66 device data by passing the address
' abbreviations, authentication setting, users and tracks to the converters in the Address and
' UserAuth namespaces. Both functions build a fresh result object from a source that must not be
' Nothing.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth

Namespace V30toV66
    Public Class CConvertDevice

        ''' <summary>
        ''' Assigning to the function name makes the new object the return value; _Device must not
        ''' be Nothing, or the first copy throws.
        ''' </summary>
        Public Shared Function DevicetoV66(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
            DevicetoV66 = New DRADEVIO.bt.psa.v4.DataObjectV66.CDevice

            With DevicetoV66
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

        End Function
    
        Public Shared Function DataDatatoV66(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData _
    , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData
            DataDatatoV66 = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData

            With DataDatatoV66
                ' The v66 address object is always created, even when the source has none. Its
                ' abbreviation list is filled only when both the source address and its list
                ' exist.
                .Address = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CAddress
                If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                    .Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
                ' When the source has no authentication, Authentication stays unset in the result,
                ' so callers must expect Nothing there.
                If Not source.Authentication Is Nothing Then
                    .Authentication = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CAuthentication
                    ' Passing Nothing as dest makes the converter create a fresh setting.
                    ' IsMonochrome is passed on because it decides how the public user's print,
                    ' copy and print-send limits are mapped.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                    If Not source.Authentication.UserCollection Is Nothing Then
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If

                    If Not source.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End If
            End With

        End Function

    End Class
End Namespace
