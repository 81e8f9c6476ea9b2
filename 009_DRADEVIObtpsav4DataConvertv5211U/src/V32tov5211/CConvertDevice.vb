' Entry points for converting a whole device record from v3.2 to v5.2.1.1. Devicetov5211 copies
' the identifying fields of the device. DataDatatov5211 builds the device data by handing the
' address book and authentication parts to the per-area converters, and passes the application
' options on to the user conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Namespace V32tov5211

    Public Class CConvertDevice

        ''' <summary>
        ''' Device
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Devicetov5211(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice

            ' Only these six identity fields are set here; everything else keeps what the new
            ' object's constructor gives it.
            Dim dataobject As New DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice


            With dataobject

                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return dataobject

        End Function


        ''' <summary>
        ''' デバイスデータ
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatov5211(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, _
                                                     ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData


            Dim dataobject As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData

            ' Address is created before any check, so the result's Address is never Nothing even
            ' when the source has no address data. In that case AbbrCollection keeps whatever
            ' value the new CAddress starts with.
            dataobject.Address = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAddress

            'Addressデータ
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    dataobject.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V32tov5211.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            'Authentication
            If source.Authentication IsNot Nothing Then

                ' Authentication is created only when the source has one; otherwise the result's
                ' Authentication keeps its default value.
                dataobject.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAuthentication

                With dataobject.Authentication
                    ' AuthSetting is converted without a null check, and Nothing is passed as dest
                    ' so the converter may create the object. User and track collections are
                    ' converted only when present, and the user conversion also receives
                    ' oAppOption.
                    .AuthSetting = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V32tov5211.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    If source.Authentication.UserCollection IsNot Nothing Then
                        .UserCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V32tov5211.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If
                    If source.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V32tov5211.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End With

            End If

            Return dataobject

        End Function


    End Class

End Namespace
