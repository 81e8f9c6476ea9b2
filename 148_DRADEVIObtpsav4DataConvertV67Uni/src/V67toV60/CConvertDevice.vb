' Converts V67 device objects into new V60 objects and only reads the V67 input. DeviceToV60
' copies the device identity fields. DataDataToV60 rebuilds the address and user-authentication
' parts by handing each collection to a matching converter in
' DataConvertV67.UnityToUnity.V67toV60. The app option and the monochrome flag only affect the
' authentication part.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports OLD = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V67toV60
''' --------------------------------------------------------------------------------------------------
''' <summary>
'''   Device情報 V67 ⇒ V60
''' </summary>
''' <remarks>
'''   Ver2.4:新規追加
''' </remarks>
''' --------------------------------------------------------------------------------------------------
Public Class CConvertDevice

    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Device情報 V67 ⇒ V60 変換処理
    ''' </summary>
    ''' <remarks>
    '''   Ver2.4:新規追加
    ''' </remarks>
    ''' --------------------------------------------------------------------------------------------------
    Public Shared Function DeviceToV60(ByVal _Device As DataObjectV67.CDevice) As OLD.CDevice

        Dim oDevice As OLD.CDevice = New OLD.CDevice

        ' 1.CDevice情報コピー
        With oDevice
            ' Only these six identity fields are carried over; no other V67 device member is
            ' written to the V60 result here.
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return oDevice

    End Function

    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    '''   Device情報 V67 ⇒ V60 変換処理
    ''' </summary>
    ''' <remarks>
    '''   Ver3.0:新規追加
    ''' </remarks>
    ''' --------------------------------------------------------------------------------------------------
    Public Shared Function DataDataToV60(ByVal _DeviceData As DataObjectV67.Device.CDeviceData _
                                         , ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                         , ByVal IsMonochrome As Boolean) As OLD.Device.CDeviceData
        ' The V60 data starts empty, and each part is filled only when the V67 side supplies it.
        Dim oDeviceData As OLD.Device.CDeviceData = New OLD.Device.CDeviceData

        'Addressの変換
        oDeviceData.Address = New OLD.Device.CAddress
        ' The V60 Address is created before this check, so it exists even when the V67 data has
        ' none; each collection that is Nothing in the source keeps whatever the new V60 object
        ' starts with.
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                oDeviceData.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV60.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                oDeviceData.Address.GroupAbbrCollection = DataConvertV67.UnityToUnity.V67toV60.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                oDeviceData.Address.ProgramKeyCollection = DataConvertV67.UnityToUnity.V67toV60.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'UserAuthの変換
        If Not _DeviceData.Authentication Is Nothing Then
            ' This option becomes ConvertItem's IsNeedTrack: a "UserSelect" track type turns into
            ' "OnWithUserAuthentication" when it is True and into "None" when it is False.
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            oDeviceData.Authentication = New OLD.Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem create the V60 setting. AuthSetting is not
            ' null-checked, and ConvertItem reads its members directly.
            oDeviceData.Authentication.AuthSetting = DataConvertV67.UnityToUnity.V67toV60.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                oDeviceData.Authentication.UserCollection = DataConvertV67.UnityToUnity.V67toV60.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                ' IsMonochrome reaches only the track collection conversion.
                oDeviceData.Authentication.TrackCollection = DataConvertV67.UnityToUnity.V67toV60.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If

        Return oDeviceData
    End Function

End Class
End Namespace
