' Converts V322 device objects into V66 ones. DevicetoV66 copies the device identity fields.
' DataDatatoV66 builds V66 device data by handing the address abbreviations, authentication
' setting, users and tracks to their own converters, passing the application option to the user
' converter and the monochrome flag to the track converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V322toV66
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice 型のデータをV66互換クラスに変換
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns>V66互換クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV322.CDevice) As DataObjectV66.CDevice

            ' Only these six identity fields are copied; no other member of the source device is
            ' carried over.
            Dim objNewDevice As New DataObjectV66.CDevice

            objNewDevice.FWVersion = _Device.FWVersion
            objNewDevice.HostAddress = _Device.HostAddress
            objNewDevice.MacAddress = _Device.MacAddress
            objNewDevice.ModelName = _Device.ModelName
            objNewDevice.SysName = _Device.SysName
            objNewDevice.SysObjectId = _Device.SysObjectId

            Return objNewDevice

        End Function

        ''' <summary>
        ''' CDeviceData 型のデータをV66互換クラスに変換
        ''' </summary>
        ''' <param name="source">CDeviceData</param>
        ''' <param name="oAppOption">[in] アプリケーションオプション設定</param>
        ''' <returns>V66互換クラス</returns>
        ''' <remarks></remarks>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1800", Justification:="<保留中>")>
        Public Shared Function DataDatatoV66(ByVal source As DataObjectV322.Device.CDeviceData, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                              , ByVal IsMonochrome As Boolean _
                                              ) _
                                              As DataObjectV66.Device.CDeviceData

            Dim DeviceData As New DataObjectV66.Device.CDeviceData

            ' Address is always created, even when the source has no address or abbreviation
            ' collection, so the result holds an empty V66 address rather than Nothing.
            DeviceData.Address = New DataObjectV66.Device.CAddress
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Authentication is assigned only when the source has one; otherwise it is left unset
            ' on the new device data.
            If source.Authentication IsNot Nothing Then
                DeviceData.Authentication = New DataObjectV66.Device.CAuthentication

                ' Passing Nothing as dest makes ConvertItem create the V66 setting.
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ' User and track collections are converted only when present, so a missing one
                ' leaves the V66 collection unassigned.
                If Not source.Authentication.UserCollection Is Nothing Then
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection _
                    , oAppOption _
                    )
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection _
                    , IsMonochrome _
                     )
                End If
            End If

            Return DeviceData

        End Function

    End Class
End Namespace
