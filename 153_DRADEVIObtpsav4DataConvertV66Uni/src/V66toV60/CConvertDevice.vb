' Converts V66 device identity and device data objects into new V60 objects. DeviceToV60 copies
' six identity fields. DataDataToV60 builds the V60 address-book and authentication sections,
' handing each collection to the matching Address or UserAuth converter. It passes the application
' options and the monochrome flag down to the converters that take them.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth

Namespace V66toV60
    Public Class CConvertDevice

        ''' <summary>
        ''' CDataをV60へ変換する
        ''' </summary>
        ''' <param name="_Device">変換対象元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV60(_Device As DataObjectV66.CDevice) As DataObjectV60.CDevice
            ' Always builds a new V60 device, and only these six fields are carried over.
            Dim item As New DataObjectV60.CDevice
            item.FWVersion = _Device.FWVersion
            item.HostAddress = _Device.HostAddress
            item.MacAddress = _Device.MacAddress
            item.ModelName = _Device.ModelName
            item.SysName = _Device.SysName
            item.SysObjectId = _Device.SysObjectId
            Return item
        End Function

        Public Shared Function DataDataToV60(_DeviceData As DataObjectV66.Device.CDeviceData, _
            _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            IsMonochrome As Boolean) As DataObjectV60.Device.CDeviceData

            Dim OutDeviceData As New DataObjectV60.Device.CDeviceData()

            ' Address is created even when the source has none, so the result's Address is never
            ' Nothing. Each collection is converted only when present; otherwise it keeps whatever
            ' the new CAddress holds.
            OutDeviceData.Address = New DataObjectV60.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    OutDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    OutDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    OutDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' Authentication is created only when the source has one, so unlike Address it can be
            ' Nothing in the result.
            If (_DeviceData.Authentication IsNot Nothing) Then

                OutDeviceData.Authentication = New DataObjectV60.Device.CAuthentication

                ' This option decides how a "UserSelect" track type is resolved inside
                ' CAuthSetting.ConvertItem.
                Dim IsConvertTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as dest makes ConvertItem build a new V60 setting. The source
                ' AuthSetting must be present, because ConvertItem reads its members directly.
                OutDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem( _
                        _DeviceData.Authentication.AuthSetting, _
                        Nothing, IsConvertTrack)

                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    OutDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection( _
                        _DeviceData.Authentication.UserCollection, _
                        _AppOption)
                End If

                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    ' IsMonochrome reaches only the track conversion; the user conversion receives
                    ' the options alone.
                    OutDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection( _
                        _DeviceData.Authentication.TrackCollection, _
                        _AppOption, IsMonochrome)
                End If
            End If


            Return OutDeviceData

        End Function

    End Class
End Namespace
