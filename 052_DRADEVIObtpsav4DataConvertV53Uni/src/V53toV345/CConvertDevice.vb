' Builds V345 device objects from their V53 counterparts. DeviceToV345 copies only the device
' identification fields into a new V345 CDevice. DataDataToV345 always creates the V345 address
' container and fills each address collection that exists in the source through the Address
' converters. It creates the authentication part only when the source has one, converting the auth
' setting, users and tracks through the UserAuth converters. The Nothing checks here mean those
' collection converters are never handed a null collection.
Imports System.Text

Namespace V53toV345
    Public Class CConvertDevice
        Public Shared Function DeviceToV345(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice


            ' Any member of the V345 device not assigned below keeps the value the constructor
            ' gave it.
            Dim _Dest As New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice

            _Dest.FWVersion = _Device.FWVersion
            _Dest.HostAddress = _Device.HostAddress
            _Dest.MacAddress = _Device.MacAddress
            _Dest.ModelName = _Device.ModelName
            _Dest.SysName = _Device.SysName
            _Dest.SysObjectId = _Device.SysObjectId

            Return _Dest
        End Function

        Public Shared Function DataDataToV345( _
                   ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData _
                   , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                   ) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData

            Dim _Dest As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData
            Dim IsNeedConvertUserAndTrackInfo As Boolean

            ' Address is created even when the source has none, so the result always carries a
            ' non-null Address; a collection whose source is missing stays as the constructor left
            ' it.
            _Dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                'アドレス帳情報を変換
                With _DeviceData.Address
                    If Not .AbbrCollection Is Nothing Then
                        _Dest.Address.AbbrCollection = _
                             DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV345.Address.CAbbr.CreateCollection(.AbbrCollection)
                    End If
                    If Not .GroupAbbrCollection Is Nothing Then
                        _Dest.Address.GroupAbbrCollection = _
                             DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV345.Address.CGroupAbbr.Convert(.GroupAbbrCollection)
                    End If
                    If Not .ProgramKeyCollection Is Nothing Then
                        _Dest.Address.ProgramKeyCollection = _
                             DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV345.Address.CProgramKey.Convert(.ProgramKeyCollection)
                    End If
                End With
            End If


            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is created only inside this branch, so with no source
                ' authentication the destination keeps its constructor value; from here on
                ' _AppOption must be non-null because its user-select flag is read.
                _Dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.CAuthentication

                '>>>2009/04/09 ADD-START コンバート先がユーザ選択かどうか
                IsNeedConvertUserAndTrackInfo = _AppOption.BulkFunctionConvertUserSelect
                '<<<2009/04/09 ADD-END
                _Dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedConvertUserAndTrackInfo)

                'ユーザ情報
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' CUser receives the whole _AppOption, while the track conversion below takes
                    ' only the collection.
                    _Dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'トラック情報
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' CTrack.CreateCollection converts each track entry into a new V345 object, so
                    ' nothing from an earlier destination is reused.
                    _Dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _Dest

        End Function

    End Class
End Namespace
