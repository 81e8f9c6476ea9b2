' Converts V322 device objects into their V53 forms. DevicetoV53 copies the device identity fields
' one to one into a new object. DataDatatoV53 builds the device data by handing each present part
' to the matching V322toV53 converter: address abbreviations, authentication settings, users and
' tracks. It passes along the app option and monochrome flag that the user and track converters
' take.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

#End Region

Namespace V322toV53
Public Class CConvertDevice

#Region " Convert Device "
    ''' <summary>
    ''' Builds a fresh V53 device on every call and assigns each identity field as is, with no
    ''' checks or conversion. A Nothing field in the source therefore stays Nothing in the result.
    ''' </summary>
    Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) As DataObjectV53.CDevice
        Dim oDeviceData As New DataObjectV53.CDevice
        With oDeviceData
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return oDeviceData
    End Function
#End Region

#Region " Convert Device data "
   Public Shared Function DataDatatoV53( _
    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData, _
    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
    ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
        Dim dest = New DataObjectV53.Device.CDeviceData()
        ' Address is always created, even when the source has none, so the result never carries a
        ' Nothing address. Authentication, by contrast, is left unset when the source has none.
        dest.Address = New DataObjectV53.Device.CAddress()
        If source.Address IsNot Nothing Then
            If source.Address.AbbrCollection IsNot Nothing Then
                dest.Address.AbbrCollection = DataConvertV63.UnityToUnity.V322toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        If source.Authentication IsNot Nothing Then
            dest.Authentication = New DataObjectV53.Device.CAuthentication()
            ' Passing Nothing as dest makes CAuthSetting.ConvertItem build and return a new
            ' settings object.
            dest.Authentication.AuthSetting = DataConvertV63.UnityToUnity.V322toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If source.Authentication.UserCollection IsNot Nothing Then
                ' User conversion receives the app option and track conversion receives the
                ' monochrome flag. Each collection is converted only when the source has one;
                ' otherwise it keeps whatever the new CAuthentication holds.
                dest.Authentication.UserCollection = DataConvertV63.UnityToUnity.V322toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If source.Authentication.TrackCollection IsNot Nothing Then
                dest.Authentication.TrackCollection = DataConvertV63.UnityToUnity.V322toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return dest
    End Function

#End Region

End Class
End Namespace
