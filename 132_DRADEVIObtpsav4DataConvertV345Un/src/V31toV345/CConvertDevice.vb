' Converts version 3.1 device objects into version 3.45 objects. DeviceToV345 copies the device
' identity fields one to one into a new object. DataDataToV345 builds a new device-data tree and
' passes the address-book and authentication parts to converters in the Address and UserAuth
' namespaces.
Namespace V31toV345
    ''' <summary>
    ''' Object A⇔B 相互変換処理　Adapter CLass
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert  Common CLass
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV345(ByVal _Device As v3.DataObjectV31.CDevice) As DataObjectV345.CDevice

            ' The result is always a new object and the source is only read, so _Device must not
            ' be Nothing: the first property read would throw.
            Dim objDevice As DataObjectV345.CDevice = New DataObjectV345.CDevice

            With objDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objDevice

        End Function

        Public Shared Function DataDataToV345(ByVal source As v3.DataObjectV31.Device.CDeviceData) As DataObjectV345.Device.CDeviceData
            Dim retObj As DataObjectV345.Device.CDeviceData = New DataObjectV345.Device.CDeviceData

            ' Address is created even when the source has none, so the result never has a Nothing
            ' Address; its AbbrCollection is filled only when the source has one.
            retObj.Address = New DataObjectV345.Device.CAddress

            If source.Address IsNot Nothing _
                AndAlso source.Address.AbbrCollection IsNot Nothing Then

                retObj.Address.AbbrCollection = v4.DataConvertV345.UnityToUnity.V31toV345.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)

            End If

            ' Authentication stays Nothing in the result when the source lacks it. When present,
            ' AuthSetting is always converted, with Nothing as dest so ConvertItem creates the
            ' target. The user and track collections are converted only when present.
            If source.Authentication IsNot Nothing Then

                retObj.Authentication = New DataObjectV345.Device.CAuthentication
                retObj.Authentication.AuthSetting = v4.DataConvertV345.UnityToUnity.V31toV345.UserAuth.CAuthSetting.ConvertItem(
                                                            source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then
                    retObj.Authentication.UserCollection = v4.DataConvertV345.UnityToUnity.V31toV345.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    retObj.Authentication.TrackCollection = v4.DataConvertV345.UnityToUnity.V31toV345.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return retObj

        End Function


    End Class
End Namespace
