' Converts a v4 user-authentication setting into the v3 model, copying most fields and rewriting
' those whose values differ between the two. ConvertItem fills the common mode, authentication
' mode, server setting, track mode and public-user setting of an existing or new v3 object, and
' calls ConvertList once per Active Directory domain entry. Several v3 booleans are first copied
' from their v4 counterparts and then overwritten from v4 string fields, so the later assignments
' win and that order must be kept. The IsNeedTrack argument decides how a v4 "UserSelect" track
' type maps to v3.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter

Namespace V55toV31.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Only dest is checked for Nothing; every nested source object read here must be non-null.
        ''' When dest is Nothing a new object is created and also handed back through the ByRef
        ''' argument.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV55.Device.UserAuth.CAuthSetting, _
                                  ByRef dest As v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v3.DataObjectV31.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New v3.DataObjectV31.Device.UserAuth.CAuthSetting()
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    'v4.0将DeviceAndServer分解为Device + User Info
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' These mode flags are copied unchanged, whichever AuthType mapping was chosen
                    ' above.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        'Ver3.0(Color/Mono)中Ver2.0 NdsOverTcpIp被改名为「Nds」
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        ' The domain, NTLM and NDS fields are copied as given, whether or not the
                        ' ServerType was renamed.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The v3 domain list is replaced by a new one rather than appended to, so
                        ' converting repeatedly into the same dest does not pile up entries. Each
                        ' source entry is converted in order by ConvertList.
                        .ActiveDirectoryDomainInfoList = New v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                        'v3.0(Color/Mono)里被废止
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next

                        '数字和新增
                        With .FunctionLimit
                            ' These copies are provisional: print, scan, print-send, copy and
                            ' fax-send are overwritten just below from the v4 string fields.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            ' IsEnableBox has no string counterpart in the code below, so this
                            ' copied value is final.
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                            ' The inner With targets the source, so the dest path has to be
                            ' written out in full inside it. A string field of "Off" gives False;
                            ' any other value, such as "BlackOnly", "All" or an empty string,
                            ' gives True.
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
                    ' The type is copied first and then tested on dest. Only "UserSelect" is
                    ' translated: to "OnWithUserAuthentication" when IsNeedTrack is True, and to
                    ' "None" otherwise. Every other type is kept as it is.
                    .TrackType = source.TrackMode.TrackType

                    ' ver3.0会参考认证设置 
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' 公共用户设定 
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied verbatim,
                    ' including the password as the v4 object holds it.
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
                        ' The total print limit has no string-derived counterpart, so its copied
                        ' Limit and IsLimitOn are final.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    ' The IsPrint values copied here for black-and-white and colour are always
                    ' recomputed further down from the v4 string fields, so these copies do not
                    ' survive; only the limits stay.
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
                        ' This copy is overwritten below from the scan and fax-send fields.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        '数字和新增
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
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

                            ' Print permission is derived from print, print-send and copy
                            ' together. Any "All" enables both colour and black-and-white;
                            ' otherwise any "BlackOnly" enables black-and-white only; otherwise
                            ' both are off. For example, print "BlackOnly" with copy "All" gives
                            ' both True, because the "All" test runs first.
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

                            ' Colour sending is allowed only when scan or fax send is "All".
                            ' Scan "Off" with fax send "BlackOnly" gives False.
                            If .EnableScan2 <> "All" AndAlso .EnableFaxSend2 <> "All" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                End With
            End With

            ' Returns the same object that dest now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' 将v4 CActiveDirectoryDomainInfo转换为v3 CActiveDirectoryDomainInfo
        ''' </summary>
        ''' <param name="source">原数据</param>
        ''' <returns>v3 CActiveDirectoryDomainInfo</returns>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Each call returns a new v3 object with Index, Entry and the domain copied unchanged;
            ' source must not be Nothing.
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
    End Class
End Namespace
