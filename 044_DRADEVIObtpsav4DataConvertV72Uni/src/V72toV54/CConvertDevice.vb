' Builds V54 device objects from V72 ones. DeviceToV54 copies the device identity fields.
' DataDataToV54 builds the function data by handing each address book and authentication part to
' its own converter, skipping any part the source lacks. It passes the application options through
' so the authentication converters can apply them.
Option Strict On
Option Explicit On
Namespace V72toV54
    Public Class CConvertDevice

        'デバイス情報の変換
        Public Shared Function DeviceToV54(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice

            Dim rtn As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice

            ' A new V54 device is always returned, with only these six fields copied. A Nothing
            ' argument would fail on the first read.
            rtn = New DRADEVIO.bt.psa.v4.DataObjectV54.CDevice

            rtn.FWVersion = _Device.FWVersion
            rtn.HostAddress = _Device.HostAddress
            rtn.MacAddress = _Device.MacAddress
            rtn.ModelName = _Device.ModelName
            rtn.SysName = _Device.SysName
            rtn.SysObjectId = _Device.SysObjectId

            Return rtn
        End Function

        '機能情報の変換
        Public Shared Function DataDataToV54(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV54.Device.CDeviceData

            Dim retDevice As DRADEVIO.bt.psa.v4.DataObjectV54.Device.CDeviceData
            retDevice = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CDeviceData


            '変換処理
            '_______________________________________________________________
            '■アドレス帳
            retDevice.Address = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CAddress

            ' The V54 Address object is created before this check, so the result always has one,
            ' even when the source has no address book. Each collection is converted only when
            ' present; otherwise it is left as the new object holds it.
            If _DeviceData.Address IsNot Nothing Then
                '短縮アドレス
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    retDevice.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'グループ短縮アドレス
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    retDevice.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'プログラム
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    retDevice.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '■認証
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is built only when the source has one; otherwise it is not
                ' assigned here.
                retDevice.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CAuthentication

                ' This option decides how a V72 "UserSelect" track type is resolved inside
                ' CAuthSetting.ConvertItem: True gives "OnWithUserAuthentication" and False gives
                ' "None".
                Dim ConvertTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as the destination, so ConvertItem creates a fresh setting.
                ' AuthSetting itself is read without a null check.
                retDevice.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, ConvertTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    retDevice.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    retDevice.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return retDevice
        End Function


    End Class
End Namespace
