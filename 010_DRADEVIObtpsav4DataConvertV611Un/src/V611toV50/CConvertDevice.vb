' Converts a V611 device and its device data into V50 objects. DeviceToV50 copies the device
' identity fields. DataDataToV50 builds the address book and user authentication sections by
' calling the converter class for each sub-collection, passing on the application options and the
' monochrome flag to the converters that take them. Sub-collections and the authentication section
' are converted only when their source parts are present.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV50.Address

Namespace V611toV50
    ''' <summary>
    ''' 7.1.10.000以降に利用
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Returns a new V50 device holding the six identity values from _Device, which must not be
        ''' Nothing; no other device state is carried over.
        ''' </summary>
        Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            Dim oDevice As New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice
        End Function

        Public Shared Function DataDataToV50(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            Dim oData As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData

            '***************************************************************
            ' アドレス
            '***************************************************************
            oData.Address = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CAddress

            ' The V50 Address object above is created even when the source has no address data.
            ' The result therefore always has a non-null Address, whose collections keep their
            ' defaults unless the matching source collection exists.
            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    oData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV50.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV50.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV50.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '***************************************************************
            ' ユーザー認証
            '***************************************************************
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has it; otherwise
                ' oData.Authentication keeps whatever a new CDeviceData holds by default.
                oData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.CAuthentication

                ' This option goes to CAuthSetting.ConvertItem as IsNeedTrack and decides whether
                ' a UserSelect track type becomes OnWithUserAuthentication or None. AuthSetting
                ' itself is converted without a null check into a new object, since Nothing is
                ' passed as dest.
                Dim bUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                '認証設定
                oData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV50.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bUserSelect)

                'ユーザー
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users and tracks both receive the full application options, and tracks also
                    ' receive IsMonochrome; each collection is skipped when its source is Nothing.
                    oData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV50.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'トラック
                'fw 7.1.10.000以降はUserSelectの値が存在しないため、ファイルの仕様に変更する
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV50.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If

            Return oData
        End Function

    End Class
End Namespace
