' Converts V422 user authentication settings into V32 ones. ConvertItem fills an existing or new
' destination section by section: common mode, auth mode with its server settings and function
' limits, track mode, and the public user setting with its print limits. It renames one server
' type and rebuilds the Active Directory domain list, converting each entry with ConvertList.
' Source sub-objects are read without Nothing checks, and the destination's sub-objects are
' written into rather than created, so both sides must already have them.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V422toV32.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CAuthSetting, ByRef dest As V32.Device.UserAuth.CAuthSetting) As V32.Device.UserAuth.CAuthSetting

        ' Loop index for the Active Directory domain list below.
        Dim i As Integer = 0

        ' dest is ByRef. When Nothing is passed, as DataDataToV32 does, the new settings object is
        ' also written back to the caller's variable.
        If dest Is Nothing Then
            dest = New V32.Device.UserAuth.CAuthSetting
        End If

        With dest

            ' CommonMode and the other destination sections are used without Nothing checks, so
            ' they must already exist on the destination.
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
                    ' This is the only value translation in the method. The server type
                    ' "NdsOverTcpIp" becomes "Nds", and every other value, including an empty
                    ' string or Nothing, is copied unchanged.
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

                    ' The domain list is always replaced by a new collection, so entries already
                    ' on the destination are dropped rather than merged. Two source entries give
                    ' two converted entries in the same index order, and an empty source gives an
                    ' empty list.
                    .ActiveDirectoryDomainInfoList = New V32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next i

                    ' The same seven function flags are copied again for the public user below, so
                    ' any change to the flag set has to be made in both places.
                    With .FunctionLimit
                        '機能停止
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                End With
            End With

            ' Track mode carries only its type, copied as it is.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            With .PublicUserSetting
                ' The public user's identity, password, overwrite flag and track assignment are
                ' copied as they are, with no checks on the values.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password

                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                '機能停止
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                End With

                'トータル
                With .TotalPrint
                    ' Limits are copied as raw values together with their on flags, with no range
                    ' checks, so a limit is passed across even while its flag is off.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'モノクロ
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'カラー
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'Color送信
                With .ColorSend
                    ' The colour send section carries only its IsSend flag.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend

                End With

            End With

        End With

        ' Returns the same object that was written back through dest, so callers may use either
        ' one.
        Return dest

    End Function

    ''' <summary>
    ''' Converts a single domain entry, not a list, into a new V32 object carrying its index, entry
    ''' value and domain name. Assigning to the function name works the same as Return.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New V32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        '正常/例外処理が終了時点のデータを返却
        ConvertList = dest

    End Function

End Class

End Namespace
