' Copies V322 device objects into new V345 objects of the same shape. DeviceToV345 copies six
' identification fields one to one. DataDataToV345 builds the address and authentication parts,
' and hands each collection and the authentication setting to the per-type converters in the
' Address and UserAuth namespaces.
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V322toV345
Imports DataObjectV322=DRADEVIO.bt.psa.v4.DataObjectV322
Imports DataObjectV345=DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V322toV345
Public Class CConvertDevice
    ''' <summary>
    ''' Each call returns a new object; _Device is read without a check, so passing Nothing raises a
    ''' NullReferenceException.
    ''' </summary>
    Public Shared Function DeviceToV345(ByVal _Device As DataObjectV322.CDevice) As DataObjectV345.CDevice
        Dim dtoParam As DataObjectV345.CDevice = New DataObjectV345.CDevice()

        dtoParam.FWVersion = _Device.FWVersion
        dtoParam.HostAddress = _Device.HostAddress
        dtoParam.MacAddress = _Device.MacAddress
        dtoParam.ModelName = _Device.ModelName
        dtoParam.SysName = _Device.SysName
        dtoParam.SysObjectId = _Device.SysObjectId

        Return dtoParam
    End Function

    Public Shared Function DataDataToV345(ByVal source As DataObjectV322.Device.CDeviceData) As DataObjectV345.Device.CDeviceData
        Dim dest As DataObjectV345.Device.CDeviceData
        dest = New DataObjectV345.Device.CDeviceData

        'Address
        dest.Address = New DataObjectV345.Device.CAddress
        ' The address object is created before this test, so the result always has an Address,
        ' left without abbreviations when the source has no address or no abbreviation collection.
        If source.Address IsNot Nothing Then
            If source.Address.AbbrCollection IsNot Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        'Authentication
        If source.Authentication IsNot Nothing Then
            dest.Authentication = New DataObjectV345.Device.CAuthentication
            ' Passing Nothing makes ConvertItem create the V345 setting; ConvertItem reads the
            ' source setting without checks, so AuthSetting must be set whenever Authentication
            ' is.
            dest.Authentication.AuthSetting = DataConvertV345.UnityToUnity.V322toV345.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If source.Authentication.UserCollection IsNot Nothing Then
                dest.Authentication.UserCollection = DataConvertV345.UnityToUnity.V322toV345.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
            End If
            If source.Authentication.TrackCollection IsNot Nothing Then
                dest.Authentication.TrackCollection = DataConvertV345.UnityToUnity.V322toV345.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return dest
    End Function

End Class
End Namespace
