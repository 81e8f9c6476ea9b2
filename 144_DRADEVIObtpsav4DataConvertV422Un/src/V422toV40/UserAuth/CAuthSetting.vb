' Converts a v4.22 user authentication setting into the v4.0 form. ConvertItem walks the nested
' groups in turn and copies each field onto the destination: common mode, authentication mode with
' its server settings and function limits, tracking mode, and the public user's settings and print
' quotas. Only the server type string is translated. The Active Directory domain list is rebuilt
' from scratch, with ConvertList copying one entry at a time. The destination is taken ByRef and
' created when Nothing; its nested group objects are written into without being created, so they
' must already exist.
Imports dataObjectV422 = DRADEVIO.bt.psa.v4.DataObjectV422


Namespace V422toV40.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As dataObjectV422.Device.UserAuth.CAuthSetting, ByRef dest As dataObjectV40.Device.UserAuth.CAuthSetting) As dataObjectV40.Device.UserAuth.CAuthSetting

            Dim idx As Integer = 0

            ' CConvertDevice.DataDataToV40 passes Nothing, so on that path this branch creates the
            ' setting, and through ByRef the new object also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New dataObjectV40.Device.UserAuth.CAuthSetting()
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
                        ' This is the only translated value: "NdsOverTcpIp" becomes "Nds", and
                        ' every other string, including Nothing, is copied unchanged.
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

                        ' A new list replaces any existing one, so entries already on dest are
                        ' discarded rather than merged. For a source of 2 domains idx runs 0 to 1
                        ' and two converted entries are added in order; an empty source leaves the
                        ' new list empty.
                        .ActiveDirectoryDomainInfoList = New dataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(idx)))
                        Next

                        ' This FunctionLimit is the one under ServerSetting. It is separate from
                        ' the public user's FunctionLimit set below, and each is copied from its
                        ' own source group.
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

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The OverWritePassword flag and the Password are copied as they are, with no
                    ' transformation or check between them.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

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

                    ' Each quota's Limit and on/off flag are copied independently, so a Limit
                    ' value is carried over even when IsLimitOn is false.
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
                End With
            End With

            Return dest

        End Function


        ''' <summary>
        ''' Builds a new v4.0 entry on each call rather than reusing one, so entries in the rebuilt
        ''' list never share an object; source must not be Nothing, since its members are read
        ''' directly.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As dataobjectv422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As dataobjectv40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New dataobjectv40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
