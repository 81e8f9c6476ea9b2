' Converts the V345 user-authentication settings into the V422 model. ConvertItem fills either a
' destination the caller supplies or a new one, section by section: common mode, authentication
' mode with its server settings and function limits, track mode, and the public user's settings
' and print limits. It renames one server type string and rebuilds the Active Directory domain
' list through ConvertList, one element at a time. All other values are copied unchanged. Nested
' objects on the destination are written in place, and only that domain list is replaced.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V345toV422.Common


Namespace V345toV422.UserAuth
''' <summary>
''' CAuthSetting
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    '--------------------------------------------------------------
    '機能：IAuthSetting変換処理
    '引数：IAuthSetting
    '戻値：IAuthSetting
    '備考：
    '--------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV422.Device.UserAuth.CAuthSetting) _
                                                    As DataObjectV422.Device.UserAuth.CAuthSetting
        Dim listIndex As Integer = 0
        ' dest is ByRef, so a new object created for a Nothing argument also reaches the caller;
        ' CConvertDevice passes Nothing to get a fresh one.
        If dest Is Nothing Then dest = New DataObjectV422.Device.UserAuth.CAuthSetting

        With dest
            'common mode
            With .CommonMode
                ' CommonMode and the other nested sections are only written to, never created
                ' here, so the destination object must already contain them.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            'auth mode
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                'server setting
                With .ServerSetting
                    '20110613 Add Start
                    If (source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp") Then
                        ' The server type that V345 stores as NdsOverTcpIp is written as Nds for
                        ' V422; any other string passes through unchanged.
                        .ServerType = "Nds"
                    Else
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                    End If
                    '20110613 Add End
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    '20110320 Add Start
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    '20110320 Add End
                    '20110606 Add Start
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces whatever dest held, so calling ConvertItem twice on the
                    ' same dest does not duplicate domain entries.
                    .ActiveDirectoryDomainInfoList = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    ' Entries keep their source order, and an empty source list leaves the new
                    ' list empty. CType casts each element to the V345 domain info type and throws
                    ' InvalidCastException for an element that is not one.
                    For listIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(listIndex), DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)))
                    Next
                    '20110606 Add End

                    With .FunctionLimit
                        ' These are the server-side function limits; the public user further down
                        ' has its own set, which is copied separately.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        '20101210 Add Start
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        '20101210 Add End
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                    End With
                End With
            End With
            'track mode
            With .TrackMode
                ' Only the track type is carried over for track mode.
                .TrackType = source.TrackMode.TrackType
            End With
            'public user setting
            With .PublicUserSetting
                ' The public user's fields, including Password, are copied exactly as stored in
                ' the V345 object, with no transformation.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                '20110717 Add Start
                'public user function limit
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    '20101210 Add Start
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    '20101210 Add End
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                End With
                'total print 
                With .TotalPrint
                    ' TotalPrint holds only Limit and IsLimitOn, while BwPrint and ColorPrint also
                    ' carry IsPrint; each field maps to the V422 field of the same name.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                'bw print
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'color print
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'color send
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                '20110717 Add End
            End With
        End With
        Return dest
    End Function

    '--------------------------------------------------------------
    '機能：List変換処理
    '引数：CActiveDirectoryDomainInfo
    '戻値：CActiveDirectoryDomainInfo
    '備考：
    '--------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Builds a fresh V422 entry on every call; Index is copied from the source value rather
        ' than recomputed from the element's position in the list, so gaps or out-of-order indexes
        ' survive conversion.
        Dim ReturnADDomainInfo As New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With ReturnADDomainInfo
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return ReturnADDomainInfo
    End Function

End Class

End Namespace
