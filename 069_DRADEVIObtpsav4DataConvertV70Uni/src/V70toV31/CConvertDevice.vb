' Provides the entry points that turn a V70 device and its device data into V31 objects.
' DeviceToV31 copies only the identifying fields. DataDataToV31 builds the address and
' authentication parts by calling the per-area converters in the Address and UserAuth namespaces.
' The application option decides whether a user-selectable track type becomes on or off, and it is
' also passed to the user collection converter.
Namespace V70toV31
Public Class CConvertDevice

    '*****************************************************************************************************
    '機能：デバイス情報のデータをすべてバージョン３．３１に変換して返却する
    '
    '引数：(I)_Device：Serviceのデバイス情報
    '
    '戻値：デバイス情報（Ｖ３．３１）
    '*****************************************************************************************************
    Public Shared Function DeviceToV31(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV70.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice

        ' Only the firmware version, host and MAC address, model name and system identifiers are
        ' carried over. The rest of the V31 device keeps its constructor values.
        Dim result As New DRADEVIO.bt.psa.v3.DataObjectV31.CDevice()

        result.FWVersion = _Device.FWVersion
        result.HostAddress = _Device.HostAddress
        result.MacAddress = _Device.MacAddress
        result.ModelName = _Device.ModelName
        result.SysName = _Device.SysName
        result.SysObjectId = _Device.SysObjectId

        Return result

    End Function

    '*****************************************************************************************************
    '機能：デバイスデータのデータをすべてバージョン３．３１に変換して返却する
    '
    '引数：(I)_DeviceData：Serviceのデバイスデータ情報
    '      (I)_AppOption  ：App.Optionの情報
    '
    '戻値：デバイスデータ情報（Ｖ３．３１）
    '*****************************************************************************************************
    Public Shared Function DataDataToV31(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData

        Dim result As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData()
        Dim BulkFunction As Boolean
        ' V4.0.2対応
        result.Address = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.CAddress()
        ' Each collection is converted only when it is present. A missing one leaves the V31
        ' property as the new CAddress set it.
        If Not _DeviceData.Address Is Nothing Then

            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                result.Address.AbbrCollection =
                    V70toV31.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                result.Address.GroupAbbrCollection =
                    V70toV31.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                result.Address.ProgramKeyCollection =
                    V70toV31.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Authentication is created only when the source has it. Otherwise result.Authentication
        ' keeps whatever the new CDeviceData gave it.
        If Not _DeviceData.Authentication Is Nothing Then

            result.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.CAuthentication()

            BulkFunction = _AppOption.BulkFunctionConvertUserSelect

            ' AuthSetting is converted without a null check, so a source Authentication is
            ' expected to carry one. Nothing is passed as dest, so a fresh V31 setting is built.
            result.Authentication.AuthSetting =
                V70toV31.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, BulkFunction)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                result.Authentication.UserCollection =
                    V70toV31.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                result.Authentication.TrackCollection =
                    V70toV31.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If

        Return result

    End Function
End Class
End Namespace
