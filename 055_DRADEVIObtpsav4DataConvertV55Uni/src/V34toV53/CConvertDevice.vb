' Converts the V34 device objects into their V53 counterparts. DevicetoV53 copies six identity
' fields onto a new object. DataDatatoV53 builds the device data by handing the address
' abbreviation list and the authentication parts (settings, users, tracks) to the converters in
' the Address and UserAuth namespaces. Each method returns a newly created V53 object.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V34toV53.Address

Namespace V34toV53

    ''' <summary>
    ''' Deviceクラス（ユニティー本体）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Deviceクラス（ユニティー本体）
        ''' </summary>
        ''' <param name="_Device">Deviceクラス（ユニティー本体）</param>
        ''' <returns>Deviceクラス（ユニティー本体）</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

            ' No null check is made, so a Nothing source throws as soon as the first field is
            ' read.
            Dim Device As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId

            Return Device

        End Function

        ''' <summary>
        ''' DataDataクラス変換処理
        ''' </summary>
        ''' <param name="source">コピー元データ</param>
        ''' <returns>コピー先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            Dim DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            ' The V53 address object is always created, so callers get a non-null Address even
            ' when the source has none; only its abbreviation list is converted.
            DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Authentication stays Nothing on the result when the source has none.
            If Not source.Authentication Is Nothing Then

                DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication

                With DeviceData.Authentication
                    ' Nothing is passed as dest so ConvertItem allocates the V53 settings; the
                    ' source AuthSetting is read without a check and must be present.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    If Not source.Authentication.UserCollection Is Nothing Then
                        ' Only the user conversion receives the application options.
                        .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If
                    If Not source.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End With

            End If


            Return DeviceData

        End Function

    End Class

End Namespace
