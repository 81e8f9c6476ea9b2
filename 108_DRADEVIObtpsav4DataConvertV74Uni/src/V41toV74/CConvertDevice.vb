' Turns V41 device objects into V74 ones. DevicetoV74 copies the identifying fields of a device.
' DataDatatoV74 builds the V74 device data section by section, passing the address book and
' user-authentication parts to the matching V41toV74 converter classes, among them
' CAuthSetting.ConvertItem. Each call returns a newly created V74 object.
Namespace V41toV74

    Public Class CConvertDevice

        ''' <summary>
        ''' Only the six identifying fields are carried over; every other member of the new V74
        ''' device keeps whatever its constructor sets.
        ''' </summary>
        Public Shared Function DevicetoV74(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice
            Dim objDeviceV74 As New DRADEVIO.bt.psa.v4.DataObjectV74.CDevice

            'V2保存項目のコピー
            objDeviceV74.FWVersion = _Device.FWVersion
            objDeviceV74.HostAddress = _Device.HostAddress
            objDeviceV74.MacAddress = _Device.MacAddress
            objDeviceV74.ModelName = _Device.ModelName
            objDeviceV74.SysName = _Device.SysName
            objDeviceV74.SysObjectId = _Device.SysObjectId

            Return (objDeviceV74)
        End Function

        Public Shared Function DataDatatoV74(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData
            Dim objDeviceDataV74 As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData

            '■アドレス帳
            objDeviceDataV74.Address = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CAddress
            ' The V74 address book is always created, even when the V41 data has none. Each
            ' collection is converted only when the source collection exists, so a missing one
            ' stays as the new CAddress leaves it.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objDeviceDataV74.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V41toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objDeviceDataV74.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V41toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objDeviceDataV74.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V41toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '■ユーザー認証
            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is assigned only when the source has it; with no source
                ' authentication, the V74 member is not touched here.
                objDeviceDataV74.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CAuthentication

                ' AuthSetting is converted without a null check, and ConvertItem reads its members
                ' directly, so a V41 Authentication must carry an AuthSetting. Nothing is passed
                ' as the ByRef dest, so a fresh V74 object comes back through the return value.
                With objDeviceDataV74.Authentication

                    'ユーザー認証制御に関する設定
                    .AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V41toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                    'ユーザーコレクション
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        ' oAppOption is used only here, when converting the user collection.
                        .UserCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V41toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                    End If
                    'トラックコレクション
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V41toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If

                End With

            End If

            Return (objDeviceDataV74)
        End Function
    End Class

End Namespace
