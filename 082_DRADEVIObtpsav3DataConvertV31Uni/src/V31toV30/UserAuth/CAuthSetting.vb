' Converts V31 authentication settings back to V30. ConvertItem copies the common, authentication,
' track and public-user sections into the nested objects of the destination. It builds new domain
' and server lists by passing each entry to one of two ConvertList overloads, chosen by the
' entry's type. Edit flags on the settings and on each server entry go through
' Common.CCommon.GetEditFlag.
Imports SrcParameter = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DstParameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V31toV30.UserAuth
    ''' <summary>
    ''' Converts the authentication settings from V31 to V30. Both versions hold the server
    ''' settings in the same form, the flat fields of the default server and the list of up to
    ''' twenty servers, so both are copied.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' source and every nested section it reads must not be Nothing. A Nothing dest is replaced
        ''' by a new object that is returned through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            End If
            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and
                ' PublicUserSetting are written into the objects dest already holds rather than
                ' replaced, so a passed dest keeps its own instances.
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
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' Both lists are rebuilt from scratch, so converting into a dest that
                        ' already holds lists discards their old entries instead of appending, and
                        ' entry order follows the source.
                        .ActiveDirectoryDomainInfoList = New DstParameter.CActiveDirectoryDomainInfoList()
                        For Each domain As SrcParameter.CActiveDirectoryDomainInfo In source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList
                            ' Example: three source domains give a three-entry list in the same
                            ' order, each entry a new object.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(domain))
                        Next
                        .DefaultServer = source.AuthMode.ServerSetting.DefaultServer
                        .AuthenticationServerInfoList = New DstParameter.CAuthenticationServerInfoList()
                        For Each server As SrcParameter.CAuthenticationServerInfo In source.AuthMode.ServerSetting.AuthenticationServerInfoList
                            .AuthenticationServerInfoList.Add(ConvertList(server))
                        Next
                    End With
                End With

                ' Only TrackType is carried over from the track mode.
                .TrackMode.TrackType = source.TrackMode.TrackType

                ' Public-user limits are copied field by field in the same shape as the per-track
                ' limits, with the Limit values unchanged.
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
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies index, entry and domain name into a new V30 domain entry. The compiler picks this
        ''' overload from the type of the loop variable.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As SrcParameter.CActiveDirectoryDomainInfo) As DstParameter.CActiveDirectoryDomainInfo
            Dim dest As New DstParameter.CActiveDirectoryDomainInfo
            dest.Index = source.Index
            dest.Entry = source.Entry
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V30 server entry. The nested ActiveDirectoryInfo, NtlmInfo and NdsInfo are
        ''' filled in place, so they must exist on both the new object and source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As SrcParameter.CAuthenticationServerInfo) As DstParameter.CAuthenticationServerInfo
            Dim dest As New DstParameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ServerName = source.ServerName
                .ServerType = source.ServerType
                ' All three directory blocks are copied regardless of ServerType, so settings for
                ' unselected server types survive the conversion.
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryInfo.ActiveDirectoryDomain
                .NtlmInfo.NtlmDomain = source.NtlmInfo.NtlmDomain
                .NdsInfo.NdsTree = source.NdsInfo.NdsTree
                .NdsInfo.NdsContext = source.NdsInfo.NdsContext
                ' The entry's own edit flag is mapped too, so each server's add, change and delete
                ' marks reach V30.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

    End Class
End Namespace
