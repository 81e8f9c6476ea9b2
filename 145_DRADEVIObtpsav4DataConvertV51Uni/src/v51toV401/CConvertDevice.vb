' Maps a V51 device and its device data to fresh V401 objects. DeviceToV401 copies the identity
' fields of the device. DataDataToV401 builds the address and authentication parts by handing each
' collection to converter classes in the Address and UserAuth namespaces, and passes the app
' option along where the result depends on the user's choices.
Namespace v51toV401
    Public Class CConvertDevice
        ''' <summary>
        ''' Only the six identity fields shown are copied; every other V401 device member keeps its
        ''' constructor value.
        ''' </summary>
        Public Shared Function DeviceToV401(ByVal _Device As DataObjectV51.CDevice) As DataObjectV401.CDevice
            Dim outDsub As New DataObjectV401.CDevice
            outDsub.FWVersion = _Device.FWVersion
            outDsub.HostAddress = _Device.HostAddress
            outDsub.MacAddress = _Device.MacAddress
            outDsub.ModelName = _Device.ModelName
            outDsub.SysName = _Device.SysName
            outDsub.SysObjectId = _Device.SysObjectId

            Return outDsub
        End Function

        Public Shared Function DataDataToV401(ByVal _DeviceData As DataObjectV51.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV401.Device.CDeviceData

            Dim outDsub As New DataObjectV401.Device.CDeviceData
            'Set address
            Dim cnvReturn As Boolean
            ' An address object is always created, so a source without an address yields an empty
            ' V401 address rather than none; each collection inside it is converted only when the
            ' source has it.
            outDsub.Address = New DataObjectV401.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    outDsub.Address.AbbrCollection = DataConvertV51.UnityToUnity.v51toV401.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    outDsub.Address.GroupAbbrCollection = DataConvertV51.UnityToUnity.v51toV401.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    outDsub.Address.ProgramKeyCollection = DataConvertV51.UnityToUnity.v51toV401.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Set Auth and User
            If _DeviceData.Authentication IsNot Nothing Then
                outDsub.Authentication = New DataObjectV401.Device.CAuthentication
                ' This option decides how a "UserSelect" track type is mapped in
                ' CAuthSetting.ConvertItem: True gives "OnWithUserAuthentication" and False gives
                ' "None".
                cnvReturn = _AppOption.BulkFunctionConvertUserSelect
                'authentication
                outDsub.Authentication.AuthSetting = DataConvertV51.UnityToUnity.v51toV401.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, cnvReturn)

                'User
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    outDsub.Authentication.UserCollection = DataConvertV51.UnityToUnity.v51toV401.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'Track
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    outDsub.Authentication.TrackCollection = DataConvertV51.UnityToUnity.v51toV401.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return outDsub
        End Function
    End Class
End Namespace
