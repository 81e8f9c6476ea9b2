' Builds V322 device objects from their V74 counterparts. DeviceToV322 copies the identifying
' fields of a device. DataDataToV322 rebuilds the address-book and authentication data by handing
' each collection to the converter classes in the Address and UserAuth namespaces, and it skips
' any part whose source is Nothing. The application option object carries the user choices those
' converters need, such as how a user-selected tracking mode is resolved.
Imports System.Text

Namespace V74toV322

    Public Class CConvertDevice

        '***************************************************
        '   DeviceToV322
        '   CDeviceのCopyオブジェクト作成
        '***************************************************
        Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            ' Always returns a new object. Only the six fields below are copied; any other member
            ' of the V322 device is left unassigned here.
            Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            With obj
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return obj
        End Function

        '***************************************************
        '   DataDataToV322
        '   CDeviceDataのCopyオブジェクト作成
        '***************************************************
        Public Shared Function DataDataToV322(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            ' Address is created even when the source has none, so callers get an empty address
            ' container rather than Nothing. Authentication is set only when the source has one.
            ' Its AuthSetting is converted without a null check, with Nothing as the destination
            ' so a fresh setting is made, and with bIsNeedTrack deciding how a UserSelect tracking
            ' type is resolved.
            Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData

            '■ PluginのNo.1037のプロパティ(並び順変更)
            '  →保存時にGroupAbbrCollectionをProgramKeyCollectionより先に保存するため不要

            'Address
            obj.Address = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CAddress
            ' Each address collection is converted only when present, so a missing source
            ' collection leaves the matching V322 collection unassigned.
            If Not _DeviceData.Address Is Nothing Then

                'AbbrCollection
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    obj.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV322.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'GroupAbbrCollection
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    obj.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV322.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'ProgramKeyCollection
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    obj.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV322.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

                '■ PluginのNo.1037のプロパティ(並び順変更)
                '  →保存時にGroupAbbrCollectionをProgramKeyCollectionより先に保存するため不要

            End If

            'Authentication
            If Not _DeviceData.Authentication Is Nothing Then
                'Create Object
                obj.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CAuthentication
                'UI Option
                Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                'AuthSetting
                obj.Authentication.AuthSetting = _
                    DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV322.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)
                'User
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' Users, unlike tracks, are converted with the whole option object. Both
                    ' follow the rule that a missing collection is skipped.
                    obj.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV322.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'Track
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    obj.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV322.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

                '■ PluginのNo.2772のプロパティ(PublicUser)
                '  →初期状態では日付と時間が0になるため不要

            End If

            ' The returned object carries only address and authentication data; no other part of
            ' the source is copied.
            Return obj
        End Function

    End Class

End Namespace
