' Converts V34 device objects into newly created V53 objects. DevicetoV53 copies the device
' identity fields one to one. DataDatatoV53 builds the address book and user authentication
' sections, hands each nested setting or collection to its own converter, and skips any part the
' source lacks.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V34toV53.Address

Namespace V34toV53
    Public Class CConvertDevice
        ''' <summary>
        ''' Returns a new V53 device that holds the source's firmware version, host address, MAC
        ''' address, model name, system name and object ID; _Device itself is only read.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            Dim objDevice As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData,
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
            Dim Item As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            '------アドレス帳------------------------------------------------------------------'
            'アドレス帳の略称
            Item.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress()

            ' Address is created before this check, so the result always has an address section,
            ' even when source.Address is Nothing. Only the abbreviation collection is taken from
            ' the source, and only when it exists.
            If (Not (source.Address) Is Nothing) Then
                '' DataUnitのみ
                If (Not (source.Address.AbbrCollection) Is Nothing) Then
                    Item.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            '------ユーザー認証------------------------------------------------------------------'
            If (Not (source.Authentication) Is Nothing) Then   'ステータス・結果の取得に失敗している場合はnothing
                ' Authentication is created only when the source has it; otherwise the result's
                ' Authentication is left unassigned. AuthSetting is converted into a new object
                ' because Nothing is passed as its destination.
                Item.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication()
                ''DataUnitのみ
                Item.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                ''DataUnitのみ
                If (Not (source.Authentication.UserCollection) Is Nothing) Then
                    ' Of the three converters here, only the user collection converter receives
                    ' oAppOption.
                    Item.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (Not (source.Authentication.TrackCollection) Is Nothing) Then
                    Item.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return Item
        End Function

    End Class
End Namespace
