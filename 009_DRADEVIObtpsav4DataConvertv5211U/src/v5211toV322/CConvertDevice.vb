' Converts a V5211 device and its device data into V322 objects and hands each part to the
' converters for that area in this namespace. DeviceToV322 copies the identity fields.
' DataDataToV322 builds a new address block, and an authentication block when the source has one,
' and passes address collections, auth settings, users and tracks to their own converters. The
' caller's application option decides how the auth setting converter maps the UserSelect track
' type, and it is also passed on to the user converter.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v5211toV322
    Public Class CConvertDevice
        ''' <summary>
        ''' デバイス情報を変換する
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV322(ByVal _Device As DataObjectV5211.CDevice) As DataObjectV322.CDevice
            ' A new V322 device is returned on each call. Only FWVersion, HostAddress, MacAddress,
            ' ModelName, SysName and SysObjectId are carried over.
            Dim mDestDevice As New DataObjectV322.CDevice
            mDestDevice.FWVersion = _Device.FWVersion
            mDestDevice.HostAddress = _Device.HostAddress
            mDestDevice.MacAddress = _Device.MacAddress
            mDestDevice.ModelName = _Device.ModelName
            mDestDevice.SysName = _Device.SysName
            mDestDevice.SysObjectId = _Device.SysObjectId

            Return mDestDevice
        End Function
        ''' <summary>
        ''' デバイスデータを変換する
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV5211.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV322.Device.CDeviceData
            Dim mDestDeviceData As New DataObjectV322.Device.CDeviceData

            ' Address is created even when the source has none, so the result always has an
            ' Address object. Each of its collections keeps its V322 constructor value unless the
            ' matching source collection is non-null.
            mDestDeviceData.Address = New DataObjectV322.Device.CAddress

            'DataObject Version 2.2.0.0 Start
            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then '単発宛先コレクション
                    mDestDeviceData.Address.AbbrCollection = DataConvertv5211.UnityToUnity.v5211toV322.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then 'グループアドレスコレクション
                    mDestDeviceData.Address.GroupAbbrCollection = DataConvertv5211.UnityToUnity.v5211toV322.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then 'プログラムキーコレクション
                    mDestDeviceData.Address.ProgramKeyCollection = DataConvertv5211.UnityToUnity.v5211toV322.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is set only when the source has one. Its AuthSetting is then
            ' converted without a null check, so the source AuthSetting must be present.
            If _DeviceData.Authentication IsNot Nothing Then

                mDestDeviceData.Authentication = New DataObjectV322.Device.CAuthentication

                Dim tAuthSetting As DataObjectV322.Device.UserAuth.CAuthSetting = Nothing
                ' When BulkFunctionConvertUserSelect is True, a source track type of UserSelect
                ' becomes OnWithUserAuthentication; otherwise it becomes None. _AppOption must not
                ' be Nothing here, and tAuthSetting starts as Nothing so that ConvertItem creates
                ' the target.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                mDestDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, tAuthSetting, _IsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    mDestDeviceData.Authentication.UserCollection = DataConvertv5211.UnityToUnity.v5211toV322.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    mDestDeviceData.Authentication.TrackCollection = DataConvertv5211.UnityToUnity.v5211toV322.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If
            'DataObject Version 2.2.0.0 End
            Return mDestDeviceData
        End Function
    End Class
End Namespace
