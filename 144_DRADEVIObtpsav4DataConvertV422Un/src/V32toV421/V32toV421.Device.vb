' Converts top-level v32 device objects into v421 ones. DeviceToV421 copies six identity fields
' into a new CDevice. DataDataToV421 builds a new CDeviceData: it always creates Address but
' creates Authentication only when the source has one. It delegates the address and authentication
' collections and settings to the Address.CAbbr, UserAuth.CAuthSetting, UserAuth.CUser and
' UserAuth.CTrack converters.
Imports v4 = DRADEVIO.bt.psa.v4
Imports v3 = DRADEVIO.bt.psa.v3
Imports v421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V32toV421

    ''' <summary>
    ''' [DataObjectV32] -> [DataObjectV421]へのコンバート
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>CDeviceのコンバート</summary>
        ''' <param name="_Device">[DataObjectV32]CDeviceオブジェクト</param>
        ''' <returns>[DataObjectV421]CDeviceオブジェクト</returns>
        Public Shared Function DeviceToV421(ByVal _Device As v3.DataObjectV32.CDevice _
                                         ) As v421.CDevice


            ' A new v421 device is built on every call, and the source must not be Nothing because
            ' its fields are read directly.
            Dim _device421 As New v421.CDevice


            With _device421
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _device421

        End Function

#Region "Device"

        ''' <summary>CDeviceDataのコンバート</summary>
        ''' <param name="source">[DataObjectV32.DeviceData]CDeviceDataオブジェクト</param>
        ''' <returns>[DataObjectV421]CDeviceDataオブジェクト</returns>
        ''' <remarks>
        ''' Adminオブジェクトを使用していない場合に生成すると不正なオブジェクトができる。
        ''' フラグで削除等ができないため、ここでは必要なオブジェクト以外生成しない。
        ''' </remarks>
        Public Shared Function DataDataToV421(ByVal source As v3.DataObjectV32.Device.CDeviceData _
                                          ) As v421.Device.CDeviceData

            ' Only Address and, when present, Authentication are filled in. Every other part of
            ' the destination stays as the CDeviceData constructor leaves it.
            Dim dest As New v421.Device.CDeviceData

            With dest

                ' Address
                .Address = New v421.Device.CAddress
                ' AbbrCollection
                If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                    ' The preceding New runs unconditionally, so the result has an Address even
                    ' when source.Address is Nothing. AbbrCollection is set only when the source
                    ' has one.
                    .Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

                ' Authentication
                If Not source.Authentication Is Nothing Then
                    ' AuthSetting is converted with Nothing as its destination argument, so no
                    ' existing object is reused. UserCollection and TrackCollection are each
                    ' assigned only when the source holds that collection.
                    .Authentication = New v421.Device.CAuthentication
                    ' AuthSetting
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    ' UserCollection
                    If Not source.Authentication.UserCollection Is Nothing Then
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                    End If
                    ' TrackCollection
                    If Not source.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End If

            End With

            ' This is a new object that shares no top-level reference with the source.
            Return dest
        End Function

#End Region

    End Class

End Namespace
