' Maps the V67 device identity and device data objects into new V42 objects, handing each nested
' part to the per-type converters in the Address and UserAuth namespaces. The identity copy and
' the data conversion are independent calls. The data path checks each V67 section and collection
' for Nothing and converts only the ones that are present. The authentication part also takes a
' flag from the application options that decides how a user-selected track type is mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V67toV42
    ''' <summary>
    '''     CDeviceコンバート処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        '''     デバイス情報の取得
        ''' </summary>
        ''' <param name="_Device">デバイス情報</param>
        ''' <returns>デバイス情報</returns>
        ''' <remarks>
        ''' 使用用途：デバイス情報のコンバート
        ''' </remarks>
        Public Shared Function DeviceToV42(ByVal _Device As bt.psa.v4.DataObjectV67.CDevice) As CDevice
            ' Only these six identity fields are carried over; every other V42 CDevice property
            ' keeps whatever its constructor sets.
            Dim Device As New CDevice
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId
            Return Device
        End Function

        ''' <summary>
        '''     デバイスデータ情報の取得
        ''' </summary>
        ''' <param name="_DeviceData">デバイスデータ情報</param>
        ''' <returns>デバイスデータ情報</returns>
        ''' <remarks>
        ''' 使用用途：デバイスデータ情報のコンバート
        ''' </remarks>
        Public Shared Function DataDataToV42(ByVal _DeviceData As bt.psa.v4.DataObjectV67.Device.CDeviceData, ByVal _AppOption As CAppOption) As bt.psa.v4.DataObjectV42.Device.CDeviceData
            Dim DeviceData As New bt.psa.v4.DataObjectV42.Device.CDeviceData
            ' The V42 Address is created even when the V67 data has none, so callers always get a
            ' non-null Address. Its collections keep their constructor values for every source
            ' collection that is Nothing.
            DeviceData.Address = New bt.psa.v4.DataObjectV42.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = bt.psa.v4.DataConvertV67.UnityToUnity.V67toV42.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = bt.psa.v4.DataConvertV67.UnityToUnity.V67toV42.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = bt.psa.v4.DataConvertV67.UnityToUnity.V67toV42.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Unlike Address, Authentication stays at its V42 constructor value when the source
            ' has none, and _AppOption is read only inside this branch.
            If _DeviceData.Authentication IsNot Nothing Then
                DeviceData.Authentication = New bt.psa.v4.DataObjectV42.Device.CAuthentication
                ' When true, a V67 track type of "UserSelect" becomes "OnWithUserAuthentication"
                ' in the converted settings; when false, it becomes "None".
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem build a fresh V42 settings object;
                ' AuthSetting itself is not checked for Nothing before it is read.
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                          Nothing, _
                                                                                          IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return DeviceData
        End Function

    End Class
End Namespace
