' Converts device records from the V322 data objects into new V69 objects. DevicetoV69 copies the
' identity fields of a device. DataDatatoV69 builds the per-device settings by handing the address
' abbreviations, the authentication setting, the users and the tracks to their own converters.
' Each call returns a newly built V69 object and writes nothing back to its source.
Namespace V322toV69
    Public Class CConvertDevice

        ''' <summary>CDevice -> CDevice</summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV69(ByVal _Device As DataObjectV322.CDevice) As DataObjectV69.CDevice
            ' Each of the six identity properties is copied as is, with no reformatting, and a
            ' Nothing argument fails on the first property read.
            Dim objDevice As New DataObjectV69.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice
        End Function

        ''' <summary>CDeviceData -> CDeviceData</summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV69(ByVal source As DataObjectV322.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV69.Device.CDeviceData
            Dim dest As New DataObjectV69.Device.CDeviceData

            ' Address is created even when the source has none, so callers always get a non-null
            ' Address. Its abbreviation collection is filled only when both the source address and
            ' its collection exist.
            dest.Address = New DataObjectV69.Device.CAddress

            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV69. _
                                                            UnityToUnity.V322toV69.Address.CAbbr. _
                                                                          CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Without source authentication, dest.Authentication keeps whatever the V69
            ' constructor gives it, and users and tracks are not converted.
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New DataObjectV69.Device.CAuthentication
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a fresh V69
                ' setting for this device.
                dest.Authentication.AuthSetting =  _
                            UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                ' oAppOption reaches only the user conversion and IsMonochrome only the track
                ' conversion; each collection is converted only when the source holds one.
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection =  _
                        V322toV69.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then

                    dest.Authentication.TrackCollection = V322toV69.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return dest

        End Function
    End Class
End Namespace
