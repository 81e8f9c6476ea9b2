' Converts V32 device objects into their V521 counterparts. DevicetoV521 copies the six
' identifying fields of a device one to one into a new object. DataDatatoV521 builds new device
' data and passes each section to the matching UnityToUnity.V32toV521 converter: address
' abbreviations first, then the authentication setting, users and tracks. Only the user conversion
' receives the application options. Source sections or collections that are Nothing are skipped.
Imports DRADEVIO.bt.psa.v4

Namespace V32toV521
Public Class CConvertDevice
    ''' <summary>
    ''' CDeviceをV521へ変換する
    ''' </summary>
    ''' <param name="_Device">変換元</param>
    Public Shared Function DevicetoV521(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
        ' _Device is dereferenced with no check, so passing Nothing raises a
        ' NullReferenceException at the first field copy.
        Dim NewDevice As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice

        NewDevice = New DRADEVIO.bt.psa.v4.DataObjectV521.CDevice

        With NewDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return NewDevice
    End Function

    ''' <summary>
    ''' CDeviceDataをV521へ変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    Public Shared Function DataDatatoV521(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData
        Dim objTo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData

        objTo = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData

        ' Address is always created, so the result has an Address even when the source has none,
        ' while Authentication is only created when the source has one.
        objTo.Address = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAddress
        'Address
        If source.Address IsNot Nothing Then
            If source.Address.AbbrCollection IsNot Nothing Then
                objTo.Address.AbbrCollection = UnityToUnity.V32toV521.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        'Authentication
        If source.Authentication IsNot Nothing Then
            objTo.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAuthentication
            ' Nothing as dest makes ConvertItem build a new setting, so its return value is what
            ' gets stored. ConvertItem reads AuthSetting's members directly, so a source
            ' Authentication is expected to carry an AuthSetting.
            objTo.Authentication.AuthSetting = UnityToUnity.V32toV521.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If source.Authentication.UserCollection IsNot Nothing Then
                objTo.Authentication.UserCollection = UnityToUnity.V32toV521.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If source.Authentication.TrackCollection IsNot Nothing Then
                objTo.Authentication.TrackCollection = UnityToUnity.V32toV521.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return objTo
    End Function
End Class
End Namespace
