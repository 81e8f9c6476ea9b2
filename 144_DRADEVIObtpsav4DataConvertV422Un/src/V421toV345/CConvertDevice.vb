' Builds V345 device objects from V421 ones. DeviceToV345 copies the device's identity fields.
' DataDataToV345 assembles the device data by handing each address and authentication collection
' to its per-type converter, skipping any source collection that is Nothing. Each call returns a
' newly constructed object.
Imports System.Text

Namespace V421toV345
    Public Class CConvertDevice

#Region "VB.NETの変換ファンクション"
        Public Shared Function DeviceToV345(ByVal _Device As DataObjectV421.CDevice) As DataObjectV345.CDevice
            Dim convertData As New DataObjectV345.CDevice

            'ip's expCocord  当物Dataも只今無駄に設定している
            'DataConvertV30のDeviceをコピーしただけで
            'コンバートできるものの必要なし
            With convertData
                ' Only these six identification fields are copied; every other member of the new
                ' CDevice keeps whatever its constructor gives it.
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return convertData
        End Function
#End Region


        Public Shared Function DataDataToV345(ByVal _DeviceData As DataObjectV421.Device.CDeviceData) As DataObjectV345.Device.CDeviceData

            Dim _DeviceData_V345 As New DataObjectV345.Device.CDeviceData

#Region "Address"
            ' The Address container is always created, even when the source has none. Its
            ' collections are set only for sources that are not Nothing.
            _DeviceData_V345.Address = New DataObjectV345.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                ' Abbr Collection
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then _
                    _DeviceData_V345.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

                ' GroupAbbr Collection
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then _
                    _DeviceData_V345.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

                ' ProgramKey Collection
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then _
                    _DeviceData_V345.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)

            End If
#End Region


#Region "Authentication"

            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one.
                ' AuthSetting is converted without a null check, and ConvertItem reads its members
                ' directly, so it must be present whenever Authentication is. Nothing is passed as
                ' dest, so ConvertItem creates a new CAuthSetting.
                _DeviceData_V345.Authentication = New DataObjectV345.Device.CAuthentication

                ' AuthSetting
                _DeviceData_V345.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                ' User Collection
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then _
                    _DeviceData_V345.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)

                ' Track Collection
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then _
                    _DeviceData_V345.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)

            End If

#End Region


            Return _DeviceData_V345

        End Function

    End Class
End Namespace
