' Converts V34 device objects into newly built V53 objects for the V34-to-V53 step. DevicetoV53
' copies the identifying device fields one to one. DataDatatoV53 always builds a new address part
' and, when present, an authentication part, handing each sub-object to the converter class named
' after that part. The authentication settings, users and track data are converted separately, and
' only the user conversion receives the application options.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53
    ''' <summary>
    ''' 機器情報データをバージョン変換する為のクラス
    ''' V34->V53
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' 機器情報データを変換する(V34->V53)
        ''' </summary>
        ''' <param name="_Device">変換元（旧バージョン）</param>
        ''' <returns>変換先（最新バージョン）</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As V34.CDevice) As V53.CDevice
            ' A fresh V53 object is filled field by field; _Device must not be Nothing, since
            ' every following line reads from it.
            Dim Device As New V53.CDevice

            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId
            Return Device
        End Function

        ''' <summary>
        ''' CDeviceDataオブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(V34)</param>
        ''' <param name="oAppOption">AppOptionオブジェクト(V2)</param>
        ''' <returns>変換後オブジェクト(V53)</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As V34.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption) As V53.Device.CDeviceData
            Dim _data As New V53.Device.CDeviceData()

            'アドレス
            _data.Address = New V53.Device.CAddress()
            ' Address is always created, but its AbbrCollection is only converted when both the
            ' source address and its collection exist; otherwise it keeps whatever a new V53
            ' CAddress starts with.
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                _data.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '認証
            If source.Authentication IsNot Nothing Then
                ' When the source has no Authentication, the result's Authentication is never
                ' assigned here. AuthSetting is passed with a Nothing destination, so
                ' CAuthSetting.ConvertItem builds a new one; that converter reads its sections
                ' without checks, so source.Authentication.AuthSetting must be filled in.
                _data.Authentication = New V53.Device.CAuthentication
                _data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is forwarded only to the user conversion; the other parts do not
                    ' take it.
                    _data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                'より古いバージョンのデータが入っていたときのことを考慮
                If source.Authentication.TrackCollection IsNot Nothing Then
                    _data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            ' The returned object is new and shares no container objects created here with the
            ' source.
            Return _data
        End Function

    End Class
End Namespace
