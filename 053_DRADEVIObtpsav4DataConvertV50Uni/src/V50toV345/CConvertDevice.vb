' Converts V50 device objects straight into V345 ones. DeviceToV345 copies the device's identity
' fields, and DataDataToV345 builds the address and authentication data by delegating each part to
' the V50toV345 converters.
Namespace V50toV345
    Public Class CConvertDevice
        '18.1.1～18.2.1のコンバートDeviceクラスを通さないコンバートクラス

        Public Shared Function DeviceToV345(ByVal _Device As DataObjectV50.CDevice) As DataObjectV345.CDevice
            ' Only these six identity values are carried over; the rest of the new device keeps
            ' the values its constructor gives.
            Dim Device As New DataObjectV345.CDevice
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId

            Return Device
        End Function


        Public Shared Function DataDataToV345(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV345.Device.CDeviceData
            Dim DeviceData As New DataObjectV345.Device.CDeviceData

            ' Address is always created, so the result has an address block even when the source
            ' has none. Each address collection is converted only when it is present.
            DeviceData.Address = New DataObjectV345.Device.CAddress
            If (_DeviceData.Address Is Nothing) = False Then
                If _DeviceData.Address.AbbrCollection Is Nothing = False Then _
                    DeviceData.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV345.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

                '20080104 Add
                If (_DeviceData.Address.GroupAbbrCollection Is Nothing) = False Then _
                    DeviceData.Address.GroupAbbrCollection = DataConvertV50.UnityToUnity.V50toV345.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

                '20080329 Add S
                If (_DeviceData.Address.ProgramKeyCollection Is Nothing) = False Then
                    DeviceData.Address.ProgramKeyCollection = DataConvertV50.UnityToUnity.V50toV345.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
                '20080329 Add E
            End If

            ' Authentication is created only when the source has one; otherwise it keeps whatever
            ' the new CDeviceData holds.
            If _DeviceData.Authentication Is Nothing = False Then
                DeviceData.Authentication = New DataObjectV345.Device.CAuthentication


                ' The bulk-conversion option decides how a "UserSelect" track type is mapped.
                ' Passing Nothing as dest makes ConvertItem create a fresh setting.
                Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' AuthSetting is converted without a Nothing check, so a source Authentication
                ' must carry one.
                DeviceData.Authentication.AuthSetting = DataConvertV50.UnityToUnity.V50toV345.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)
                If _DeviceData.Authentication.UserCollection Is Nothing = False Then _
                    DeviceData.Authentication.UserCollection = DataConvertV50.UnityToUnity.V50toV345.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)

                If _DeviceData.Authentication.TrackCollection Is Nothing = False Then _
                    DeviceData.Authentication.TrackCollection = DataConvertV50.UnityToUnity.V50toV345.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If


            Return DeviceData
        End Function
    End Class

End Namespace
