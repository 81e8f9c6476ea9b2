' Turns a V66 device record into V51 objects through two separate calls. DeviceToV51 copies the
' device identity fields. DataDataToV51 converts the device data by delegating the address book
' and authentication parts to the per-type converters. Sections missing in the source are skipped,
' so their V51 parts keep whatever a newly constructed object holds.
Namespace V66toV51
    Public Class CConvertDevice
        ''' <summary>
        ''' Device部分をV51に変換する
        ''' </summary>
        ''' <param name="_Device">変換前オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV51(ByVal _Device As DataObjectV66.CDevice) As DataObjectV51.CDevice

            ' Only the six identity fields are copied; every other V51 device member keeps the
            ' value the constructor gives it.
            Dim ConvertDevice As New DataObjectV51.CDevice

            ConvertDevice.FWVersion = _Device.FWVersion
            ConvertDevice.HostAddress = _Device.HostAddress
            ConvertDevice.MacAddress = _Device.MacAddress
            ConvertDevice.ModelName = _Device.ModelName
            ConvertDevice.SysName = _Device.SysName
            ConvertDevice.SysObjectId = _Device.SysObjectId

            Return ConvertDevice

        End Function

        ''' <summary>
        ''' データ部分をV51に変換する
        ''' </summary>
        ''' <param name="_DeviceData">変換前オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV51(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV51.Device.CDeviceData

            ' _DeviceData must not be Nothing. _AppOption is read only inside the authentication
            ' branch, and IsMonochrome is passed only to the track conversion.
            Dim ConvertDeviceData As New DataObjectV51.Device.CDeviceData

            'アドレス帳を変換する
            ConvertDeviceData.Address = New DataObjectV51.Device.CAddress
            ' The address object is created even when the source has no address book, so the
            ' result always carries one. Any collection the source lacks is left as the new
            ' CAddress sets it.
            If _DeviceData.Address IsNot Nothing Then

                '宛先アドレス帳
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ConvertDeviceData.Address.AbbrCollection = v4.DataConvertV66.UnityToUnity.V66toV51.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'グループアドレス帳
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    ConvertDeviceData.Address.GroupAbbrCollection = v4.DataConvertV66.UnityToUnity.V66toV51.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'プログラムキー
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    ConvertDeviceData.Address.ProgramKeyCollection = v4.DataConvertV66.UnityToUnity.V66toV51.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '認証情報 変換処理
            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is created only when the source has one; otherwise the result
                ' keeps whatever the new CDeviceData holds for it.
                ConvertDeviceData.Authentication = New DataObjectV51.Device.CAuthentication

                ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem, where it decides
                ' whether a "UserSelect" track type becomes "OnWithUserAuthentication" or "None".
                ' Passing Nothing as dest makes that method create a new setting.
                Dim _AppOption_BulkFunctionConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ConvertDeviceData.Authentication.AuthSetting = v4.DataConvertV66.UnityToUnity.V66toV51.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption_BulkFunctionConvertUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ConvertDeviceData.Authentication.UserCollection = v4.DataConvertV66.UnityToUnity.V66toV51.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ConvertDeviceData.Authentication.TrackCollection = v4.DataConvertV66.UnityToUnity.V66toV51.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If

            Return ConvertDeviceData

        End Function

    End Class
End Namespace
