' Converts a v5211 device and its stored data into new v51 objects. DeviceToV51 copies the
' device's identifying fields. DataDataToV51 builds the address book and authentication parts by
' handing each collection to its own converter class, and passes on the application options and
' the monochrome flag where those converters take them. Sub-parts that are Nothing in the source
' are skipped rather than converted.
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v5211toV51

Public Class CConvertDevice

#Region " Device "

    ''' <summary>
    ''' Deviceを変換する
    ''' </summary>
    Public Shared Function DeviceToV51(ByVal _Device As DataObjectV5211.CDevice) As DataObjectV51.CDevice

        ' Only these six identity values are carried over into a new object; the source device is
        ' only read.
        Dim returnValue As DataObjectV51.CDevice = New DataObjectV51.CDevice

        With returnValue

            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId

        End With

        Return returnValue

    End Function

    ''' <summary>
    ''' DeviceDatatを変換する
    ''' </summary>
    Public Shared Function DataDataToV51(ByVal _DeviceData As DataObjectV5211.Device.CDeviceData, _
                                            ByVal _AppOption As CAppOption, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV51.Device.CDeviceData

        Dim returnValue As DataObjectV51.Device.CDeviceData = New DataObjectV51.Device.CDeviceData
        'アドレス帳関連
        returnValue.Address = New DataObjectV51.Device.CAddress
        If Not _DeviceData.Address Is Nothing Then

            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                returnValue.Address.AbbrCollection = DataConvertv5211.UnityToUnity.v5211toV51.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                returnValue.Address.GroupAbbrCollection = DataConvertv5211.UnityToUnity.v5211toV51.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                returnValue.Address.ProgramKeyCollection = DataConvertv5211.UnityToUnity.v5211toV51.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        If Not _DeviceData.Authentication Is Nothing Then

            returnValue.Authentication = New DataObjectV51.Device.CAuthentication
            ' This option decides how a "UserSelect" track type is resolved in
            ' CAuthSetting.ConvertItem: True turns it into tracking with user authentication, and
            ' False turns it into none.
            Dim b As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Nothing is passed as dest, so ConvertItem creates the v51 setting itself and returns
            ' it.
            returnValue.Authentication.AuthSetting = DataConvertv5211.UnityToUnity.v5211toV51.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, b)

            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                returnValue.Authentication.UserCollection = DataConvertv5211.UnityToUnity.v5211toV51.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                ' IsMonochrome reaches only the track conversion; no other converter called here
                ' receives it.
                returnValue.Authentication.TrackCollection = DataConvertv5211.UnityToUnity.v5211toV51.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If

        Return returnValue

    End Function

#End Region


End Class
End Namespace
