' Converts a V50 user authentication setting into its V30 form. ConvertItem fills either a
' caller-supplied V30 object or a new one, in this order: common mode, authentication mode with
' its server settings and function limits, tracking mode, and then the public user setting. It
' returns that same object. Most values are copied unchanged. The NDS server type name, the
' UserSelect tracking type, and each function-limit flag that V50 holds as a string mode are
' remapped, and colour sending treats black-only scan and fax like Off. ConvertList builds one V30
' Active Directory domain entry and is called by ConvertItem once for each source entry.
Imports V50Obj = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V30Obj = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V50toV30.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest and returns it. When dest is Nothing a new object is created, and because
        ''' dest is ByRef a caller that passes a variable sees that variable updated. A non-null
        ''' dest is reused, so only the members assigned below are overwritten and any others keep
        ''' their earlier values. IsNeedTrack matters only when the source tracking type is
        ''' UserSelect. source and its nested objects are read without null checks, so each of them
        ''' must be set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V50Obj.Device.UserAuth.CAuthSetting, ByRef dest As V30Obj.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V30Obj.Device.UserAuth.CAuthSetting
            Dim index As Integer
            If IsNothing(dest) Then
                dest = New V30Obj.Device.UserAuth.CAuthSetting
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        ' Only the exact string NdsOverTcpIp is renamed to Nds. Every other server
                        ' type, including Nds itself, passes through as is.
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
                        ' The domain list is replaced with a new empty one each time, so entries
                        ' left on a reused dest are dropped instead of merged.
                        .ActiveDirectoryDomainInfoList = New V30Obj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Entries are copied in source order. With an empty source list the range
                        ' is 0 To -1 and the body never runs. Example: three entries give indices
                        ' 0, 1 and 2, each passed through ConvertList.
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next
                        With .FunctionLimit
                            ' These Boolean copies are provisional. Five of them are overwritten
                            ' just below from the string modes, and only IsEnableBox keeps the
                            ' value copied here.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            ' From here the leading dot refers to the source limits, so writes to
                            ' the destination spell out the full dest path. Each of the five
                            ' string modes below collapses to a Boolean: only Off gives False,
                            ' while BlackOnly, All or any other value gives True. A black-only
                            ' mode therefore still counts as enabled.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' change print mode for v3.0
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                ' The same Off-only rule applies here. Example: EnablePrintSend2 =
                                ' All sets IsEnablePrintSend to True.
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
                                'change scan mode for v3.0
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                'change FAX mode for v3.0
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                            End With
                        End With
                    End With
                End With
                ' The V50 type is copied first and then tested, so only UserSelect is rewritten
                ' and every other track type passes through unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            ' UserSelect becomes OnWithUserAuthentication when IsNeedTrack is True
                            ' and None when it is False, so the V30 result does not carry
                            ' UserSelect.
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' Identity and tracking values, including the password, are copied as they are.
                ' The print and send permissions copied in the nested blocks are recomputed
                ' further down from the V50 string modes.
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
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        ' This IsPrint, like the colour one below and ColorSend.IsSend, is
                        ' replaced later in the method, so the value copied here does not reach
                        ' the result.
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
                        ' As with the server limits, five of these flags are overwritten below and
                        ' only IsEnableBox keeps the copied value.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        ' Derives the public user flags from the source string modes. The five
                        ' enable flags use the same Off-only rule as the server limits, and the
                        ' print and send permissions follow after them.
                        With source.PublicUserSetting.FunctionLimit
                            ' change print mode for v3.0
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
                            'change scan mode for v3.0
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If
                            'change FAX mode for v3.0
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            ' Tests run in priority order. Any All among print, print-and-send and
                            ' copy enables both colour and black-and-white printing. Failing that,
                            ' any BlackOnly enables black-and-white only. Otherwise both are
                            ' disabled. Example: print BlackOnly, send All and copy Off take this
                            ' first branch and give True for both. Scan and fax modes play no part
                            ' in this choice.
                            If .EnablePrint2() = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                'All
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ' Reached only when none of the three modes is All. Example: print
                            ' BlackOnly, send Off and copy Off give colour False and
                            ' black-and-white True.
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                'BlackOnly
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                'No AuthPrint
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                ' Example: all three modes Off give False for both.
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Sending stays allowed unless scan and fax are each "Off" or "BlackOnly".
                            ' Scan "Off" with fax "All" still gives True.
                            If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                                ' Example: scan BlackOnly with fax Off lands here and disables
                                ' colour sending, even though IsEnableScan above was set to True
                                ' for the same input.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                End With

            End With

            ' This is the same object that dest now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V30 domain entry from one V50 entry by copying Index, Entry and
        ''' ActiveDirectoryDomain. Index is kept from the source and is not renumbered from the loop
        ''' position in ConvertItem. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V50Obj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V30Obj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim toData As New V30Obj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With toData
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return toData
        End Function
    End Class
End Namespace
