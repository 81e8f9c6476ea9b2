' Turns a v4 device and its device data into v3 objects. Identity fields are copied directly, and
' the address book and authentication parts are passed to the per-area converters under
' UnityToUnity.V55toV31. Each source sub-collection is converted only when it is present, so a
' missing part leaves the matching v3 member as the new v3 object set it.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V55toV31
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies the six identity fields into a new v3 device; no other device member is carried
        ''' over.
        ''' </summary>
        Public Shared Function DeviceToV31(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
            Dim v3Device As New DRADEVIO.bt.psa.v3.DataObjectV31.CDevice()

            v3Device.FWVersion = _Device.FWVersion
            v3Device.HostAddress = _Device.HostAddress
            v3Device.MacAddress = _Device.MacAddress
            v3Device.ModelName = _Device.ModelName
            v3Device.SysName = _Device.SysName
            v3Device.SysObjectId = _Device.SysObjectId

            Return v3Device
        End Function

        Public Shared Function DataDataToV31(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData
            Dim v3DeviceData As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData
            v3DeviceData = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData()

            '连讯录取得
            v3DeviceData.Address = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.CAddress()

            ' The v3 Address object is created even when the source has no address, so the result
            ' always has a non-null Address, whose collections stay as its constructor left them.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    v3DeviceData.Address.AbbrCollection = DataConvertV55.UnityToUnity.V55toV31.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    v3DeviceData.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V55toV31.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    v3DeviceData.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V55toV31.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '认证
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has it. Inside this branch
                ' AuthSetting is read without a null check, and _AppOption must be non-null: its
                ' BulkFunctionConvertUserSelect flag is the third argument of the setting
                ' conversion, and the user conversion receives the whole option object.
                v3DeviceData.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.CAuthentication()
                '认证模式
                v3DeviceData.Authentication.AuthSetting = UnityToUnity.V55toV31.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    v3DeviceData.Authentication.UserCollection = UnityToUnity.V55toV31.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                '部门
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    v3DeviceData.Authentication.TrackCollection = UnityToUnity.V55toV31.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return v3DeviceData
        End Function
    End Class
End Namespace
