' Converts V32 device records into the V69 model. DevicetoV69 copies six identity fields into a
' new device object. DataDatatoV69 builds new device data and always creates an Address. It hands
' the abbreviation, user and track collections to each class's CreateCollection, and the
' authentication settings to CAuthSetting.ConvertItem. Only the user conversion receives the app
' option.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V32toV69.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V32toV69

    Public Class CConvertDevice
        ''' <summary>
        ''' DeviceInfo convert
        ''' </summary>
        Public Shared Function DevicetoV69(ByVal _Device As v3.DataObjectV32.CDevice) As v4.DataObjectV69.CDevice

            ' Only these six fields are copied; any other member of the V69 device keeps the value
            ' its constructor gives it.
            Dim dest As New v4.DataObjectV69.CDevice
            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId
            Return dest
        End Function

        ''' <summary>
        ''' DeviceData convert
        ''' </summary>
        Public Shared Function DataDatatoV69(ByVal source As v3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As CAppOption) As v4.DataObjectV69.Device.CDeviceData
            Dim dest As New v4.DataObjectV69.Device.CDeviceData

            'Devcie Address
            dest.Address = New v4.DataObjectV69.Device.CAddress
            ' dest.Address is created even when the source has no address, so callers always get a
            ' non-Nothing Address; its AbbrCollection is set only when the source list exists.
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            'Device Authentication 
            If source.Authentication IsNot Nothing Then
                ' With no source authentication, dest.Authentication stays Nothing.
                dest.Authentication = New v4.DataObjectV69.Device.CAuthentication
                ' Passing Nothing makes ConvertItem create a new V69 setting; the source
                ' AuthSetting must be non-Nothing because ConvertItem reads its members without
                ' checks.
                dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                'Device Authentication TrackCollection
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function
    End Class
End Namespace
