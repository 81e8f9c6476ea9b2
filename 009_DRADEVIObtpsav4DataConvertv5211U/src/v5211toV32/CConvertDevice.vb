' Builds v3.2 device objects from v5211 ones. DeviceToV32 copies only the identifying fields.
' DataDataToV32 converts the address and authentication data by handing each sub-collection or
' setting to the matching converter in this namespace, and skips any part that is Nothing in the
' source. The application option passed in decides how a "UserSelect" track mode is mapped, and it
' is also forwarded to the user collection converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Authentication
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace v5211toV32
    Public Class CConvertDevice
        Public Shared Function DeviceToV32(ByVal _Device As v4.DataObjectV5211.CDevice) As v3.DataObjectV32.CDevice
            ' Only the six identity fields below are copied; every other member of the new device
            ' keeps its constructor default.
            Dim DeviceV32 As New v3.DataObjectV32.CDevice

            DeviceV32.FWVersion = _Device.FWVersion
            DeviceV32.HostAddress = _Device.HostAddress
            DeviceV32.MacAddress = _Device.MacAddress
            DeviceV32.ModelName = _Device.ModelName
            DeviceV32.SysName = _Device.SysName
            DeviceV32.SysObjectId = _Device.SysObjectId

            Return DeviceV32
        End Function
        Public Shared Function DataDataToV32(ByVal _DeviceData As v4.DataObjectV5211.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV32.Device.CDeviceData
            'UnityToUnity class
            Dim DeviceDataV32 As New v3.DataObjectV32.Device.CDeviceData()

            'Address
            DeviceDataV32.Address = New v3.DataObjectV32.Device.CAddress()

            ' An Address object is always created above, even when the source has none. Each
            ' collection is converted only when present; otherwise the destination keeps whatever
            ' a new CAddress starts with.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DeviceDataV32.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DeviceDataV32.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DeviceDataV32.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If Not _DeviceData.Authentication Is Nothing Then
                ' When the source has no Authentication, the destination's Authentication is not
                ' assigned anywhere in this method.
                DeviceDataV32.Authentication = New v3.DataObjectV32.Device.CAuthentication

                ' BulkFunctionConvertUserSelect decides whether a "UserSelect" track type becomes
                ' "OnWithUserAuthentication" or "None" in CAuthSetting.ConvertItem. _AppOption
                ' must therefore be non-null whenever Authentication is present.
                Dim IsTrackUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as the ByRef dest makes ConvertItem create a new setting, which
                ' is taken from the return value. Unlike the collections, AuthSetting is not
                ' checked for Nothing, and ConvertItem reads its members directly, so it must be
                ' non-null.
                DeviceDataV32.Authentication.AuthSetting = v4.DataConvertv5211.UnityToUnity.v5211toV32.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsTrackUserSelect)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    DeviceDataV32.Authentication.UserCollection = v4.DataConvertv5211.UnityToUnity.v5211toV32.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    DeviceDataV32.Authentication.TrackCollection = v4.DataConvertv5211.UnityToUnity.v5211toV32.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return DeviceDataV32
        End Function
    End Class
End Namespace
