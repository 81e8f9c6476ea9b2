' Converts top-level V54 device objects into their V30 counterparts. DeviceToV30 copies the device
' identity fields. DataDataToV30 rebuilds the device data by passing each address and
' authentication collection to its own V54-to-V30 converter class and gathering the results in a
' new V30 object. The application option passed in decides how user-select tracking and user
' records are converted.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V54toV30
    Public Class CConvertDevice

        ''' <summary>CDeviceの変換メソッド</summary>
        ''' <param name="_Device">変換元データ</param>
        ''' <returns>変換後のデータ</returns>
        Shared Function DeviceToV30(ByVal _Device As v4.DataObjectV54.CDevice) As v3.DataObjectV30.CDevice
            ' Only these six identity fields are carried over. Every other member of the new V30
            ' device keeps the value its constructor gives it.
            Dim ret As New v3.DataObjectV30.CDevice
            ret.FWVersion = _Device.FWVersion
            ret.HostAddress = _Device.HostAddress
            ret.MacAddress = _Device.MacAddress
            ret.ModelName = _Device.ModelName
            ret.SysName = _Device.SysName
            ret.SysObjectId = _Device.SysObjectId
            Return ret
        End Function

        ''' <summary>CDeviceDataの変換メソッド</summary>
        ''' <param name="_DeviceData">変換元データ</param>
        ''' <returns>変換後のデータ</returns>
        Shared Function DataDataToV30(ByVal _DeviceData As v4.DataObjectV54.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV30.Device.CDeviceData
            Dim ret As New v3.DataObjectV30.Device.CDeviceData

            Try

                ' The address container is always created, even when the source has no address
                ' data. Any collection that is Nothing in the source stays at the default of the
                ' new CAddress.
                ret.Address = New v3.DataObjectV30.Device.CAddress
                If _DeviceData.Address IsNot Nothing Then
                    'Abbr
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        ret.Address.AbbrCollection = v4.DataConvertV54.UnityToUnity.V54toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    'GroupAbbr
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        ret.Address.GroupAbbrCollection = v4.DataConvertV54.UnityToUnity.V54toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    'ProgramKey
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        ret.Address.ProgramKeyCollection = v4.DataConvertV54.UnityToUnity.V54toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                If _DeviceData.Authentication IsNot Nothing Then
                    ' Authentication is created only when the source has it. The auth setting is
                    ' then converted without a Nothing check, so a source Authentication must
                    ' carry an AuthSetting, because ConvertItem reads its sections directly.
                    ret.Authentication = New v3.DataObjectV30.Device.CAuthentication
                    'ユーザー選択変換フラグ
                    Dim flg As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' Passing Nothing as dest makes ConvertItem build a new V30 setting. flg
                    ' decides whether a UserSelect track type becomes OnWithUserAuthentication
                    ' (True) or None (False).
                    ret.Authentication.AuthSetting = v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, flg)
                    '認証ユーザー情報
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        ' The whole application option goes to the user converter, and it is
                        ' already read just above. _AppOption must therefore not be Nothing
                        ' whenever the source has authentication data.
                        ret.Authentication.UserCollection = v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        ret.Authentication.TrackCollection = v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If

                Return ret

            Catch ex As Exception
                Throw
            End Try

            ' Not reached: the try block either returns ret or the exception is rethrown.
            Return ret
        End Function


    End Class
End Namespace
