' Maps v3 device objects to their v4 counterparts. DevicetoV65 copies the device identity.
' DataDatatoV65 rebuilds the device data by handing each section to that section's converter, and
' skips any section the source lacks.
Namespace V31toV65
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies the six identity properties one to one. _Device is read without a check, so it
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function DevicetoV65(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
            Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice
        End Function

        Public Shared Function DataDatatoV65(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData
            Dim objData As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData
            ' Address is created even when the source has no address or no abbreviations. The
            ' result therefore always carries an Address, but its AbbrCollection is set only when
            ' the source has one.
            objData.Address = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAddress
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                objData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V31toV65.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            ' When the source has no Authentication, the result's Authentication stays unset.
            If source.Authentication IsNot Nothing Then
                objData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAuthentication
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a new setting.
                ' source.Authentication.AuthSetting is read without a check, so it must be set.
                objData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V31toV65.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    objData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V31toV65.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    objData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V31toV65.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return objData
        End Function

    End Class
End Namespace
