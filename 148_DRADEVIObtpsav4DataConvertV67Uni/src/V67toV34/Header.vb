' Converts a V67 device and its device data into the V34 data model. CConvertDevice is the entry
' point. DeviceToV34 copies the device identity fields, and DataDataToV34 hands each address
' collection to the Address converters and the authentication part to UserAuth.CAuthSetting, CUser
' and CTrack. CCommon.GetEditFlag maps edit flags between the two enum types and is shared by the
' other converters. CAuthSetting.ConvertItem first copies authentication settings and then
' rewrites the function-permission and print/send flags from the string settings, so those copies
' must stay before the rewrites.
Option Strict Off
Option Explicit On 

Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Text
Imports System.Runtime.CompilerServices


Namespace V67toV34
    ''' <summary>
    ''' デバイス情報の変換クラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報変換（6.3→3.4）
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV34(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice


            ' Only the six identity fields below are carried over, and every other V34 device
            ' property stays as the constructor leaves it.
            Dim _device_dest As New DRADEVIO.bt.psa.v4.DataObjectV34.CDevice()


            _device_dest.FWVersion = _Device.FWVersion
            _device_dest.HostAddress = _Device.HostAddress
            _device_dest.MacAddress = _Device.MacAddress
            _device_dest.ModelName = _Device.ModelName
            _device_dest.SysName = _Device.SysName
            _device_dest.SysObjectId = _Device.SysObjectId

            Return _device_dest

        End Function

        ''' <summary>
        ''' デバイスデータの変換
        ''' </summary>
        ''' <param name="_DeviceData">変換元のデバイスデータ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDataToV34(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData


            Dim _device_dest As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData


            '変換漏れ
            _device_dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAddress()
            ' The V34 Address object is created even when the source has no Address, so the result
            ' always has a non-null Address. Each address collection is converted only when it is
            ' present.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _device_dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _device_dest.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _device_dest.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication stays unset on the result when the source has none.
            ' When it is present, _AppOption is dereferenced, so it must not be Nothing.
            If _DeviceData.Authentication IsNot Nothing Then
                _device_dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAuthentication()
                'V40でV34出力するときには、使用範囲がTrackUser選択だとTU/AU対応にする
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' IsNeedTrack decides how a UserSelect track type is mapped inside ConvertItem.
                ' Nothing is passed for the ByRef destination, so a new CAuthSetting is created,
                ' and the return value is what gets stored.
                _device_dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _device_dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' CTrack.CreateCollection yields one V34 track entry per source entry, in the
                    ' same order.
                    _device_dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _device_dest

        End Function

    End Class

    ' 各項目毎に変換するクラスを定義
    Namespace Common
        Public Class CCommon

            ''' <summary>
            ''' Maps each of the seven V67 edit-flag values to the V34 member of the same name. A
            ''' value matching none of the cases reaches End Function without a Return, so the
            ''' function yields the destination enum's default (zero) value.
            ''' </summary>
            Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag
                Select Case objEditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                        Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                        Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                        Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                        Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                End Select
            End Function
        End Class
    End Namespace
    Namespace UserAuth
        ''' <summary>
        ''' Converts the device-wide user authentication settings. ConvertItem fills the whole
        ''' settings tree and uses ConvertList for each Active Directory domain entry.
        ''' </summary>
        Public Class CAuthSetting
            ''Publicデバイス設定
            Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
                Dim _cnt As Integer = 0

                ' The destination is created only when the caller passes none, so an existing V34
                ' setting can be filled in place. The caller in DataDataToV34 passes Nothing and
                ' uses the return value.
                If dest Is Nothing Then
                    dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting()
                End If

                ' source and all its nested parts (CommonMode, AuthMode, ServerSetting,
                ' FunctionLimit, TrackMode, PublicUserSetting and their limit groups) are read
                ' without null checks, so each must be present.
                With dest
                    With .CommonMode
                        .LimitAction = source.CommonMode.LimitAction
                        .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                        '「使用解除」対応
                        .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                    End With
                    With .AuthMode
                        ' "DeviceAndServer" becomes the source's DefaultAuthType,
                        ' "DeviceAndExtServer" becomes "Device", and any other value is copied
                        ' unchanged. For example, a source of "DeviceAndExtServer" gives a V34
                        ' AuthType of "Device".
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
                        With .ServerSetting
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                            .NdsTree = source.AuthMode.ServerSetting.NdsTree
                            .NdsContext = source.AuthMode.ServerSetting.NdsContext
                            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                            'デフォルトドメイン設定の変換対応
                            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                            '変換元パラメータは配列
                            .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                            ' The list is rebuilt from scratch, converting entries by index in
                            ' order through ConvertList. For an empty source list the upper bound
                            ' is -1, so the loop body never runs and the list stays empty.
                            For _cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_cnt)))
                            Next

                            '接続許可の変換 DataObjectV23に追加
                            With .FunctionLimit
                                ' These direct copies are only starting values. For print, scan,
                                ' print-send, copy and fax-send they are overwritten just below
                                ' from the string settings, while box, scan-to-USB and manual
                                ' address input keep the copied value.
                                .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                                .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                                .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                                .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                                .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend

                                .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                                .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                                .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            End With

                            With source.AuthMode.ServerSetting.FunctionLimit
                                '4.0にインポートした時に旧の接続許可を新規に移行する際の移植漏れ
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
                    With .TrackMode
                        ' TrackType is copied and then "UserSelect" is remapped: it becomes
                        ' "OnWithUserAuthentication" when IsNeedTrack is True and "None"
                        ' otherwise. Every other track type passes through unchanged.
                        .TrackType = source.TrackMode.TrackType
                        'V40で変換先の使用範囲が、On-Code、Offでない場合にはSelectに変換するべき
                        If .TrackType = "UserSelect" Then
                            If IsNeedTrack = True Then
                                .TrackType = "OnWithUserAuthentication"
                            Else

                                .TrackType = "None"
                            End If
                        End If
                    End With
                    With .PublicUserSetting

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

                        '基本項目
                        With .TotalPrint
                            .Limit = source.PublicUserSetting.TotalPrint.Limit
                            .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                        End With

                        With .BwPrint
                            .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                            ' IsPrint here and for colour print is only a starting value, replaced
                            ' further down by the rule derived from the string settings.
                            .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                            .Limit = source.PublicUserSetting.BwPrint.Limit
                        End With

                        With .ColorPrint
                            .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                            .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                            .Limit = source.PublicUserSetting.ColorPrint.Limit
                        End With

                        With .ColorSend
                            .IsSend = source.PublicUserSetting.ColorSend.IsSend
                        End With

                        With .FunctionLimit
                            ' As in the server setting, the five flags backed by string settings
                            ' are rewritten below, while box, manual address input and scan-to-USB
                            ' keep these copies.
                            .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                            .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                            'v2.3移行時にプリント、コピーの機能は使用せず、機能使用可能設定でカラー、白黒の使用権が決まるように変更
                            With source.PublicUserSetting.FunctionLimit
                                '接続許可の変換 DataObjectV23に追加
                                If .EnablePrint2 = "Off" Then
                                    ' The same "Off" rule as the server setting applies here: only
                                    ' an exact "Off" disables the function.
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

                                'カラープリントとコピーのどちらかが「全て」に設定されていれば
                                If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                    'カラーも白黒もTrue
                                    dest.PublicUserSetting.ColorPrint.IsPrint = True
                                    ' Any "All" among print, print-send and copy outranks
                                    ' "BlackOnly". With EnablePrint2 = "BlackOnly" and EnableCopy2
                                    ' = "All", this branch is taken and both colour and
                                    ' black-and-white printing are enabled.
                                    dest.PublicUserSetting.BwPrint.IsPrint = True
                                    '白黒用のみであれば
                                ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                    'カラーはFalse 白黒はTrue
                                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                                    ' This branch is reached only when none of the three is "All"
                                    ' but at least one is "BlackOnly". If none is either, both
                                    ' print flags end up False.
                                    dest.PublicUserSetting.BwPrint.IsPrint = True
                                Else
                                    '色も白黒も全てFalse
                                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                                    dest.PublicUserSetting.BwPrint.IsPrint = False
                                End If

                                ' Colour send is disabled only when scan and fax send are both
                                ' exactly "Off". For example, EnableScan2 = "BlackOnly" with
                                ' EnableFaxSend2 = "Off" still enables it.
                                If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                    dest.PublicUserSetting.ColorSend.IsSend = False
                                Else
                                    dest.PublicUserSetting.ColorSend.IsSend = True
                                End If
                            End With
                        End With
                    End With

                End With

                ' The object returned is the one assigned to the ByRef dest, so callers may use
                ' either.
                Return dest
            End Function

            ''' <summary>
            ''' デフォルトドメイン設定の変換対応
            ''' </summary>
            ''' <param name="source"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                ' Copies the index, entry and domain name into a fresh V34 entry, and source must
                ' not be Nothing.
                Dim dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

                With dest
                    .Index = source.Index
                    .Entry = source.Entry

                    .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                End With

                Return dest

            End Function

        End Class

    End Namespace

End Namespace
