' Builds V34 device objects from their V53 counterparts. DeviceToV34 copies the device identity
' fields one to one. DataDataToV34 assembles the address and authentication parts and hands each
' sub-collection to the converters in the Address and UserAuth namespaces. The application option
' given to DataDataToV34 is passed on to the user converter. Its BulkFunctionConvertUserSelect
' setting also decides how a "UserSelect" track type is rewritten.
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV34.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV34.UserAuth
Namespace V53toV34
    Public Class CConvertDevice
        Public Shared Function DeviceToV34(ByVal _Device As DataObjectV53.CDevice) As DataObjectV34.CDevice
            ' Only the six identity fields below are carried over; nothing else from the source
            ' device reaches the result.
            Dim _Dest As New DataObjectV34.CDevice

            _Dest.FWVersion = _Device.FWVersion
            _Dest.HostAddress = _Device.HostAddress
            _Dest.MacAddress = _Device.MacAddress
            _Dest.ModelName = _Device.ModelName
            _Dest.SysName = _Device.SysName
            _Dest.SysObjectId = _Device.SysObjectId

            Return _Dest
        End Function

        Public Shared Function DataDataToV34(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV34.Device.CDeviceData
            Dim _Dest As New DataObjectV34.Device.CDeviceData

            ' Address is created unconditionally, so the result always has one even when the
            ' source has none. Each of its collections stays unassigned unless the matching source
            ' collection exists.
            _Dest.Address = New DataObjectV34.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _Dest.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _Dest.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _Dest.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is built only when the source has it. Its AuthSetting is passed on
            ' without a null check, so a source Authentication must carry one.
            If _DeviceData.Authentication IsNot Nothing Then
                _Dest.Authentication = New DataObjectV34.Device.CAuthentication

                ' True turns a source track type of "UserSelect" into "OnWithUserAuthentication"
                ' inside CAuthSetting.ConvertItem, and False turns it into "None".
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                '認証方式
                _Dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                'ユーザー
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _Dest.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'トラック
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _Dest.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return _Dest
        End Function

    End Class
End Namespace
