' Converts V55 user-authentication settings into the V32 model and rewrites values that are mapped
' differently between the two. ConvertItem works through the common mode, the auth mode with its
' server block, the track mode and the public-user block, in that order. It copies fields first
' and then overwrites some of them with values derived from the V55 string settings. ConvertList
' turns one Active Directory domain entry into its V32 form and is called once per entry while the
' domain list is rebuilt. The caller's IsNeedTrack flag decides how a user-selectable track mode
' is resolved.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V55toV32.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Writes into dest, creating it when it is Nothing and handing it back through ByRef, and
        ''' returns that same instance. Only the listed fields are set. Anything else on a passed-in
        ''' dest survives, except the domain list, which is always rebuilt.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, _
                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                    ByVal IsNeedTrack As Boolean _
                                    ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            'Initialize target object if not initialized
            If dest Is Nothing Then
                ' The nested blocks written below (CommonMode, AuthMode, ServerSetting,
                ' FunctionLimit, TrackMode, PublicUserSetting and its limit objects) are entered
                ' with With and never created here, so they must already be non-null on dest. The
                ' matching source parts are also read without null checks.
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' Two combined V55 modes are reduced to a single type. For example, AuthType
                    ' "DeviceAndServer" with DefaultAuthType "Server" yields "Server", and
                    ' "DeviceAndExtServer" always yields "Device". Any other string, such as
                    ' "Device", passes through unchanged.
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
                        ' The value "NdsOverTcpIp" becomes "Nds"; every other server type string
                        ' is copied unchanged, including empty or unrecognised ones.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The list is always replaced, so domains from a passed-in dest do not
                        ' linger. Each source entry is converted by ConvertList and appended in
                        ' order; an empty source list leaves the new list empty, and a null one
                        ' fails on Count.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        With .FunctionLimit
                            ' These seven flags are copied first, but five of them also have a V55
                            ' string setting and are overwritten below. Only IsEnableBox and
                            ' IsEnableScanToUsb keep the value copied here.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' The With target here is the source limit, so every write to the
                            ' destination must spell out the full dest path. Only the exact string
                            ' "Off" disables a function. Any other value, such as "All",
                            ' "BlackOnly" or Nothing (which VB compares as an empty string),
                            ' enables it.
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

                        End With
                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' A "UserSelect" track type is resolved from IsNeedTrack: True gives
                    ' "OnWithUserAuthentication" and False gives "None". Any other type is kept as
                    ' copied. DataDataToV32 takes the flag from the application option.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                With .PublicUserSetting
                    ' Public-user identity, track assignment and print limits are copied directly,
                    ' with the password taken as stored in the source. The IsPrint and IsSend
                    ' values copied here are recomputed further down from the V55 string settings.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password

                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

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

                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'Convert to Version 3.2 functionlimit
                        With source.PublicUserSetting.FunctionLimit
                            ' Uses the same mapping as the server function limit: only "Off" gives
                            ' False, so a missing value enables the function.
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


                            ' Print permission follows the most permissive of the print,
                            ' print-send and copy settings. Any "All" allows colour and black,
                            ' otherwise any "BlackOnly" allows black only, otherwise neither is
                            ' allowed. For example, EnablePrint2 "BlackOnly" with EnableCopy2
                            ' "All" sets both to True, because the "All" test runs first.
                            If .EnablePrint2 = "All" OrElse _
                                .EnablePrintSend2 = "All" OrElse _
                                .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse _
                                .EnablePrintSend2 = "BlackOnly" OrElse _
                                .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Color send is off unless scan or fax send is "All". For
                            ' example, EnableScan2 = "Off" with EnableFaxSend2 = "All" keeps it
                            ' on. This overwrites the ColorSend.IsSend copied earlier.
                            If .EnableScan2 <> "All" AndAlso _
                               .EnableFaxSend2 <> "All" Then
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
        ''' Converts one Active Directory domain entry into a new V32 object holding the source's
        ''' Index, Entry and domain. ConvertItem calls it once per list item.
        ''' </summary>
        Public Shared Function ConvertList _
        (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function


    End Class
End Namespace
