' Converts device records from the V74 data model into the V30 model. DeviceToV30 copies six
' identifying fields into a new V30 device. DataDataToV30 builds the V30 device data by calling
' the address and user-authentication converters of the V74toV30 namespaces for each source
' section that is present. The application options are used only in the authentication branch,
' where they decide how a user-selected track type is resolved and are passed whole to the user
' converter.
Namespace V74toV30

    Public Class CConvertDevice
        Public Shared Function DeviceToV30(ByVal _Device As DataObjectV74.CDevice) As bt.psa.v3.DataObjectV30.CDevice
            Return New bt.psa.v3.DataObjectV30.CDevice With {.FWVersion = _Device.FWVersion, _
                                                     .HostAddress = _Device.HostAddress, _
                                                     .MacAddress = _Device.MacAddress, _
                                                     .ModelName = _Device.ModelName, _
                                                     .SysName = _Device.SysName, _
                                                     .SysObjectId = _Device.SysObjectId}
        End Function

        Public Shared Function DataDataToV30(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v3.DataObjectV30.Device.CDeviceData
            Dim DevDataV30 As New bt.psa.v3.DataObjectV30.Device.CDeviceData
            Try
                ' The address object is created even when the source has none, so callers always
                ' get a non-Nothing Address; its collections stay unset unless the matching source
                ' collection exists.
                DevDataV30.Address = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAddress
                If _DeviceData.Address IsNot Nothing Then
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        ' Abbreviation, group and program-key collections are checked and
                        ' converted separately, so a missing collection does not stop the others
                        ' from converting.
                        DevDataV30.Address.AbbrCollection = DataConvertV74.UnityToUnity.V74toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        DevDataV30.Address.GroupAbbrCollection = DataConvertV74.UnityToUnity.V74toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        DevDataV30.Address.ProgramKeyCollection = DataConvertV74.UnityToUnity.V74toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                If _DeviceData.Authentication IsNot Nothing Then
                    ' Passing Nothing as the destination below makes ConvertItem create a fresh
                    ' V30 setting. BulkFunctionConvertUserSelect becomes its IsNeedTrack flag,
                    ' which turns a UserSelect track type into OnWithUserAuthentication when True
                    ' and into None when False.
                    DevDataV30.Authentication = New v3.DataObjectV30.Device.CAuthentication
                    '認証設定
                    DevDataV30.Authentication.AuthSetting = DataConvertV74.UnityToUnity.V74toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)
                    '認証ユーザー
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        DevDataV30.Authentication.UserCollection = DataConvertV74.UnityToUnity.V74toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    'ICカード
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        DevDataV30.Authentication.TrackCollection = DataConvertV74.UnityToUnity.V74toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If
                Return DevDataV30
            Catch ex As Exception
                ' Any failure, including a Nothing _AppOption, is passed on to the caller, so no
                ' partly converted object is returned.
                Throw
            End Try
        End Function

    End Class


End Namespace
