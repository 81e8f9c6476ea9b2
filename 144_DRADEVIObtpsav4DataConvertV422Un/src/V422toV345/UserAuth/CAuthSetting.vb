' Converts a V422 user-authentication setting into the V345 one. ConvertItem walks the source
' section by section: common mode, auth mode with its server setting and function limits, track
' mode and the public user. It writes each value into the matching sub-object that dest already
' holds. Values are copied unchanged except for one renamed server type, and the Active Directory
' domain list is rebuilt entry by entry through ConvertList. CConvertDevice calls ConvertItem with
' a Nothing dest, so there a fresh V345 setting is always produced.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V422toV345.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' A Nothing dest is replaced by a new V345 setting, assigned back through ByRef and
        ''' returned. Otherwise dest is updated in place, and any member not listed here keeps its
        ''' earlier value. Source and every nested section are read unconditionally, so all must be
        ''' set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V422.Device.UserAuth.CAuthSetting, ByRef dest As V345.Device.UserAuth.CAuthSetting) As V345.Device.UserAuth.CAuthSetting

            Dim cnt As Integer = 0

            If dest Is Nothing Then
                dest = New V345.Device.UserAuth.CAuthSetting
            End If
            With dest
                ' Common Mode
                With .CommonMode
                    ' Sub-objects such as CommonMode are not replaced; only their properties are
                    ' overwritten, so dest must already expose them.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                ' Auth Mode
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' Auth Mode ServerSetting
                    With .ServerSetting
                        ' This is the only value rewritten. The exact string NdsOverTcpIp becomes
                        ' Nds, while any other server type, Nothing included, is copied as is.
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

                        ' ActiveDirectoryDomainInfoList can not be empty so there is no need to clear it
                        .ActiveDirectoryDomainInfoList = New V345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The list is replaced with a new one and filled by index, so order is
                        ' kept and two source entries give two new entries in the same order. An
                        ' empty source makes Count - 1 = -1, so the loop is skipped and the list
                        ' stays empty.
                        For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Each entry goes through ConvertList, so the new list holds fresh
                            ' V345 objects rather than references to the source entries.
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(cnt)))
                        Next
                        ' This FunctionLimit belongs to the server setting and is separate from
                        ' the public user's FunctionLimit copied further down; both carry the same
                        ' eight flags.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With
                    End With
                End With
                ' Track Mode
                With .TrackMode
                    ' Track mode carries only its type.
                    .TrackType = source.TrackMode.TrackType
                End With
                ' Public User Setting (AuthUserSetting without OutputSetting)
                With .PublicUserSetting
                    ' The public user's identity, track and icon fields are copied verbatim, with
                    ' no numbering or validation here.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The password and the OverWritePassword flag are copied as they stand, with
                    ' no hashing or checking in this method.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    ' Public User Setting - Function Limit
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    ' Public User Setting - Total Print
                    With .TotalPrint
                        ' Limits and their on flags for total, black-and-white and color printing
                        ' are copied as raw values with no range checks, so a V422 limit reaches
                        ' V345 unchanged.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    ' Public User Setting - Bw Print
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' Public User Setting - Color
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' Public User Setting - Color Send
                    With .ColorSend
                        ' Color send carries only its IsSend flag.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts a single domain entry despite its name. It always creates a new V345 object,
        ''' copies index, entry and domain name, and is called once per list entry by ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New V345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class

End Namespace
