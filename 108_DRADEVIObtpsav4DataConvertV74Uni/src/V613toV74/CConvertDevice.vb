' Turns a V613 device's local data into its V74 form, and also copies device identity fields
' through a separate helper. DataDatatoV74 builds a new V74 CDeviceData and passes each
' sub-collection the source has to its matching converter: address abbreviations, groups and
' program keys, then authentication settings, users and tracks. AppOption and the monochrome flag
' go on to the user and track converters. The AppOption user-select flag decides how AuthSetting
' handles a 'UserSelect' track type.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V613toV74.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V613toV74.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device


Namespace V613toV74
    Public Class CConvertDevice

        Public Shared Function DevicetoV74(ByVal _Device As DataObjectV74.CDevice) As DataObjectV74.CDevice
            ' Only these six identity fields are carried into the new object; any other members
            ' keep whatever the constructor gives them.
            Dim temp As New DataObjectV74.CDevice
            With temp
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return temp
        End Function

        ''' <summary>
        ''' ローカルデータ変換処理
        ''' </summary>
        ''' <param name="_DeviceData">平文データの設定内容[Require]</param>
        ''' <param name="_AppOption">AppOptionの情報[Require]</param>
        ''' <param name="IsMonochrome">モノクロ機かどうか</param>
        ''' <returns>ローカルデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV613.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData

            Dim CDeviceDataV613 As New DataObjectV74.Device.CDeviceData
            ' The Address container is always created, even when the source has none, so callers
            ' can read Address without a null check; each sub-collection is filled only when the
            ' source has it.
            CDeviceDataV613.Address = New DataObjectV74.Device.CAddress
            'アドレス情報
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    CDeviceDataV613.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    CDeviceDataV613.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    CDeviceDataV613.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証情報
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication stays Nothing in the result when the source has none; when it
                ' exists, its AuthSetting is converted without a check, so it must be non-null.
                CDeviceDataV613.Authentication = New DataObjectV74.Device.CAuthentication

                'AuthSetting

                Dim convertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                CDeviceDataV613.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, convertUserSelect)

                'UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    CDeviceDataV613.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                'TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    CDeviceDataV613.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return CDeviceDataV613

        End Function

    End Class
End Namespace
