' Converts V32 device objects into their V53 counterparts. DevicetoV53 copies the device's
' identity fields one to one. DataDatatoV53 builds the device-data tree: it always creates a new
' address block, and creates an authentication block only when the source has one. Nested pieces
' are handed to the per-type converters, each of which returns a fresh destination object.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V32toV53
    ''' <summary>
    ''' DEVICE DEVICE_DATA Common データオブジェクト変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six identity fields straight across with no conversion; _Device must not be
        ''' Nothing, since every field is read from it directly.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV32.CDevice) As DataObjectV53.CDevice

            Dim result As New DataObjectV53.CDevice

            With result
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return result

        End Function

        ''' <summary>
        ''' DeviceData	複数レコード
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV32.Device.CDeviceData, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.CDeviceData

            Dim result As New DataObjectV53.Device.CDeviceData

            With result
                ' The V53 address is created even when source.Address is Nothing, so the result
                ' always has a non-null Address; only its AbbrCollection depends on the source.
                .Address = New DataObjectV53.Device.CAddress
                If Not source.Address Is Nothing Then

                    With .Address
                        If Not source.Address.AbbrCollection Is Nothing Then
                            .AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                        End If
                    End With
                End If

                ' Authentication情報
                If Not source.Authentication Is Nothing Then
                    .Authentication = New DataObjectV53.Device.CAuthentication
                    With .Authentication
                        ' Passing Nothing as the destination makes ConvertItem allocate a new
                        ' setting object, and ConvertItem reads AuthSetting and its sub-blocks
                        ' without null checks. A missing user or track collection leaves the V53
                        ' collection unassigned.
                        .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                        If Not source.Authentication.UserCollection Is Nothing Then
                            .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                        End If
                        If Not source.Authentication.TrackCollection Is Nothing Then
                            .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                        End If
                    End With
                End If

            End With 'return

            Return result

        End Function 'DataDatatoV53

    End Class

End Namespace
