' Converts V40 device objects into their V41 forms. DeviceToV41 copies a device's identity fields.
' DataDataToV41 builds the V41 device data and hands address abbreviations, the authentication
' setting, users and tracks to the per-type converters under UnityToUnity.V40toV41. It copies each
' collection only when the V40 source has one.
Namespace V40toV41
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies only these six identity fields, so any other V41 field keeps its constructor
        ''' value. A Nothing argument fails at the first property read.
        ''' </summary>
        Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice


            Dim objOperateDevice As New DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
            With objOperateDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objOperateDevice
        End Function

        Public Shared Function DataDataToV41(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData

            Dim deviceData As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
            ' The address object is always created, so the result's Address is never Nothing, even
            ' when the source has no address or no abbreviation collection.
            deviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAddress

            If (source.Address IsNot Nothing) AndAlso (source.Address.AbbrCollection IsNot Nothing) Then
                deviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' Authentication is built only when the source has one. Inside it, AuthSetting is not
            ' checked for Nothing, and ConvertItem reads source.EditFlag at once.
            If Not source.Authentication Is Nothing Then
                deviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAuthentication
                ' Passing Nothing for the ByRef dest makes ConvertItem create a fresh V41
                ' CAuthSetting, and that object is the return value.
                deviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then
                    deviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)

                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    deviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)

                End If
            End If

            Return deviceData
        End Function
    End Class


End Namespace
