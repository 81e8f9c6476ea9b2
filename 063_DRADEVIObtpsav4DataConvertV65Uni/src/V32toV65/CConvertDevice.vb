' Converts V32 device objects into newly created V65 objects. DevicetoV65 copies the identifying
' fields one-to-one. DataDatatoV65 builds the device data tree and hands each sub-part to the
' Address and UserAuth converters, passing the application option only to the user conversion.
Imports DataObjectV65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V32toV65

    Public Class CConvertDevice

        '変換関数

        Public Shared Function DevicetoV65(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice

            Dim DeviceV65 As New DRADEVIO.bt.psa.v4.DataObjectV65.CDevice

            With DeviceV65

                ' Only these six members are carried over; any other V65 member keeps whatever the
                ' constructor gave it.
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return DeviceV65

        End Function

        ''' <summary>
        ''' 機器操作ユニットのデータ部を変換した情報を返す
        ''' </summary>
        ''' <param name="source">変換対象データ(V32)</param>
        ''' <returns>変換後データ(V65)</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV65(ByVal source As DataObjectV32.Device.CDeviceData, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV65.Device.CDeviceData

            Dim targetDeviceData As New DataObjectV65.Device.CDeviceData
            ' Address is always created, even when the source has none, so callers always get a
            ' non-null Address, whose AbbrCollection is not assigned here in that case.
            targetDeviceData.Address = New DataObjectV65.Device.CAddress

            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    targetDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Authentication is only built when the source has one; otherwise this method leaves
            ' targetDeviceData.Authentication as constructed.
            If source.Authentication IsNot Nothing Then
                targetDeviceData.Authentication = New DataObjectV65.Device.CAuthentication
                ' Passing Nothing makes ConvertItem create a new V65 CAuthSetting;
                ' source.Authentication.AuthSetting must be present, since ConvertItem reads its
                ' members without a null check.
                targetDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' Only the user conversion receives oAppOption; the address and track
                    ' conversions are called without it.
                    targetDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    targetDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return targetDeviceData

        End Function

    End Class
End Namespace
