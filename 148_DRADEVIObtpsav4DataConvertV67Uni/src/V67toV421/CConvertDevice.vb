' Builds the V421 device and device-data objects from their V67 counterparts. DeviceToV421 copies
' the identification fields. DataDataToV421 hands each address and authentication part to the
' matching converter class and assembles the results, passing the application options to the
' user-collection conversion and one of its flags to the auth-setting conversion.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV421.Admin

Namespace V67toV421
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only six identification values into a new V421 device, and no device data is
        ''' carried over here.
        ''' </summary>
        Public Shared Function DeviceToV421(_Device As DataObjectV67.CDevice) As DataObjectV421.CDevice
            Dim Device As New DataObjectV421.CDevice
            'device
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId
            Return Device
        End Function


        ''' <summary>
        ''' 機器固有のデータの変換
        ''' </summary>
        ''' <param name="_DeviceData">機器固有データ</param>
        ''' <param name="_AppOption">オプション情報</param>
        ''' <returns>変換された機器固有データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV421(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.CDeviceData
            Dim DeviceData As New DataObjectV421.Device.CDeviceData

            'Address
            DeviceData.Address = New DataObjectV421.Device.CAddress

            ' The V421 Address object is created even when the source has none. Callers therefore
            ' always get a non-Nothing Address, though its collections may still be Nothing.
            If _DeviceData.Address IsNot Nothing Then
                'AbbrCollection
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ' Abbreviations go through CreateCollection, which drops entries by send mode.
                    ' The group and program-key entries below are converted without any filtering.
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'GroupAbbrCollection
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'ProgramKeyCollection
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'User Auth
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication, unlike Address, is assigned only when the source has it.
                ' Otherwise this method leaves it untouched.
                DeviceData.Authentication = New DataObjectV421.Device.CAuthentication
                'AuthSetting 
                Dim IsNeedTrack As Boolean = False
                ' _AppOption is read only inside this branch, so it is used only when the source
                ' carries authentication data. Its BulkFunctionConvertUserSelect flag becomes the
                ' third argument of the auth-setting conversion.
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                'UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The user collection receives the whole options object, while the track
                    ' collection below is converted without it.
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                'TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return DeviceData
        End Function


    End Class
End Namespace
