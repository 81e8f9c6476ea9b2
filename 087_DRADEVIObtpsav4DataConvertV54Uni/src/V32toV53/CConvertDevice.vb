' Turns a V32 device record and its device data into new V53 objects. DevicetoV53 copies the
' device identity fields one to one. DataDatatoV53 builds the V53 device data and hands the
' address abbreviation, authentication setting, user and track parts to the converters in the
' Address and UserAuth namespaces, passing the application options only to the user conversion.
Namespace V32toV53
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert Device
        ''' </summary>
        ''' <param name="_Device">CDevice</param>
        ''' <returns>CDevice of DataObjectV53</returns>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) _
                                                    As v4.DataObjectV53.CDevice
            ' Builds a fresh V53 object field by field; a Nothing argument raises
            ' NullReferenceException at the first field read.
            Dim CDevice As New v4.DataObjectV53.CDevice
            CDevice.FWVersion = _Device.FWVersion
            CDevice.HostAddress = _Device.HostAddress
            CDevice.MacAddress = _Device.MacAddress
            CDevice.ModelName = _Device.ModelName
            CDevice.SysName = _Device.SysName
            CDevice.SysObjectId = _Device.SysObjectId
            Return CDevice
        End Function

        ''' <summary>
        ''' Convert Device.Data.Data
        ''' </summary>
        ''' <param name="source">CDeviceData</param>
        ''' <param name="oAppOption">Data.AppOption</param>
        ''' <returns>Data.Data of DataObjectV53</returns>
        Public Shared Function DataDatatoV53(ByVal source As v3.DataObjectV32.Device.CDeviceData _
                                      , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                      ) As v4.DataObjectV53.Device.CDeviceData
            Dim objDeviceData As New v4.DataObjectV53.Device.CDeviceData

            '-- Move reference type.
            objDeviceData.Address = New v4.DataObjectV53.Device.CAddress
            ' Address is created above even when the source has none, so callers get an empty
            ' address object rather than Nothing; only its abbreviation collection depends on the
            ' source.
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

            End If
            ' Authentication stays Nothing when the source has none. AuthSetting is converted with
            ' a Nothing destination, so CAuthSetting.ConvertItem creates a new instance and its
            ' return value is what gets stored.
            If Not source.Authentication Is Nothing Then
                objDeviceData.Authentication = New v4.DataObjectV53.Device.CAuthentication
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return objDeviceData
        End Function
    End Class
End Namespace
