' Copies user-authentication settings from V421 into V30. ConvertItem walks the nested blocks
' (common mode, auth mode with its server settings and function limits, track mode, and
' public-user settings) and copies them field by field into the caller's object or a new one. It
' calls ConvertList once per Active Directory domain entry. The server type is the only value
' changed on the way.
Imports DRADEVIO.bt.psa.v3

Namespace V421toV30.UserAuth
    '''<summary>
    '''This class was wrote to convert CAuthSetting object from V4 to V3
    '''</summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef and is created when Nothing; CConvertDevice passes Nothing, so it always
        ''' gets a new object. source and each nested block are dereferenced without checks.
        ''' Existing nested objects on dest are filled in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV30.Device.UserAuth.CAuthSetting) As DataObjectV30.Device.UserAuth.CAuthSetting
            Dim I As Integer = 0
            If dest Is Nothing Then dest = New DataObjectV30.Device.UserAuth.CAuthSetting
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
                        ' Example: "NdsOverTcpIp" is written as "Nds". Any other value, including
                        ' Nothing, is copied unchanged.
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
                        ' The domain list is replaced rather than filled, so earlier entries on
                        ' dest are dropped. Two source entries give two new entries at the same
                        ' positions.
                        .ActiveDirectoryDomainInfoList = New DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For I = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(I)))
                        Next
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        End With
                    End With

                End With

                ' Only the track type is carried over from track mode.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' The public user's identity, address, password and track fields are copied as
                ' plain values. The password travels unchanged along with its overwrite flag.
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
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    End With

                    ' TotalPrint copies only the limit and its switch; the black-and-white and
                    ' color blocks below also copy IsPrint.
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

                    ' Of the color-send block, only the IsSend flag is copied.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                End With
            End With
            Return dest
        End Function


        '''<summary>
        '''This method was wrote to convert CActiveDirectoryDomainInfo from V4 to V3, allow convert CActiveDirectoryDomainInfo in Collection
        '''</summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts a single domain entry into a new V30 object, copying its index, entry and
            ' domain name. Every call returns a distinct instance, so list entries never share
            ' objects.
            Dim objItem As New DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With objItem
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return objItem
        End Function

    End Class
End Namespace
