' Converts V5211 authentication settings into the V345 form. Common, auth-mode and public-user
' fields are copied straight across, while the track type and the public user's function limits
' are re-derived. A UserSelect track type is resolved by the caller's flag. The public user's
' print, copy, scan and fax permissions, plus its color/mono print and send permissions, are
' computed from the V5211 string settings EnablePrint2, EnableCopy2, EnableScan2 and
' EnableFaxSend2.
Option Strict On
Imports DRADEVIO.bt.psa.v4

Namespace v5211toV345.UserAuth
    ''' <summary>V5211データからV345データへ変換処理を行う.</summary>
    Public Class CAuthSetting

        ''' <summary>認証設定のコンバート処理を行う。</summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <param name="dest">変換後のデータ</param>
        ''' <param name="IsNeedTrack">部門管理の有効設定が"UserSelect"の場合にユーザー認証連動の部門管理へ変換するかを指定するフラグ</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV345.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV345.Device.UserAuth.CAuthSetting

            Dim iCount As Integer = 0

            ' dest is ByRef: a Nothing argument is replaced with a new instance the caller can
            ' see, and an existing dest is updated in place.
            If dest Is Nothing Then
                ' 新規インスタンス作成
                dest = New DataObjectV345.Device.UserAuth.CAuthSetting
            End If

            ' コンバート対象
            With dest

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' AuthType and the other auth-mode fields are copied as they are; unlike
                ' TrackType, they are never remapped.
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                End With

                ' The source track type is copied first and then rewritten only when it is
                ' UserSelect; every other value passes through unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' 部門管理の有効設定が"UserSelect"ならビジネスロジックより設定された値に変換する
                    If (.TrackType = "UserSelect") Then
                        ' For example, UserSelect becomes OnWithUserAuthentication when
                        ' IsNeedTrack is True and None when it is False.
                        If (IsNeedTrack = True) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' The public user's identity, password and track fields are copied verbatim, with
                ' no validation or conversion.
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
                    .IconID = source.PublicUserSetting.IconID

                    ' This copied IsSend is replaced later by the value derived from EnableScan2
                    ' and EnableFaxSend2.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' The Select blocks below overwrite the IsEnablePrint, IsEnableScan,
                    ' IsEnableCopy and IsEnableFaxSend values copied here. Only IsEnablePrintSend
                    ' and IsEnableScanToUsb keep the copied values.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' A short alias for the source limits, so the derived flags below read the
                        ' V5211 string settings.
                        Dim setFunctionLimit As DataObjectV5211.Device.UserAuth.Parameter.CFunctionLimit = source.PublicUserSetting.FunctionLimit
                        ' PrinterにはEnablePrint2のみ存在する。
                        ' 個人認証用Print機能	プリンタ機能
                        ' 0:カラー          カラー、モノクロともに印刷可能
                        ' 1:モノクロのみ    モノクロのみ印刷可能(カラー印刷使用禁止)
                        ' 2:禁止            印刷禁止
                        ' V5030用個人認証用Print機能設定: EnablePrint2
                        ' 変換先機能設定（Allで固定）	プリンタ機能
                        ' 0:禁止		カラー、モノクロともに印刷禁止
                        ' 1:All		カラー,モノクロともに印刷可能
                        ' 2:BlackOnly	モノクロのみ印刷可能
                        ' LikeV5020用個人認証用Print機能設定：EnablePrint(CCommonOperationMode)
                        ' MFPにはEnableCopy2、EnablePrint2が存在する。
                        ' V5030用個人認証用Copy機能設定：EnableCopy2
                        ' 0:カラー          カラー、モノクロ、両面/片面/2in1が可能
                        ' 1:モノクロのみ    モノクロのみコピー可能(カラーコピー禁止)
                        ' 2:禁止            禁止
                        ' V5030用個人認証用Print機能設定: EnablePrint2
                        ' 0:カラー          カラー、モノクロともに印刷可能
                        ' 1:モノクロのみ    モノクロのみ印刷可能(カラー印刷禁止)
                        ' 2:禁止            印刷禁止
                        ' LikeV5020用個人認証用Print機能設定：EnableCopy2/EnablePrint2
                        '   AllBlackOnlyOff:All    個人認証アプリ使用可能機能：[デジタル複合機本体]を選択可
                        '   AllBlackOnlyOff:BlackOnly    個人認証アプリ使用可能機能：監査ログを無効に設定し[デジタル複合機本体]を選択不可
                        '   AllBlackOnlyOff:Off    変換先の機能設定で存在せず。費用を無料と設定
                        Select Case setFunctionLimit.EnablePrint2 ' 個人認証アプリ使用可能機能（デジタル複合機本体）
                            ' Only the exact string Off disables the function; any other value,
                            ' including All, BlackOnly or unrecognised text, enables it. The same
                            ' rule applies to copy, scan and fax below.
                            Case "Off"
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Case Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End Select

                        Select Case setFunctionLimit.EnableCopy2 ' 個人認証アプリ使用可能機能（コピー）
                            Case "Off"
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Case Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End Select

                        Select Case setFunctionLimit.EnableScan2 ' 個人認証アプリ使用可能機能（スキャン）
                            Case "Off"
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Case Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End Select

                        Select Case setFunctionLimit.EnableFaxSend2 ' 個人認証アプリ使用可能機能（FAX）
                            Case "Off"
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Case Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End Select

                        ' All on either print or copy wins over BlackOnly on the other:
                        ' EnablePrint2 = BlackOnly with EnableCopy2 = All allows both color and
                        ' mono. Only when neither is All does BlackOnly on either one allow mono
                        ' only. Otherwise, for example when both are Off, both color and mono are
                        ' denied.
                        If (setFunctionLimit.EnablePrint2 = "All") OrElse (setFunctionLimit.EnableCopy2 = "All") Then
                            ' Print Copyに対するColorPrint, BwPrint設定対応
                            ' カラー使用可、モノクロ使用可
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf (setFunctionLimit.EnablePrint2 = "BlackOnly") OrElse (setFunctionLimit.EnableCopy2 = "BlackOnly") Then
                            ' Print Copyに対するColorPrint, BwPrint設定対応
                            ' カラー使用不可、モノクロ使用可
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            ' Printに対するColorPrint, BwPrint設定対応
                            ' カラー使用不可、モノクロ使用不可
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Scan FaxSendに対するColorSend設定対応
                        ' 送信(SC/FA)が禁止(Off)の場合のみ、送信の使用を禁止(False)にする
                        If (setFunctionLimit.EnableScan2 = "Off") AndAlso (setFunctionLimit.EnableFaxSend2 = "Off") Then
                            ' 送信不可
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            ' 送信可
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With
            ' Returns the same instance that dest holds.
            Return dest
        End Function

        ''' <summary>
        ''' Converts one Active Directory domain entry rather than a collection, copying Index,
        ''' Entry and ActiveDirectoryDomain into a newly created V345 object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            '新規インスタンス作成
            Dim dest As New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'コンバート対象 ※1項目の場合
            '項目のコンバート
            With dest

                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

    End Class
End Namespace
