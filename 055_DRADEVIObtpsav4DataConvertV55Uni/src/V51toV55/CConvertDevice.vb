' Converts V51 device records into new V55 objects. DevicetoV55 copies the device identity fields.
' DataDatatoV55 rebuilds address book and user authentication data by passing each collection to
' the converters in the Address and UserAuth namespaces. Both methods always return a freshly
' created object.
Namespace V51toV55
    Public Class CConvertDevice


        ''' <summary>
        ''' Only these six fields are set on the new object; any other field keeps its constructor
        ''' default.
        ''' </summary>
        Public Shared Function DevicetoV55(ByVal _Device As DataObjectV51.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice
            Dim tmpDevice As New DRADEVIO.bt.psa.v4.DataObjectV55.CDevice
            With tmpDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return tmpDevice
        End Function

        Public Shared Function DataDatatoV55(ByVal _DeviceData As DataObjectV51.Device.CDeviceData _
                                       , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                       , ByVal IsMonochrome As Boolean) _
                                           As DataObjectV55.Device.CDeviceData
            Dim oDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData


            '■アドレス帳の情報操作
            oDeviceData.Address = New DataObjectV55.Device.CAddress
            ' Address was created just above even when the source has none, so the result never
            ' carries a Nothing address. Each collection stays unset unless its source collection
            ' exists.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '■認証情報操作
            '■ユーザー認証
            '認証情報
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is only built when the source has one; otherwise it keeps
                ' whatever the new CDeviceData holds.
                oDeviceData.Authentication = New DataObjectV55.Device.CAuthentication

                ' Passing Nothing as dest makes ConvertItem create a fresh V55 setting rather than
                ' fill an existing one.
                oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem( _
                            _DeviceData.Authentication.AuthSetting, Nothing)

                'ユーザーリスト
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption and IsMonochrome are only forwarded to the user and track
                    ' converters; this method does not read them itself.
                    oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection( _
                                _DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If

                '認証カード
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If


            Return oDeviceData

        End Function

    End Class
End Namespace
