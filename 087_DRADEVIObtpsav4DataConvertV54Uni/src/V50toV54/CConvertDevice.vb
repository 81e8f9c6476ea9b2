' Turns V50 device objects into their V54 counterparts. DevicetoV54 copies a device's identity
' fields. DataDatatoV54 assembles the device data by calling the per-area converters for addresses
' and for user authentication, giving each converter only the part it needs. The app options and
' monochrome flag are passed on only to the user and track converters that take them.
Namespace V50toV54

    Public Class CConvertDevice

        Public Shared Function DevicetoV54(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice
            ' Only these six identity values are carried across; anything else on the V54 device
            ' is left as newly constructed.
            Dim oDataObject As New DRADEVIO.bt.psa.v4.DataObjectV54.CDevice
            oDataObject.FWVersion = _Device.FWVersion
            oDataObject.HostAddress = _Device.HostAddress
            oDataObject.MacAddress = _Device.MacAddress
            oDataObject.ModelName = _Device.ModelName
            oDataObject.SysName = _Device.SysName
            oDataObject.SysObjectId = _Device.SysObjectId

            Return oDataObject
        End Function

        ''' <summary>
        ''' 旧データから新データへ変換を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV54(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.CDeviceData
            Dim oDataObject As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CDeviceData
            ' An Address container is always created, even when the source has none, so the result
            ' always has a non-null Address. Its collections are set only for source collections
            ' that exist.
            oDataObject.Address = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CAddress

            ' *************************************
            ' Address
            ' *************************************
            If _DeviceData.Address IsNot Nothing Then
                '①アドレスデータコレクションを生成
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    oDataObject.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V50toV54.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                '②アドレスグループデータコレクションを生成
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oDataObject.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V50toV54.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                '③プログラムキーコレクションを生成
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oDataObject.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V50toV54.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' *************************************
            ' Authentication
            ' *************************************
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication is created only when the source has it; otherwise
                ' it is left as the new CDeviceData sets it.
                oDataObject.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CAuthentication
                '①認証設定のデータをコピー
                oDataObject.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                '②ユーザーデータコレクションを生成
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' User conversion receives the app options and the monochrome flag, and track
                    ' conversion receives the monochrome flag. Their results can therefore depend
                    ' on these caller settings as well as on the source data.
                    oDataObject.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If


                '③部門管理IDコレクションを生成
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oDataObject.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return oDataObject

        End Function

    End Class
End Namespace
