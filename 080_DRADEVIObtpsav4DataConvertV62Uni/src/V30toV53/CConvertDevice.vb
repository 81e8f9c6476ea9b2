' Converts device records from the V30 data model to the V53 one by building new V53 objects and
' filling them from the source. Device identity fields are copied one to one. Device data is
' assembled by handing its address book and authentication parts to the converters in the Address
' and UserAuth namespaces. The application options and the monochrome flag are passed on to the
' parts that use them.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V30toV53
    Public Class CConvertDevice
        ''' <summary>
        ''' デバイス情報変換
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV30.CDevice) As DataObjectV53.CDevice
            Dim objDevice As New DataObjectV53.CDevice

            With objDevice
                ' A Nothing _Device fails here with a NullReferenceException before anything is
                ' returned.
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return objDevice
        End Function

        '3.6から5.1
        ''' <summary>
        ''' デイタ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV30.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            Dim objDevicedata As New DataObjectV53.Device.CDeviceData

            With objDevicedata

                ' The V53 address object is created even when the source has no address, so
                ' callers always get a non-null Address. Authentication, by contrast, stays
                ' Nothing when the source has none.
                .Address = New DataObjectV53.Device.CAddress
                If Not (source.Address Is Nothing) Then
                    If Not (source.Address.AbbrCollection Is Nothing) Then
                        .Address.AbbrCollection = V30toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                    End If
                End If

                If Not (source.Authentication Is Nothing) Then
                    .Authentication = New DataObjectV53.Device.CAuthentication

                    ' Nothing is passed as dest, so the converter creates a fresh V53 setting.
                    ' IsMonochrome decides how the public user's print, copy and print-send limits
                    ' are mapped.
                    .Authentication.AuthSetting = V30toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

                    If Not (source.Authentication.UserCollection Is Nothing) Then
                        .Authentication.UserCollection = V30toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If

                    If Not (source.Authentication.TrackCollection Is Nothing) Then
                        .Authentication.TrackCollection = V30toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End If

            End With

            Return objDevicedata

        End Function

    End Class
End Namespace
