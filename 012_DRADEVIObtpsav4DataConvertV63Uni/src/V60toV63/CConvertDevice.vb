' Holds the device-level entry points of the V60-to-V63 step. DevicetoV63 builds a fresh device
' record carrying its identity fields. DataDatatoV63 builds a fresh V63 device data tree and
' passes address books, group and program keys, authentication settings, users and tracks to the
' per-area converters. Sections absent in the source are skipped, so the matching V63 members keep
' whatever the new objects start with.
Namespace V60toV63
Public Class CConvertDevice

    '******************************************************************************
    '機能　　　　：V63への変換を定義する
    'パラメータ　：IN  ：  N.A 
    '              OUT  ：  N.A
    '戻り値　　　：IN  ：  N.A
    '              OUT  ：  N.A
    '******************************************************************************
    Public Shared Function DevicetoV63(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV63.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV63.CDevice

        ' The input is already a V63 device. A new instance is returned with only these six
        ' identity fields copied, and the caller's object is left unchanged.
        Dim newDevice As New DRADEVIO.bt.psa.v4.DataObjectV63.CDevice
        With newDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return newDevice
    End Function

    '******************************************************************************
    '機能　　　　：V63への変換を定義する
    'パラメータ　：IN  ：  N.A 
    '              OUT  ：  N.A
    '戻り値　　　：IN  ：  N.A
    '              OUT  ：  N.A
    '******************************************************************************
    Public Shared Function DataDatatoV63(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData, _
                                     ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                     ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData



        Dim newData As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData
        With newData
            ' Address is created even when the source has none, so the result always carries an
            ' Address object. Each sub-collection is filled only if its source collection is
            ' present.
            .Address = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    .Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V60toV63.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    .Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V60toV63.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'プログラムキー
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    .Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V60toV63.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If


            End If
            '認証
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is set only when the source has one; otherwise newData keeps
                ' whatever value it was constructed with.
                .Authentication = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CAuthentication

                ' The user-select bulk option becomes IsNeedTrack, which decides how a
                ' "UserSelect" track type is rewritten in CAuthSetting.ConvertItem. Passing
                ' Nothing as the destination makes that method create a new object.
                Dim flagNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                .Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V60toV63.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, flagNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The app options and the monochrome flag are passed on unchanged to the user
                    ' and track collection converters.
                    .Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V60toV63.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    .Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V60toV63.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

        End With
        Return newData
    End Function
End Class
End Namespace
