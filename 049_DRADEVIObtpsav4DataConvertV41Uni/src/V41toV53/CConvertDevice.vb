' Entry points for turning V41 device objects into V53 ones. DevicetoV53 copies the device's
' identity fields into a new object. DataDatatoV53 builds new device data and delegates the
' address collections to the Address converters and the authentication parts to
' UserAuth.CAuthSetting, CUser and CTrack. Source parts that are Nothing are skipped, leaving the
' new object's defaults.
Option Explicit On
Option Strict On
Option Infer Off

Imports DataObjectSrcV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectDestV53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V41toV53
Public Class CConvertDevice

#Region "Public Method"

    ''' <summary>
    ''' Fields are assigned as they stand, with no validation, so _Device must not be Nothing.
    ''' </summary>
    Public Shared Function DevicetoV53(ByVal _Device As DataObjectSrcV41.CDevice) As DataObjectDestV53.CDevice
        Dim _Result As DataObjectDestV53.CDevice = New DataObjectDestV53.CDevice

        ' Deviceデータのコピー
        _Result.FWVersion = _Device.FWVersion
        _Result.HostAddress = _Device.HostAddress
        _Result.MacAddress = _Device.MacAddress
        _Result.ModelName = _Device.ModelName
        _Result.SysName = _Device.SysName
        _Result.SysObjectId = _Device.SysObjectId

        Return _Result
    End Function

    Public Shared Function DataDatatoV53(ByVal _DeviceData As DataObjectSrcV41.Device.CDeviceData _
                                        , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectDestV53.Device.CDeviceData
        Dim _Result As DataObjectDestV53.Device.CDeviceData = New DataObjectDestV53.Device.CDeviceData

        ' Addressデータのコピー
        _Result.Address = New DataObjectDestV53.Device.CAddress
        ' Address is created before this check, so the result always has an Address even when the
        ' source has none. Authentication below is instead left unset in that case.
        If Not _DeviceData.Address Is Nothing Then
            ' Abbr 単一項目のキーであるSeqNoの変換は411690で廃止になっているので不要になっている
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _Result.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                _Result.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                _Result.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' 認証情報のコピー
        If Not _DeviceData.Authentication Is Nothing Then
            _Result.Authentication = New DataObjectDestV53.Device.CAuthentication
            ' Passing Nothing makes ConvertItem create a fresh AuthSetting. The source AuthSetting
            ' itself is not checked for Nothing.
            _Result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' Only the user conversion receives the application options.
                _Result.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If

            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                _Result.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return _Result
    End Function

#End Region

End Class
End Namespace
