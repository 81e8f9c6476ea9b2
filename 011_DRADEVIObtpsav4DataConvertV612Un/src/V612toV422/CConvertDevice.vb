' Builds V422 device objects from V612 ones. DeviceToV422 copies the device identity, and
' DataDataToV422 converts the device data. DataDataToV422 assembles the address book and
' authentication sections by handing each collection to its own converter class. The application
' options decide how user-select tracking is resolved and are also passed to the user converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V612toV422
    Public Class CConvertDevice

#Region "DeviceToV422"
        ''' <summary>
        ''' Copies the six identity fields into a new V422 device; nothing else is carried over.
        ''' </summary>
        Public Shared Function DeviceToV422(ByVal _Device As DataObjectV612.CDevice) As DataObjectV422.CDevice
            Dim V422 As New DataObjectV422.CDevice
            V422.FWVersion = _Device.FWVersion
            V422.HostAddress = _Device.HostAddress
            V422.MacAddress = _Device.MacAddress
            V422.ModelName = _Device.ModelName
            V422.SysName = _Device.SysName
            V422.SysObjectId = _Device.SysObjectId
            Return V422
        End Function
#End Region

#Region "DataData"

        Public Shared Function DataDataToV422(ByVal _DeviceData As DataObjectV612.Device.CDeviceData, _
                                              ByVal _AppOption As CAppOption) As DataObjectV422.Device.CDeviceData

            Dim V422 As New DataObjectV422.Device.CDeviceData()
            ' The V422 Address is always created, even when the source has none. Each collection
            ' is converted only when it is present in the source and is otherwise left at the V422
            ' default.
            V422.Address = New DataObjectV422.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    V422.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    V422.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    V422.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is built only when the source has it. The V612 AuthSetting is
                ' converted without a null check, so it must be present whenever Authentication
                ' is.
                V422.Authentication = New DataObjectV422.Device.CAuthentication
                Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as dest so ConvertItem creates a new setting. The
                ' BulkFunctionConvertUserSelect option decides whether a "UserSelect" track type
                ' becomes "OnWithUserAuthentication" (True) or "None" (False).
                V422.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    V422.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    V422.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return V422
        End Function

#End Region

    End Class

End Namespace
