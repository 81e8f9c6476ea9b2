' Converts a V67 device and its device data into V64 objects. DevicetoV64 copies the identity
' fields, while DataDatatoV64 builds the V64 device data by handing the address book and
' authentication parts to per-type converters, passing the application options and the monochrome
' flag down to them. Each V67 collection is converted only when it is present; a missing one
' leaves its V64 property unassigned.
Namespace V67toV64
''' <summary>
''' データ本体の変換処理を行う
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

    ''' <summary>
    ''' Builds a new V64 device holding only the six identity fields; nothing else on the V67 device
    ''' is carried over.
    ''' </summary>
    Public Shared Function DevicetoV64(ByVal _Device As v4.DataObjectV67.CDevice) As v4.DataObjectV64.CDevice
        Dim tmpDevice As New v4.DataObjectV64.CDevice()
        tmpDevice.FWVersion = _Device.FWVersion
        tmpDevice.HostAddress = _Device.HostAddress
        tmpDevice.MacAddress = _Device.MacAddress
        tmpDevice.ModelName = _Device.ModelName
        tmpDevice.SysName = _Device.SysName
        tmpDevice.SysObjectId = _Device.SysObjectId
        Return tmpDevice
    End Function

    Public Shared Function DataDatatoV64(ByVal _DeviceData As v4.DataObjectV67.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV64.Device.CDeviceData
        Dim tmpDeviceData As New v4.DataObjectV64.Device.CDeviceData()
        Dim CnvrtFlag As Boolean


        'アドレス帳関連データ
        tmpDeviceData.Address = New v4.DataObjectV64.Device.CAddress()
        ' The Address container above is created even when the source has no address data, so the
        ' result always has a non-null Address; Authentication, by contrast, is created only when
        ' the source has one.
        If Not (_DeviceData.Address Is Nothing) Then
            If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                tmpDeviceData.Address.AbbrCollection = UnityToUnity.V67toV64.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                tmpDeviceData.Address.GroupAbbrCollection = UnityToUnity.V67toV64.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                tmpDeviceData.Address.ProgramKeyCollection = UnityToUnity.V67toV64.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        
        ''認証関連データ
        If Not (_DeviceData.Authentication Is Nothing) Then
            tmpDeviceData.Authentication = New v4.DataObjectV64.Device.CAuthentication()

            ''機能一括管理ソフトでトラック利用ユーザ選択が「利用する」の場合
            CnvrtFlag = _AppOption.BulkFunctionConvertUserSelect

            ' AuthSetting is converted without a null check, so the source authentication must
            ' carry one. Passing Nothing as the destination makes ConvertItem build a new object,
            ' and CnvrtFlag decides what a "UserSelect" track type becomes:
            ' "OnWithUserAuthentication" when True, "None" when False.
            tmpDeviceData.Authentication.AuthSetting = UnityToUnity.V67toV64.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, CnvrtFlag)

            If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                tmpDeviceData.Authentication.UserCollection = UnityToUnity.V67toV64.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                ' IsMonochrome only affects the track conversion, where it can turn "All" copy,
                ' print and print-send limits into "BlackOnly".
                tmpDeviceData.Authentication.TrackCollection = UnityToUnity.V67toV64.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If
        Return tmpDeviceData
    End Function

End Class
End Namespace
