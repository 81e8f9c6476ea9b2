' Converts device identity and device data into 6.11 objects. DevicetoV611 copies six identity
' fields into a fresh device object; its OldDevice alias resolves to the 6.11 CDevice, so input
' and output share a type. DataDatatoV611 builds new device data and fills each address and
' authentication collection only when the source has it. It delegates each collection to the
' per-type converters of the Address and UserAuth namespaces. The app option and monochrome flag
' are passed on to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V66toV611.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V66toV611.UserAuth

Imports OldDevice = DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
Imports OlderDeviceData = DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData


Namespace V66toV611
    Public Class CConvertDevice


        ''' <summary>
        ''' → 6.11
        ''' </summary>
        ''' <param name="_Device">6.11</param>
        ''' <returns>6.11</returns>
        Public Shared Function DevicetoV611(ByVal _Device As OldDevice) As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
            ' A new object on each call; members other than the six copied below keep their
            ' constructed values.
            Dim _AfterDevice As New DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
            _AfterDevice.FWVersion = _Device.FWVersion
            _AfterDevice.HostAddress = _Device.HostAddress
            _AfterDevice.MacAddress = _Device.MacAddress
            _AfterDevice.ModelName = _Device.ModelName '機種名
            _AfterDevice.SysName = _Device.SysName
            _AfterDevice.SysObjectId = _Device.SysObjectId

            Return _AfterDevice

        End Function

        ''' <summary>
        ''' 6.6 → 6.11
        ''' </summary>
        ''' <param name="_DeviceData">6.6</param>
        ''' <returns>6.11</returns>
        Public Shared Function DataDatatoV611(ByVal _DeviceData As OlderDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData
            Dim _AfterDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData
            Dim IsNeedTrack As Boolean = False

            ' The address container is created even when the source has none, so the result's
            ' Address is never Nothing; Authentication, by contrast, stays unset when the source
            ' lacks it.
            _AfterDeviceData.Address = New CAddress

            ' Each collection missing in the source leaves the new CAddress's own value for it
            ' unchanged.
            If _DeviceData.Address Is Nothing = False Then

                If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                    _AfterDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                    _AfterDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                    _AfterDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If


            If _DeviceData.Authentication Is Nothing = False Then
                _AfterDeviceData.Authentication = New CAuthentication

                ' This option decides how a "UserSelect" tracking type is mapped inside
                ' CAuthSetting.ConvertItem; it is read only when authentication data exists.
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing makes ConvertItem create a new setting; it is called whenever
                ' Authentication exists, so the source AuthSetting must then be present.
                _AfterDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem _
                                                                (_DeviceData.Authentication.AuthSetting _
                                                                 , Nothing _
                                                                 , IsNeedTrack _
                                                                 )

                If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                    ' The user converter also receives the app options and the monochrome flag,
                    ' while tracks get only the monochrome flag.
                    _AfterDeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)

                End If

                If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                    _AfterDeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)

                End If

            End If

            Return _AfterDeviceData

        End Function
       

    End Class
End Namespace
