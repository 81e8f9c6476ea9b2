' Converts a V30 device record and its detailed device data into the V54 object model by building
' fresh V54 objects. Plain device fields are copied directly. Address abbreviations,
' authentication settings, users and tracks are handed to per-type converters, and the monochrome
' flag and application options go only to the converters that take them.
Imports DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V30toV54
    ''' <summary>
    '''デバイスオブジェクト
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' デバイス
        ''' </summary>
        Public Shared Function DevicetoV54(ByVal _Device As v3.DataObjectV30.CDevice) As DataObjectV54.CDevice
            ' The six identity fields are copied one to one with no transformation, so the V54
            ' device holds exactly the V30 values.
            Dim Retdata As New DataObjectV54.CDevice
            Retdata.FWVersion = _Device.FWVersion
            Retdata.HostAddress = _Device.HostAddress
            Retdata.MacAddress = _Device.MacAddress
            Retdata.ModelName = _Device.ModelName
            Retdata.SysName = _Device.SysName
            Retdata.SysObjectId = _Device.SysObjectId
            Return Retdata
        End Function
        ''' <summary>
        ''' デバイス情報
        ''' </summary>
        Public Shared Function DataDatatoV54(ByVal source As v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Device.CDeviceData
            Dim Retdata As New Device.CDeviceData
            ' The address container is created even when the source has no address, so callers can
            ' read Retdata.Address without a null check; only its abbreviation collection stays
            ' unset in that case.
            Retdata.Address = New Device.CAddress

            If (Not source.Address Is Nothing) AndAlso (Not source.Address.AbbrCollection Is Nothing) Then
                '省略Abbr
                Retdata.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            '情報
            If (Not source.Authentication Is Nothing) Then
                ' Authentication stays Nothing on the result when the source has none; otherwise a
                ' new container is filled part by part.
                Retdata.Authentication = New Device.CAuthentication
                'ユーザー認証
                Retdata.Authentication.AuthSetting = v4.DataConvertV54.UnityToUnity.V30toV54.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                If (Not source.Authentication.UserCollection Is Nothing) Then
                    'ユーザー
                    Retdata.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (Not source.Authentication.TrackCollection Is Nothing) Then
                    'トラック
                    Retdata.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return Retdata
        End Function
    End Class
End Namespace
