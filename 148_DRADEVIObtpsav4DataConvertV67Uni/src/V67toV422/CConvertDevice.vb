' Builds version 422 device objects from version 67 ones. DeviceToV422 copies six identity fields
' of a device into a new object. DataDataToV422 assembles the address book and authentication
' sections by handing each source part that exists to the matching converter in the Address and
' UserAuth namespaces. It then returns the new version 422 device data.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV422.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV422.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV422.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V67toV422
   Public Class CConvertDevice

      ''' <summary>
      ''' Only these six fields are carried over. Every other member of the new device keeps
      ''' whatever the parameterless constructor gives it.
      ''' </summary>
      Public Shared Function DeviceToV422(ByVal _Device As DataObjectV67.CDevice) As CDevice

         Dim _Device422 As New CDevice

         _Device422.FWVersion = _Device.FWVersion
         _Device422.HostAddress = _Device.HostAddress
         _Device422.MacAddress = _Device.MacAddress
         _Device422.ModelName = _Device.ModelName
         _Device422.SysName = _Device.SysName
         _Device422.SysObjectId = _Device.SysObjectId

         Return _Device422

      End Function


      Public Shared Function DataDataToV422(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV422.Device.CDeviceData

         Dim _DeviceData422 As New DataObjectV422.Device.CDeviceData

         ' The address section is created even when the source has none, so the result always has
         ' a non-Nothing Address. Each collection below is filled only when its source collection
         ' exists.
         _DeviceData422.Address = New Device.CAddress

         If Not _DeviceData.Address Is Nothing Then

            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
               _DeviceData422.Address.AbbrCollection = DataConvertV67.UnityToUnity.V67toV422.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
               _DeviceData422.Address.GroupAbbrCollection = DataConvertV67.UnityToUnity.V67toV422.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
               _DeviceData422.Address.ProgramKeyCollection = DataConvertV67.UnityToUnity.V67toV422.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

         End If

         ' Authentication is built only when the source has it. When it is present, _AppOption
         ' must be non-Nothing, because its flag is read here and it is passed on to the user
         ' converter.
         If Not _DeviceData.Authentication Is Nothing Then

            _DeviceData422.Authentication = New Device.CAuthentication
            ' This flag decides how a source track type of UserSelect is resolved inside
            ' CAuthSetting.ConvertItem.
            Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' AuthSetting is converted without a null check, and ConvertItem reads its members
            ' directly, so the source is expected to carry it. Passing Nothing as dest makes
            ' ConvertItem build a fresh object.
            _DeviceData422.Authentication.AuthSetting = DataConvertV67.UnityToUnity.V67toV422.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
               _DeviceData422.Authentication.UserCollection = DataConvertV67.UnityToUnity.V67toV422.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
               _DeviceData422.Authentication.TrackCollection = DataConvertV67.UnityToUnity.V67toV422.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

         End If

         Return _DeviceData422

      End Function


   End Class
End Namespace
