' Converts V322 device objects into their V42 counterparts by copying fields into newly built
' objects. DeviceToV42 copies the device identity fields. DataDataToV42 builds the backup data
' tree, handing address abbreviations to CAbbr and the authentication section to the UserAuth
' converters CAuthSetting, CUser and CTrack. Each method returns a new V42 instance and only reads
' from its source.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.DeviceManagement.CDeviceManagementInfo
Namespace V322toV42
Public Class CConvertDevice

#Region "Systemを返すメソッド"
    ''' <summary>
    ''' Device型オブジェクトを生成する
    ''' </summary>
    ''' <returns> ObjectV42.Device型のDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice

        ' Only these six identity properties are transferred, and _Device must be non-null or the
        ' first read raises NullReferenceException.
        Dim objDevice As New DataObjectV42.CDevice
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
#End Region

#Region "Dataオブジェクトの生成(Backup用)"
    ''' <summary>
    ''' Device.Dataを生成する
    ''' </summary>
    ''' <param name="source">V322のDevice.Data</param>
    ''' <returns></returns>
    ''' <remarks>Backup用</remarks>
    Public Shared Function DataDataToV42(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
        Dim objData As New DataObjectV42.Device.CDeviceData
        With objData
            ' The Address container is created even when the source has none, so callers always
            ' get a non-null Address, but its AbbrCollection is filled only when the source has
            ' one.
            .Address = New DataObjectV42.Device.CAddress
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    .Address.AbbrCollection = DataConvertV42.UnityToUnity.V322toV42.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

#Region "Authentication"

            ' Unlike Address, Authentication stays unset when the source has no authentication
            ' block.
            If source.Authentication IsNot Nothing Then
                .Authentication = New DataObjectV42.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem build a fresh V42 CAuthSetting, and
                ' source.Authentication.AuthSetting is read without a null check, so it must be
                ' present.
                .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ' A missing user or track collection is skipped, leaving that property as the new
                ' CAuthentication object initialised it.
                If source.Authentication.UserCollection IsNot Nothing Then
                    .Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If
#End Region

        End With

        Return objData
    End Function
#End Region

End Class
End Namespace
