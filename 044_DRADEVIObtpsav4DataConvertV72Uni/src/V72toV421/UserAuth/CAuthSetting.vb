' Converts the user-authentication settings from V72 to V421. ConvertItem fills a given or new
' destination section by section: common mode, auth mode with its server setting, track mode and
' the public user. Most fields are copied directly, but some are remapped: the auth type, the
' UserSelect track type depending on the caller's flag, and the function-limit flags. Those flags
' are first copied as booleans and then overwritten from the V72 string fields. ConvertList
' converts one Active Directory domain entry and is called once per entry while the domain list is
' rebuilt.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter

Namespace V72toV421.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef and is created when Nothing. Every nested object it holds is written in
        ''' place except the domain list, which is replaced. IsNeedTrack only matters when the
        ''' source track type is UserSelect.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV421.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' CommonMode is a nested object already held by dest, so its three fields are
                ' overwritten rather than the object being replaced.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn           'add(2014.01.10)
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn      'add(2014.01.14)
                End With
                With .AuthMode
                    ' The auth type is remapped: DeviceAndServer takes the source's
                    ' DefaultAuthType instead, DeviceAndExtServer becomes Device, and any other
                    ' value is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn    '2009/07/01
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser    '2009/07/01
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin    '2011/06/01
                    ' Server fields are copied as they are, including the default domain, whatever
                    ' auth type was chosen above.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list is assigned before filling, so entries already in dest are
                        ' dropped and the result holds exactly the source entries, in source
                        ' order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' ConvertList returns a new object per entry, so the source and
                            ' destination lists share no items.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))

                        Next
                        '2009/11/20 DOMAIN問題改修 Start
                        With .FunctionLimit
                            'Print2,PrintSend2,Copy2,Scan2,FaxSend2 には Enable*** = False の時 "Off"(意味は同じだが型が異なる為)がセットされるため,取得不要と言えば不要.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With
                        ' Five of the booleans copied above are now overwritten from the string
                        ' fields: "Off" gives False and any other string gives True. Because VB
                        ' compares a Nothing string as empty, a missing value also gives True.
                        ' IsEnableBox, IsEnableScanToUsb and IsEnableAddressManualInput keep their
                        ' copied values. For example, IsEnablePrint False with EnablePrint2
                        ' "BlackOnly" ends as True.
                        With source.AuthMode.ServerSetting.FunctionLimit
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
                        '2009/11/20 DOMAIN問題改修 End
                    End With
                End With
                With .TrackMode
                    ' The type is copied first and then checked on the destination, so only
                    ' UserSelect is rewritten and every other value passes through.
                    .TrackType = source.TrackMode.TrackType


                    ' @UserSelect=オプションなし@ の場合は
                    ' All・BwOnly の場合 OnWithUserAuthentication にする
                    ' None の場合 None にする
                    If .TrackType = "UserSelect" Then
                        ' With IsNeedTrack True, UserSelect becomes OnWithUserAuthentication; with
                        ' False it becomes None. The flag comes from the caller's application
                        ' option.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                            'add 2010/10/20 start
                        Else
                            .TrackType = "None"
                            'add 2010/10/20 end
                        End If
                    End If

                End With
                With .PublicUserSetting
                    ' Public-user identity, track and icon values are copied unchanged, password
                    ' included.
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
                    ' The total, black-and-white and colour limits are copied with their on flags;
                    ' the IsPrint and IsSend values copied here are replaced further down.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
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

                    '2009/11/20 DOMAIN問題改修 Start
                    With .FunctionLimit
                        'Print2,PrintSend2,Copy2,Scan2,FaxSend2 には Enable*** = False の時 "Off"(意味は同じだが型が異なる為)がセットされるため,取得不要と言えば不要.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        ' The same booleans as for the server setting are copied first; after the
                        ' string override below, they survive only for the three flags that have
                        ' no string counterpart.
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    ' This is the same override as for the server setting: the string fields win
                    ' over the booleans copied just above. The print flags copied from source are
                    ' then overwritten as well. Colour printing is enabled only when one of Print,
                    ' PrintSend and Copy is "All"; black-and-white printing also when one is
                    ' "BlackOnly". For example, all three "Off" gives both False.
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

                        '2度手間に成っている場合はカラーのみデータ変換による仮対策...
                        '恐らく Unity プラグインでの変更が必要
                        If .EnablePrint2 = "All" OrElse _
                           .EnablePrintSend2 = "All" OrElse _
                           .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ' This branch is reached only when none of the three is "All", so
                        ' "BlackOnly" in any one of them is enough. For example, Print2 "Off",
                        ' PrintSend2 "BlackOnly" and Copy2 "Off" give colour False and
                        ' black-and-white True.
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Colour send is turned off only when scan and fax send are both "Off";
                        ' for example, Scan2 "Off" with FaxSend2 "On" still gives True. Both
                        ' branches assign, so the copied ColorSend.IsSend value is always
                        ' replaced.
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                    '2009/11/20 DOMAIN問題改修 End
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts a single domain entry, not a list: each call returns a new V421 object holding
        ''' the source's index, entry and domain name.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                 As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            dest.Index = source.Index
            dest.Entry = source.Entry
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return dest
        End Function
    End Class
End Namespace
