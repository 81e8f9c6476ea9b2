' Converts a version 3.1 device and its device data into the version 6.4 types. DevicetoV64 copies
' the device's identity fields one to one. DataDatatoV64 builds a new data object and passes the
' address abbreviations, authentication setting, users and tracks to the converters in the Address
' and UserAuth namespaces, skipping any part the source lacks.
Option Strict On
Option Explicit On
Option Infer On

Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V31toV64
Public Class CConvertDevice

  ''' <summary>
  ''' デバイス変換処理
  ''' </summary>
  ''' <param name="_Device">デバイス(v3.1)</param>
  ''' <returns>デバイス(v6.4)</returns>
  ''' <remarks></remarks>
  Public Shared Function DevicetoV64(ByVal _Device As V31.CDevice) As V64.CDevice
    ' A new object is returned every time and the source is only read; a null _Device throws on
    ' the first property read.
    Dim dest As New V64.CDevice

    dest.FWVersion = _Device.FWVersion
    dest.HostAddress = _Device.HostAddress
    dest.MacAddress = _Device.MacAddress
    dest.ModelName = _Device.ModelName
    dest.SysName = _Device.SysName
    dest.SysObjectId = _Device.SysObjectId

    Return dest
  End Function

    ''' <summary>
    ''' デバイスデータ変換
    ''' </summary>
    ''' <param name="source">DeviceData</param>
    ''' <returns>DeviceData</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV64(ByVal source As V31.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V64.Device.CDeviceData
        Dim dest As New V64.Device.CDeviceData

        ' Address is created even when the source has none, so the result always carries an
        ' address object; AbbrCollection is set only when the source has both Address and
        ' AbbrCollection.
        dest.Address = New V64.Device.CAddress
        If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
            dest.Address.AbbrCollection = V31toV64.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If
        '認証設定
        If source.Authentication IsNot Nothing Then
            dest.Authentication = New V64.Device.CAuthentication
            ' Passing Nothing as the ByRef destination makes ConvertItem create a fresh setting;
            ' source.Authentication.AuthSetting must not be null, because ConvertItem reads it
            ' without a check.
            dest.Authentication.AuthSetting = V31toV64.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If source.Authentication.UserCollection IsNot Nothing Then
                ' Only the user converter receives the application options.
                dest.Authentication.UserCollection = V31toV64.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If source.Authentication.TrackCollection IsNot Nothing Then
                dest.Authentication.TrackCollection = V31toV64.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return dest

    End Function

End Class
End Namespace
