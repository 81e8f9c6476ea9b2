' Builds V40 device objects from their V53 counterparts. DeviceToV40 copies the device identity,
' and DataDataToV40 assembles the address and authentication sections by handing each collection
' and the authentication setting to the matching V53toV40 converter. CCommon translates edit flags
' between the two enum types.
Namespace V53toV40
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new V40 device with the six identity fields copied unchanged; _Device
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV53.CDevice) As DataObjectV40.CDevice
            '機器情報の作成
            Dim objDevice As New DataObjectV40.CDevice

            With objDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return objDevice
        End Function

        ''' <summary>
        ''' The result always has an Address object, even when the source has none, so callers get
        ''' an empty address section rather than Nothing. Authentication is created only when the
        ''' source has one. Each source collection that is Nothing is skipped, and the V40 property
        ''' keeps whatever the new object starts with.
        ''' </summary>
        Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV40.Device.CDeviceData
            Dim objDeviceData As New DataObjectV40.Device.CDeviceData
            objDeviceData.Address = New DataObjectV40.Device.CAddress
            Dim IsNeedTrack As Boolean
            Dim objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting

            'アドレス情報の変換
            If _DeviceData.Address IsNot Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証情報の変換
            If Not _DeviceData.Authentication Is Nothing Then
                objDeviceData.Authentication = New DataObjectV40.Device.CAuthentication
                ' BulkFunctionConvertUserSelect decides how a "UserSelect" tracking type is
                ' rewritten in CAuthSetting.ConvertItem. objAuthSetting is set to Nothing so
                ' ConvertItem creates a fresh setting. The source authentication must carry an
                ' AuthSetting, since ConvertItem reads its members directly.
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                objAuthSetting = Nothing
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, objAuthSetting, IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return objDeviceData
        End Function

    End Class
End Namespace

Namespace V53toV40.Common
    Public Class CCommon
#Region "リストの転送"
        ''' <summary>
        ''' Maps each of the seven V53 edit flags to the V40 member of the same name. A value
        ''' outside these cases leaves the Select without a Return, so the function yields the
        ''' default value of the V40 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

#End Region

    End Class
End Namespace
