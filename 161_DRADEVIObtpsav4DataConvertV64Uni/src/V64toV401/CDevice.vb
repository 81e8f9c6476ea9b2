' Converts device identity and device data, covering address book entries and user authentication
' settings, from V64 objects into V401 objects. DeviceToV401 copies the identity fields into a new
' object. DataDataToV401 builds a new CDeviceData and converts each address collection and
' authentication part only when the source part exists, delegating to the Address and UserAuth
' converters. It passes the application option that decides how a user-selectable tracking mode is
' resolved. CAuthSetting.ConvertItem remaps authentication types and resolves that tracking mode.
' It also lets the string-valued function limits override the boolean ones. GetEditFlag maps
' edit-state enum members one to one.
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V64toV401
#Region "レベル１オブジェクト"
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new V401 device filled only with the six identity fields (firmware
        ''' version, host and MAC address, model name, system name and object id); nothing else is
        ''' carried over.
        ''' </summary>
        Public Shared Function DeviceToV401(ByVal _Device As V64.CDevice) As V401.CDevice
            'インタフェース機器情報
            Dim ret As New V401.CDevice

            ret.FWVersion = _Device.FWVersion
            ret.HostAddress = _Device.HostAddress
            ret.MacAddress = _Device.MacAddress
            ret.ModelName = _Device.ModelName
            ret.SysName = _Device.SysName
            ret.SysObjectId = _Device.SysObjectId

            Return ret

        End Function


        ''' <summary>
        ''' The result always carries a new CAddress, even when the source has no Address, so
        ''' callers can read ret.Address without a Nothing check. Authentication, by contrast, is
        ''' only assigned when the source has one; otherwise it stays as the V401 constructor left
        ''' it.
        ''' </summary>
        Public Shared Function DataDataToV401(ByVal _DeviceData As V64.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
As V401.Device.CDeviceData
            'デバイス情報
            Dim ret As New V401.Device.CDeviceData

            '-------------------------------------------
            '//Address
            '-------------------------------------------
            ret.Address = New V401.Device.CAddress
            ' Each address collection is converted independently. A missing source collection
            ' leaves the matching collection of the new CAddress untouched, instead of setting it
            ' to an empty converted list.
            If Not _DeviceData.Address Is Nothing Then
                'Convert Abbr
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'Convert GroupAbbr
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    ret.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'Convert ProgramKey
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    ret.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If
            '-------------------------------------------
            '//Authentication
            '-------------------------------------------
            If Not _DeviceData.Authentication Is Nothing Then
                ret.Authentication = New V401.Device.CAuthentication

                ' This flag travels to CAuthSetting.ConvertItem as IsNeedTrack. There, a V64 track
                ' type of "UserSelect" becomes "OnWithUserAuthentication" when it is True and
                ' "None" when it is False.
                Dim IsNeedUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Nothing is passed as dest so ConvertItem creates a fresh V401 AuthSetting. The
                ' source AuthSetting is read directly, so it must be present whenever
                ' Authentication is.
                ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedUserSelect)

                ' AuthUser情報
                '-------------
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' Unlike the abbreviation and track converters, user conversion receives the
                    ' whole application option object, so its result can depend on more than the
                    ' source data.
                    ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return ret

        End Function

    End Class
#End Region
End Namespace

Namespace V64toV401.Common
    ''' <summary>
    ''' Shared helpers used across the V64 to V401 converters.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each of the seven listed V64 edit flags to the V401 member of the same name. Any
        ''' other value falls through the Select, and the function then returns the enum's default
        ''' zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate







            End Select
        End Function

    End Class

End Namespace

Namespace V64toV401.UserAuth
#Region "レベル２オブジェクト：基本設定(AuthSetting)"

    ''' <summary>
    ''' Converts the user authentication settings block, including common, authentication, tracking
    ''' and public-user parts, into its V401 form.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Creates dest when it is Nothing. The nested CommonMode, AuthMode, ServerSetting,
        ''' FunctionLimit, TrackMode and PublicUserSetting objects are written in place, so the V401
        ''' constructor must create them. IsNeedTrack only affects the "UserSelect" track type.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V64.Device.UserAuth.CAuthSetting, ByRef dest As V401.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As V401.Device.UserAuth.CAuthSetting

            Dim i As Integer

            If dest Is Nothing Then
                dest = New V401.Device.UserAuth.CAuthSetting
            End If

            With dest
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode
                    ' Combined authentication types are collapsed. "DeviceAndServer" takes the
                    ' source's DefaultAuthType instead, and "DeviceAndExtServer" becomes "Device".
                    ' Any other string, for example "Device", is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'ServerSetting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        '↓ver.2.2.4-9対応
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        '↑ver.2.2.4-9対応
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        '2011.10.26 default ADドメイン追加 v1.6No.23
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ADドメインリストの追加 Ver.2.2.4-9
                        .ActiveDirectoryDomainInfoList = New V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                        ' The domain list was just replaced by an empty one, so the result holds
                        ' exactly the converted source entries in source order. Each entry is a
                        ' new object built by ConvertList, and an empty source gives an empty
                        ' list.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        'FunctionLimit
                        With .FunctionLimit
                            ' These boolean copies are provisional. The block below overwrites the
                            ' print, print-send, copy, scan and fax flags from the string fields,
                            ' so only Box, ScanToUsb and AddressManualInput keep the copied
                            ' values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact string "Off" disables a function. Any other
                                ' value, such as "All" or "BlackOnly", enables it. Inside this
                                ' With block the dot refers to the source, so the destination is
                                ' written through dest explicitly.
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With
                        End With
                    End With
                End With

                'TrackMode
                With .TrackMode
                    ' The copied value is tested on the destination. Any track type other than
                    ' "UserSelect" is kept exactly as copied.
                    .TrackType = source.TrackMode.TrackType

                    ' For example, "UserSelect" with IsNeedTrack True gives
                    ' "OnWithUserAuthentication", and with IsNeedTrack False gives "None".
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If

                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' Public-user identity fields, including the password and its overwrite flag,
                    ' are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    'TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit   '不要かもしれない
                    End With

                    'ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'FunctionLimit
                    With .FunctionLimit
                        ' Same pattern as the server FunctionLimit. The booleans are copied first,
                        ' then the print, print-send, copy, scan and fax flags are replaced
                        ' according to whether the matching string is "Off".
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend

                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        With source.PublicUserSetting.FunctionLimit
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            ' Derives colour and black-and-white printing from the three
                            ' print-type strings, overriding the IsPrint values copied earlier.
                            ' Any "All" wins over any "BlackOnly". For example, EnablePrint2
                            ' "BlackOnly" with EnableCopy2 "All" sets both to True, while
                            ' "BlackOnly" with the others "Off" gives colour False and
                            ' black-and-white True.
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Sending stays allowed unless both scan and fax are exactly "Off".
                            ' For example, scan "Off" with fax "All" still sets IsSend to True.
                            If .EnableScan2 = "Off" AndAlso _
                               .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With


                    End With

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Returns a new V401 domain entry with the index, entry and domain name copied; the list
        ''' loop above calls it once per source entry.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function
    End Class

#End Region


End Namespace
