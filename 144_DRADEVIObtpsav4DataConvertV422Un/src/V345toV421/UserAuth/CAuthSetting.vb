' Converts V345 user authentication settings into the V421 type. ConvertItem walks the common,
' auth, server, track and public-user blocks and copies each field into the matching nested object
' of dest. There are two exceptions: the server type "NdsOverTcpIp" is renamed to "Nds", and the
' Active Directory domain list is rebuilt entry by entry through ConvertList. CConvertDevice calls
' ConvertItem with Nothing, so a fresh object is created there.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth

Namespace V345toV421.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' source must be fully populated, since every nested block is read without checks. dest is
        ''' created when Nothing. The nested blocks are written in place through the With blocks, so
        ''' they must already exist on dest.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As V345.CAuthSetting, ByRef dest As V421.CAuthSetting) As V421.CAuthSetting

            Dim iIndex As Integer = 0

            If dest Is Nothing Then
                dest = New V421.CAuthSetting
            End If

            With dest
                'Common
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'Auth
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'Server
                    With .ServerSetting
                        ' This is the one value translated rather than copied: "NdsOverTcpIp"
                        ' becomes "Nds", and any other server type string, including Nothing,
                        ' passes through unchanged.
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

                        ' A new list replaces dest's existing one, so repeated conversion into the
                        ' same dest does not accumulate domains; two source domains yield exactly
                        ' two entries, in order.
                        .ActiveDirectoryDomainInfoList = New V421.Parameter.CActiveDirectoryDomainInfoList
                        For iIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iIndex)))
                        Next

                        'FunctionLimit
                        With .FunctionLimit
                            ' The server-level function limits are copied flag by flag; the public
                            ' user's limits further down are converted separately from their own
                            ' source block.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        End With
                    End With
                End With
                'Track
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                'PublicUser
                With .PublicUserSetting
                    ' The public user's identity and credentials, including the password, are
                    ' copied verbatim with no transformation.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    End With
                    ' Print limits are copied as stored; the Limit values are not checked against
                    ' IsLimitOn here, and their range is not checked either.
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
                    ' Only the IsSend flag is carried over for colour sending.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                End With
            End With

            Return dest

        End Function


        ''' <summary>
        ''' Creates a new V421 entry on each call, copying Index, Entry and the domain name, so the
        ''' V421 list never shares entry objects with the V345 list.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As V345.Parameter.CActiveDirectoryDomainInfo) As V421.Parameter.CActiveDirectoryDomainInfo
            Dim objData As New V421.Parameter.CActiveDirectoryDomainInfo

            With objData
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return objData
        End Function

    End Class

End Namespace
