' Validates a device's user-authentication settings object against a definition object, one item
' at a time, through the inherited chkDefineItem helper. Checks run in a fixed order (CommonMode,
' AuthMode, TrackMode, then StrengthenAuthSetting), and the first rejected item stops the run. On
' a rejection, a constant naming the item is written to the shared
' Validater.ErrorItem_AUTH_SETTING field and False is returned. Several groups are checked only in
' some states: the IP range list, the auth type, the server settings and the reconnect interval
' each depend on other values in the checked object.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Namespace Define.Valid.UserAuth

    ''' <summary>
    ''' AuthSetting
    ''' </summary>
    Public Class AuthSetting
        Inherits Check.CommonCheck


        ''' <summary>
        ''' objCheckObject is the device-side data being validated, and objDefObject supplies the
        ''' matching definition entry for each item. CanUseFilter decides from outside whether the
        ''' IP address ranges take part at all. A False result means
        ''' Validater.ErrorItem_AUTH_SETTING holds the item from the check that stopped the run,
        ''' because each rejecting branch writes it immediately before returning.
        ''' </summary>
        Public Shared Function Valid( _
            ByVal objCheckObject As DataObjectV613.Device.UserAuth.CAuthSetting, _
            ByVal objDefObject As Objects.Auth.CAuthSetting, _
            ByVal CanUseFilter As Boolean) As Boolean

            ' The nested With blocks make every leading-dot member refer to the innermost object
            ' being checked. The definition side has no With, so each objDefObject path is written
            ' out in full and must be kept parallel by hand when items are added or moved.
            With objCheckObject

                '-----------------------------------------------------
                'CommonMode
                '-----------------------------------------------------
                With .CommonMode
                    'LimitAction
                    If chkDefineItem(.LimitAction, objDefObject.CommonMode.LimitAction) = False Then
                        ' Each check in this method follows the same pattern: record the failing
                        ' item's constant, then return at once. Later items are therefore never
                        ' examined once one fails.
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.CommonMode_LimitAction
                        Return False
                    End If
                    'NoAuthPrintOn
                    If chkDefineItem(.NoAuthPrintOn, objDefObject.CommonMode.NoAuthPrintOn) = False Then
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
                        Return False
                    End If
                    'NoAuthPullScanOn
                    If chkDefineItem(.NoAuthPullScanOn, objDefObject.CommonMode.NoAuthPullScanOn) = False Then
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPullScanOn
                        Return False
                    End If
                    'LogoutDisplaySetting
                    If chkDefineItem(.LogoutDisplaySetting, objDefObject.CommonMode.LogoutDisplaySetting) = False Then
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.CommonMode_LogoutDisplaySetting
                        Return False
                    End If

                    'IPAddressRangeSettings
                    If CanUseFilter = True Then
                        With .IPAddressRangeSettings
                            If .IsIPFilterAllow = True Then
                                With .IPAddressRangeList
                                    ' Every entry in the list is compared with the same single
                                    ' AddressRange definition, so all ranges share one rule for
                                    ' start and end. An empty list gives Count - 1 = -1, and the
                                    ' loop runs zero times. With two entries, ii takes 0 and then
                                    ' 1.
                                    For ii As Integer = 0 To .Count - 1
                                        If chkDefineItem(.Item(ii).StartAddress, objDefObject.CommonMode.IPAddressRangeSettings.IPAddressRangeList.AddressRange.StartAddress) = False Then
                                            ' The start-address and end-address failures record
                                            ' the same CommonMode_IPAddressRangeSettings constant.
                                            ' The error item shows only that some range failed,
                                            ' not which bound or which index.
                                            Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.CommonMode_IPAddressRangeSettings
                                            Return False
                                        End If
                                        If chkDefineItem(.Item(ii).EndAddress, objDefObject.CommonMode.IPAddressRangeSettings.IPAddressRangeList.AddressRange.EndAddress) = False Then
                                            Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.CommonMode_IPAddressRangeSettings
                                            Return False
                                        End If
                                    Next
                                End With
                            End If
                        End With
                    End If
                End With
                'AuthMode
                With .AuthMode

                    '****************************************************
                    'Modify 2009/1/14 不具合修正(Middle Server AuthTypeの値を変えない)
                    'Auth Type
                    '****************************************************
                    If Not (.AuthType = "MiddleServer" AndAlso .MiddleServerUse = "On") Then
                        ' AuthType is compared with its definition unless AuthType is
                        ' "MiddleServer" and MiddleServerUse is "On" together. For example,
                        ' AuthType "MiddleServer" with MiddleServerUse "Off" is still checked,
                        ' while "MiddleServer" with "On" passes straight through.
                        If chkDefineItem(.AuthType, objDefObject.AuthMode.AuthType) = False Then
                            Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthType
                            Return False
                        End If
                    End If
                    'ListOn
                    If chkDefineItem(.ListOn, objDefObject.AuthMode.ListOn) = False Then
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_ListOn
                        Return False
                    End If
                    'PublicUser
                    If chkDefineItem(.PublicUser, objDefObject.AuthMode.PublicUser) = False Then
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
                        Return False
                    End If
                    'PublicUserDefaultLogin
                    If chkDefineItem(.PublicUserDefaultLogin, objDefObject.AuthMode.PublicUserDefaultLogin) = False Then
                        ' A failure on PublicUserDefaultLogin records the same AuthMode_PublicUser
                        ' constant as the PublicUser check above.
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
                        Return False
                    End If
                    'BoxAdmin
                    If chkDefineItem(.BoxAdmin, objDefObject.AuthMode.BoxAdmin) = False Then
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_BoxAdmin
                        Return False
                    End If
                    'NoBalanceJobExecution
                    If chkDefineItem(.NoBalanceJobExecution, objDefObject.AuthMode.NoBalanceJobExecution) = False Then
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_NoBalanceJobExecution
                        Return False
                    End If

                    '-- 2011/03/04 v.1.7.53 update start


                    'EnableHomeAddress
                    If chkDefineItem(.EnableHomeAddress, objDefObject.AuthMode.EnableHomeAddress) = True Then
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_EnableHomeAddress
                    End If
                    '-- 2011/03/04 v.1.7.53 update end

                    'EnableURLDestination
                    '-- 2011/03/04 v.1.7.53 update start
                    If chkDefineItem(.EnableURLDestination, objDefObject.AuthMode.EnableURLDestination) = True Then
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_EnableURLDestination
                        '-- 2011/03/04 v.1.7.53 update end
                    End If

                    'SendAddressLimit
                    If chkDefineItem(.SendAddressLimit, objDefObject.AuthMode.SendAddressLimit) = True Then
                        Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_SendAddressLimit
                    End If

                    'ServerSetting(Auth Typeが"Server"の場合のみ)
                    If .AuthType = "Server" OrElse .AuthType = "DeviceAndServer" Then
                        With .ServerSetting

                            '----------------------------------------------------------
                            'Added 2008/04/22 Viewerライブラリの更新に伴う修正
                            'Function Limit 情報のチェックを追加
                            '----------------------------------------------------------
                            'EnableScanToUsb
                            If chkDefineItem(.FunctionLimit.EnableScanToUsb, objDefObject.AuthMode.ServerSetting.FunctionLimit.ScanToUsb) = False Then
                                Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_ServerSetting_FunctionLimit_EnableScanToUsb
                                Return False
                            End If

                            'IntervalTime(ServerReconnect設定がon）
                            If .ServerReconnectSetting.ServerReconnect = "Interval" Then
                                If chkDefineItem(.ServerReconnectSetting.IntervalTime, objDefObject.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime) = False Then
                                    Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_ServerSetting_ServerReconnectSetting_IntervalTime
                                    Return False
                                End If
                            End If
                        End With
                    End If
                End With

                'TrackMode
                'TrackType
                If chkDefineItem(.TrackMode.TrackType, objDefObject.TrackMode.TrackType) = False Then
                    Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.TrackMode_TrackType
                    Return False
                End If

                'StrengthenAuth
                With .StrengthenAuthSetting
                    ' All five domain items are checked on every call. The admin account and the
                    ' admin password both record StrengthenAuth_ActiveDirectoryAdminUser, so a
                    ' failure on either one reports the same item.
                    With .DomainSetting
                        'HostName
                        If chkDefineItem(.HostName, objDefObject.StrengthenAuthSetting.DomainSetting.HostName) = False Then
                            Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.StrengthenAuth_HostName
                            Return False
                        End If
                        'ActiveDirectoryDomainName
                        If chkDefineItem(.ActiveDirectoryDomainName, objDefObject.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName) = False Then
                            Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.StrengthenAuth_ActiveDirectoryDomainName
                            Return False
                        End If
                        'ActiveDirectoryAdminAccount
                        If chkDefineItem(.ActiveDirectoryAdminAccount, objDefObject.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount) = False Then
                            Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.StrengthenAuth_ActiveDirectoryAdminUser
                            Return False
                        End If
                        'ActiveDirectoryAdminPassword
                        If chkDefineItem(.ActiveDirectoryAdminPassword, objDefObject.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword) = False Then
                            Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.StrengthenAuth_ActiveDirectoryAdminUser
                            Return False
                        End If
                        'TimeOut
                        If chkDefineItem(.TimeOut, objDefObject.StrengthenAuthSetting.DomainSetting.TimeOut) = False Then
                            Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.StrengthenAuth_TimeOut
                            Return False
                        End If
                    End With
                End With
            End With

            ' This line is reached only when no check that returned False rejected its item.
            ' Nothing in this method resets Validater.ErrorItem_AUTH_SETTING on this path.
            Return True

        End Function

        Public Shared Function ValidDomainName(ByVal strActiveDirectoryDomain As String, ByVal objDefObject As Objects.Auth.CAuthSetting) As Boolean

            Return True

        End Function
    End Class

End Namespace
