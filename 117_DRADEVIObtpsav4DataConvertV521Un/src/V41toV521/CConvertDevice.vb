' Converts V41 device objects into V521 ones. DevicetoV521 copies the device identity fields.
' DataDatatoV521 builds new V521 device data by passing each address and authentication section to
' its own per-type converter and assembling the results. Source sections or collections that are
' Nothing are skipped rather than converted, so the matching V521 members keep their defaults.
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V41toV521

    ''' <summary>
    ''' コンポーネント「CondeverArgs」に対応する変換機能を提供する静的クラスです。
    ''' 機能リストして、
    ''' コンポーネント「V41-CDevice」→コンポーネント「V521-CDevice」
    ''' </summary>
    Public Class CConvertDevice


        ''' <summary>
        ''' Only these six identity fields are carried over. Every other member of the new V521
        ''' device keeps its constructor default.
        ''' </summary>
        Public Shared Function DevicetoV521(ByVal _Device As V41.CDevice) As V521.CDevice
            Dim _ConvertDevice As New V521.CDevice

            _ConvertDevice.FWVersion = _Device.FWVersion
            _ConvertDevice.HostAddress = _Device.HostAddress
            _ConvertDevice.MacAddress = _Device.MacAddress
            _ConvertDevice.ModelName = _Device.ModelName
            _ConvertDevice.SysName = _Device.SysName
            _ConvertDevice.SysObjectId = _Device.SysObjectId

            Return _ConvertDevice
        End Function
        ''' <summary>
        '''  V41.CDeviceData -> V521.CDeviceData変換する
        '''   データ無損失で変換する。
        ''' </summary>
        ''' <param name="_DeviceData">変換元</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        Public Shared Function DataDatatoV521(ByVal _DeviceData As V41.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V521.Device.CDeviceData

            Dim DeviceData As New V521.Device.CDeviceData
            'アドレス帳
            DeviceData.Address = New psa.v4.DataObjectV521.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then


                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' SPECIAL （グループ発信データ作成）
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                ' SPECIAL （Program短縮データ作成）
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has it. Otherwise the result's
                ' Authentication is left as the CDeviceData constructor set it.
                DeviceData.Authentication = New V521.Device.CAuthentication
                ' Nothing is passed as the ByRef destination, so ConvertItem allocates, fills and
                ' returns a fresh V521 setting.
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is forwarded only to the user conversion. None of the other
                    ' converters here receives it.
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If


                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then

                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return DeviceData

        End Function


    End Class

End Namespace
