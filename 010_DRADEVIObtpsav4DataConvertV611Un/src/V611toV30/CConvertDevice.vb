' Entry points for turning V611 device objects into their V30 counterparts. DeviceToV30 copies the
' device identity fields. DataDataToV30 builds a new V30 device data object and delegates the
' address book and authentication parts to the converters in the Address and UserAuth namespaces,
' passing the application options where they steer the conversion.
Imports System.Text

Namespace V611toV30
Public Class CConvertDevice

    ''' <summary>
    ''' V611のCDeviceからV30のCDeviceへ変換する
    ''' </summary>
    ''' <param name="_Device">V611のCDevice</param>
    ''' <returns>V30のCDevice</returns>
    Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
        ' Only these six identity fields are copied; the other V30 CDevice members are left as the
        ' new object holds them.
        Dim Device As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

        Device.FWVersion = _Device.FWVersion    ' ファームウェアバージョン
        Device.HostAddress = _Device.HostAddress   ' 装置のHostアドレス
        Device.MacAddress = _Device.MacAddress    ' 装置のMACアドレス
        Device.ModelName = _Device.ModelName     ' 装置のモデル名
        Device.SysName = _Device.SysName       ' 装置のシステム名
        Device.SysObjectId = _Device.SysObjectId  ' 装置のSysObjectId

        Return Device
    End Function

    ''' <summary>
    ''' V611のCDeviceDataからV30のCDeviceDataへ変換する
    ''' </summary>
    Public Shared Function DataDataToV30(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData, _
                                         ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        ' The V30 Address object is created even when the source has none, while Authentication is
        ' set only when the source has one. Each collection is converted only if present;
        ' otherwise the new object's own value is kept.
        Dim DeviceData As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

        ' Any exception is passed on to the caller, so a partly built DeviceData is never
        ' returned. For example, a Nothing _DeviceData ends the conversion with an
        ' exception.
        Try
            ' アドレス帳情報
            DeviceData.Address = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then

                ' アドレス帳
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' グループアドレス帳
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                ' プログラムキー
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' 認証情報
            If _DeviceData.Authentication IsNot Nothing Then
                DeviceData.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAuthentication
                ' Nothing is passed as the destination, so ConvertItem creates a new setting.
                ' BulkFunctionConvertUserSelect becomes its IsNeedTrack argument, which resolves a
                ' "UserSelect" track type. _AppOption is dereferenced here, so it must be
                ' non-Nothing whenever authentication data exists.
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)

                ' ユーザーリスト
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                ' 部門管理リスト
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return DeviceData
        Catch ex As Exception
            ' Throw without an operand rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Function

End Class
End Namespace
