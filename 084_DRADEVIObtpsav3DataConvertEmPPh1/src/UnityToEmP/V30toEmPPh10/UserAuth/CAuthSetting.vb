' Builds EmPPh10 authentication settings from V30 settings, filling the caller's object or a new
' one. The common, public-user, track and user sections are copied field by field. Then the V30
' simple-authentication mode is unfolded into separate track and user switches plus a track
' AuthType. Several target fields come from differently placed source fields.
Namespace UnityToEmP.V30toEmPPh10.UserAuth

    ''' <summary>
    ''' 認証設定変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定変換処理
        ''' </summary>
        ''' <param name="src">変換元認証設定V30</param>
        ''' <param name="dst">変換先認証設定EmPPh10</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal src As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dst As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.CAuthSetting

            'DSTが無かったらつくる
            If (dst Is Nothing) Then
                ' dst is ByRef, so this new object also replaces the caller's Nothing variable. A
                ' non-null dst is updated in place, and any field not set below keeps its old
                ' value.
                dst = New DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.CAuthSetting
            End If

            With dst

                '共通
                With .CommonMode
                    ' Only "Passing" and "NoPassing" are translated, to "Through" and "Stop"; any
                    ' other text leaves LimitAction as it was in dst.
                    Select Case src.CommonMode.LimitAction
                        Case "Passing"
                            .LimitAction = "Through"
                        Case "NoPassing"
                            .LimitAction = "Stop"
                    End Select
                    .IsNoAuthPrintOn = src.CommonMode.IsNoAuthPrintOn
                    .IsEnableScanNoAuth = src.CommonMode.IsNoAuthPullScanOn
                    ' IsPublicUser is read from src.AuthMode, not src.CommonMode, although it is
                    ' stored in the target's common section.
                    .IsPublicUser = src.AuthMode.IsPublicUser

                    'パブリックユーザー
                    With .PublicUserSetting
                        ' V30 keeps the public-user settings at the top level, while EmPPh10 nests
                        ' them under CommonMode.
                        .IsEnableCopy = src.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableScan = src.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnableFaxSend = src.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = src.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnablePrint = src.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnablePrintSend = src.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        ' The colour, mono and colour-send permissions come from the IsPrint and
                        ' IsSend flags of separate V30 limit groups and join the function limits
                        ' in one target group.
                        .IsEnableColorPrint = src.PublicUserSetting.ColorPrint.IsPrint
                        .IsEnableBwPrint = src.PublicUserSetting.BwPrint.IsPrint
                        .IsEnableColorSend = src.PublicUserSetting.ColorSend.IsSend
                    End With
                End With

                'トラック
                With .TrackMode
                    .IsWithUserAuthentication = src.TrackMode.IsWithUserAuthentication
                End With


                'ユーザー
                With .UserMode
                    .IsListOn = src.AuthMode.IsListOn
                End With

                '簡易認証を行う
                Select Case src.SimpleAuthenticateMode
                    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.NONE
                        .TrackMode.IsDoTrackSetting = False
                        .TrackMode.AuthType = "Name&Pass"
                        .UserMode.IsDoUserSetting = False
                    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                        .TrackMode.IsDoTrackSetting = True
                        .TrackMode.AuthType = "Name&Pass"
                        .UserMode.IsDoUserSetting = False
                    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.TRACKPASSWORDONLY
                        .TrackMode.IsDoTrackSetting = True
                        .TrackMode.AuthType = "Pass"
                        .UserMode.IsDoUserSetting = False
                    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                        .TrackMode.IsDoTrackSetting = False
                        .TrackMode.AuthType = "Name&Pass"
                        .UserMode.IsDoUserSetting = True
                    ' UserAuthAndTrack turns both switches on but leaves AuthType as dst already
                    ' held it. A mode not listed here changes none of the three fields.
                    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                        .TrackMode.IsDoTrackSetting = True
                        .UserMode.IsDoUserSetting = True
                End Select


            End With

            Return dst

        End Function

    End Class

End Namespace
