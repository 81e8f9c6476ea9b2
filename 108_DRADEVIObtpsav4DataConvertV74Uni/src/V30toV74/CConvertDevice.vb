' Builds V74 device objects from V30 ones. DevicetoV74 copies the device identity, and
' DataDatatoV74 assembles the device data from the address and authentication converters.
Namespace V30toV74
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only the six identity fields listed, and always into a new object.
        ''' </summary>
        Public Shared Function DevicetoV74(ByVal _Device As v3.DataObjectV30.CDevice) As DataObjectV74.CDevice
            Return New DataObjectV74.CDevice With {
                .FWVersion = _Device.FWVersion,
                .HostAddress = _Device.HostAddress,
                .MacAddress = _Device.MacAddress,
                .ModelName = _Device.ModelName,
                .SysName = _Device.SysName,
                .SysObjectId = _Device.SysObjectId
            }
        End Function


        ''' <summary>
        ''' V30からV74に変換を行うメソッド
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="oAppOption">アプリケーションオプション情報</param>
        ''' <param name="IsMonochrome">カラーシリーズか否か、デフォルト設定時に必要</param>
        ''' <returns>変換後データ</returns>
        Public Shared Function DataDatatoV74(ByVal source As v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV74.Device.CDeviceData
            ' Only Address and Authentication are filled here. Other parts of dest keep whatever
            ' the V74 constructors give them.
            Dim dest = New bt.psa.v4.DataObjectV74.Device.CDeviceData()
            ' Address is always created, even when the source has none, so dest.Address is never
            ' Nothing. Its AbbrCollection is set only when both the source Address and its
            ' AbbrCollection exist.
            dest.Address = New bt.psa.v4.DataObjectV74.Device.CAddress()
            If (source.Address Is Nothing = False AndAlso source.Address.AbbrCollection Is Nothing = False) Then
                dest.Address.AbbrCollection = bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            If (source.Authentication IsNot Nothing) Then
                dest.Authentication = New bt.psa.v4.DataObjectV74.Device.CAuthentication()
                ' AuthSetting is converted whenever Authentication exists, and IsMonochrome is
                ' used only for it. oAppOption is used only for the user collection.
                dest.Authentication.AuthSetting = bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                If (source.Authentication.UserCollection IsNot Nothing) Then
                    dest.Authentication.UserCollection = bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (source.Authentication.TrackCollection IsNot Nothing) Then
                    dest.Authentication.TrackCollection = bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function

    End Class
End Namespace
