' Builds V41 device objects from V66 ones. DeviceToV41 copies the device's identity fields, and
' DataDataToV41 assembles the device data by handing each address and authentication part to its
' own converter. Before each hand-off it checks the V66 container for Nothing. The application
' option passed in is read for the user-select tracking flag and also forwarded to the user
' converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV41
Imports KOM = DRADEVIO.bt.psa.v4

Namespace V66toV41
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies exactly six identity fields into a new V41 device. _Device is not checked, so
        ''' Nothing fails on the first read.
        ''' </summary>
        Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice) As DataObjectV41.CDevice

            Dim objCDevice As New KOM.DataObjectV41.CDevice
            objCDevice.FWVersion = _Device.FWVersion
            objCDevice.HostAddress = _Device.HostAddress
            objCDevice.MacAddress = _Device.MacAddress
            objCDevice.ModelName = _Device.ModelName
            objCDevice.SysName = _Device.SysName
            objCDevice.SysObjectId = _Device.SysObjectId
            Return objCDevice

        End Function

        Public Shared Function DataDataToV41(ByVal _DeviceData As KOM.DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As KOM.DataObjectV41.Device.CDeviceData

            Dim objCDeviceData As New KOM.DataObjectV41.Device.CDeviceData

            'Address
            objCDeviceData.Address = New DataObjectV41.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                'Abbr
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objCDeviceData.Address.AbbrCollection = DataConvertV66.UnityToUnity.V66toV41.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'GroupAbbr
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objCDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                '10versionでAddress追加
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objCDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            'Authentication 
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one.
                objCDeviceData.Authentication = New DataObjectV41.Device.CAuthentication

                Dim isNeedTrack As Boolean
                ' This flag decides how CAuthSetting.ConvertItem maps a "UserSelect" track type:
                ' True turns it into "OnWithUserAuthentication" and False into "None".
                isNeedTrack = _AppOption.BulkFunctionConvertUserSelect

                'Authsetting
                objCDeviceData.Authentication.AuthSetting = DataConvertV66.UnityToUnity.V66toV41.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)

                'UserCollection
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The whole option object is forwarded, unlike tracks, which are converted
                    ' without it.
                    objCDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'TrackCollection
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    objCDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return objCDeviceData
        End Function

    End Class
End Namespace
