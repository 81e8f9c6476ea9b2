' Copies user-authentication settings from a V421 CAuthSetting into a V345 one. ConvertItem walks
' the common, authentication, track and public-user blocks in turn, writing each field into
' sub-objects the destination already holds. It calls ConvertList once per Active Directory domain
' entry to build a fresh domain list. Values are copied unchanged except the server type, where
' "NdsOverTcpIp" is rewritten to "Nds". A Nothing ByRef dest is replaced with a new instance,
' which the caller's variable and the return value then share.
Namespace V421toV345.UserAuth

#Region "CAuthSetting"
    Public Class CAuthSetting
#Region "Convert V421 to V345 ConvertItem"

        ''' <summary>
        ''' 1アイテムコンバート
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting _
                            , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting) _
                                      As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0
            ' A Nothing destination gets a new object. No sub-object (CommonMode, AuthMode,
            ' TrackMode, PublicUserSetting or their children) is created here, so each must
            ' already exist on dest.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting

            With dest

                '   Common Modeの設定を引き継ぎます.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '   Auth Modeの設定を引き継ぎます.
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        ' The V421 server type "NdsOverTcpIp" becomes "Nds" in V345; any other
                        ' string is copied unchanged.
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

                        ' The domain list is always replaced with a new one rather than merged, so
                        ' entries dest held before are discarded. An empty source list leaves it
                        ' empty.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Each source entry becomes one new V345 entry appended in source order,
                        ' so entry i in the source is entry i in the result.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        With .FunctionLimit
                            ' The server-side function limits are copied flag by flag, and the
                            ' same eight flags are copied again for the public user below.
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

                '   Track Modeの設定を引き継ぎます.
                .TrackMode.TrackType = source.TrackMode.TrackType

                '   Public Userの設定を引き継ぎます.
                With .PublicUserSetting
                    ' Public-user fields, including Password and the OverWritePassword flag, are
                    ' copied as stored, with no check or transformation.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    'FunctionLimit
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
                    'TotalPrint
                    With .TotalPrint
                        ' Total, black-and-white and color print limits carry both the limit value
                        ' and its on/off flag, so a limit that was switched off stays off.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    With .ColorSend
                        ' For color send, only the IsSend flag is copied.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With


                End With

            End With

            ' Returns the same object held in dest, now filled in place.
            Return dest

        End Function

        ''' <summary>
        ''' Converts a single domain entry despite the name. It returns a new V345 object with the
        ''' source's Index, Entry and domain, and never reuses an existing destination.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                    As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With destList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return destList

        End Function

#End Region

    End Class
#End Region

End Namespace
