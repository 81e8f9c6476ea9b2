' Converts V30 device objects into their V53 counterparts. DevicetoV53 copies the device identity
' fields. DataDatatoV53 builds the V53 device data and hands the address abbreviations, the
' authentication setting, the users and the tracks to the matching V30toV53 converter classes.
' Each call returns a newly created V53 object.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports Common = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports Common2 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V30toV53
    ''' <summary>
    ''' Device情報をV53に変換するクラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' メーカーの管理している基本情報をV53に変換する
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        Public Shared Function DevicetoV53(ByVal _Device As v3.DataObjectV30.CDevice) As v4.DataObjectV53.CDevice
            ' Always a new object; the six identity fields below are copied across as they are,
            ' with no conversion.
            Dim dvDevice As New v4.DataObjectV53.CDevice()

            'オプション情報で確認するためコピーしておく
            With dvDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return dvDevice
        End Function

        ''' <summary>
        ''' DeviceData情報をV53に変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData
            ' source must not be Nothing, because its Address and Authentication members are read
            ' directly.
            Dim dvDeviceData As New v4.DataObjectV53.Device.CDeviceData()

            With dvDeviceData

                ' Address is created even when the source has none, so the result always carries
                ' an Address object; AbbrCollection stays unset unless both the source Address and
                ' its collection exist.
                .Address = New v4.DataObjectV53.Device.CAddress()
                If (source.Address IsNot Nothing AndAlso _
                    source.Address.AbbrCollection IsNot Nothing) Then

                    .Address.AbbrCollection = v4.DataConvertV67.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

                If (source.Authentication IsNot Nothing) Then

                    ' Authentication, and everything under it, is only built when the source has
                    ' one. The AuthSetting below is passed Nothing as dest, so
                    ' CAuthSetting.ConvertItem creates a fresh one, and IsMonochrome is forwarded
                    ' only to that call.
                    .Authentication = New v4.DataObjectV53.Device.CAuthentication()

                    '常に最新バージョンを取り扱う
                    .Authentication.AuthSetting = v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)


                    ' Users are converted with the application options and tracks without them;
                    ' either collection is skipped when the source collection is Nothing.
                    If (source.Authentication.UserCollection IsNot Nothing) Then
                        .Authentication.UserCollection = v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If

                    If (source.Authentication.TrackCollection IsNot Nothing) Then
                        .Authentication.TrackCollection = v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If

                End If

            End With

            Return dvDeviceData
        End Function

    End Class

End Namespace
