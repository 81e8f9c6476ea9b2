' Builds a V30B user-authentication setting from a V30 one by assigning every field by hand. It
' walks the same nested structure on both sides: common mode, auth mode with its server setting
' and server function limits, track mode, and the public user setting with its function limits and
' print and send limits. Unlike the address converters, it uses neither SetDefault nor reflection,
' so the set of copied fields is exactly the list written here. Any member of the target not named
' in that list, including its edit flag, keeps whatever the V30B constructor gives it.
Option Explicit On

Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device

Namespace DataConvert
    ''' <summary>
    ''' V30BのCAuthSettingを生成するための処理を集めていっていると思われます
    ''' </summary>
    Public Class CAuthConvert

#Region "無印の変換"
        ''' <summary>
        ''' v30bに変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30B.Device.UserAuth.CAuthSetting

            ' No SetDefault call follows construction, so the nested With blocks below depend on
            ' the V30B constructor having already created CommonMode, AuthMode, ServerSetting, the
            ' FunctionLimit objects, TrackMode, PublicUserSetting and the print and send
            ' sub-objects. A Nothing among them would throw NullReferenceException on the first
            ' assignment into it.
            Dim ret As New v3.DataObjectV30B.Device.UserAuth.CAuthSetting

            ' dest is a second reference to the same object as ret, so every assignment made
            ' through dest is visible in the returned ret.
            Dim dest As v3.DataObjectV30B.Device.UserAuth.CAuthSetting = ret
            With dest

                ' The With blocks only abbreviate the target side, so each source path is spelled
                ' out in full from source down; the source object and each nested member read here
                ' must be non-Nothing too.
                With .CommonMode
                    ' 制限時動作
                    .LimitAction = source.CommonMode.LimitAction
                    ' 認証エラー時プリント許可
                    .NoAuthPrintOn = source.CommonMode.NoAuthPrintOn
                    ' 認証エラー時プルスキャン許可
                    .NoAuthPullScanOn = source.CommonMode.NoAuthPullScanOn
                End With
                ' AuthMode holds both the flat authentication choices and the nested
                ' ServerSetting, so the flat values are copied first and the server block follows
                ' inside this same With.
                With .AuthMode
                    ' 認証モード
                    .AuthType = source.AuthMode.AuthType
                    ' リスト表示
                    .ListOn = source.AuthMode.ListOn
                    ' 認証ユーザー割り当て
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    ' 一般ユーザー
                    .PublicUser = source.AuthMode.PublicUser
                    ' ボックスＡＤＭ
                    .BoxAdmin = source.AuthMode.BoxAdmin

                    With .ServerSetting
                        ' This FunctionLimit belongs to ServerSetting and is a different object
                        ' from the PublicUserSetting.FunctionLimit filled further down; each is
                        ' copied only from its own path in the source.
                        With .FunctionLimit
                            ' プリント
                            .EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                            ' スキャン
                            .EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan
                            ' FAX送信
                            .EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                            ' コピー
                            .EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                            ' プリントボックス送信
                            .EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
                            ' ボックス操作
                            .EnableBox = source.AuthMode.ServerSetting.FunctionLimit.EnableBox
                        End With

                        ' サーバー種類
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' Active Directoryドメイン
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        ' NTLMドメイン
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        ' Ndsツリー
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        ' Ndsコンテキスト
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        ' パスワード認証
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        ' デフォルトAD
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    End With
                End With
                ' Only TrackType is carried over from the track mode.
                With .TrackMode
                    ' 認証モード
                    .TrackType = source.TrackMode.TrackType
                End With
                ' 認証管理者データ
                With .PublicUserSetting
                    ' 認証番号
                    .AuthNo = source.PublicUserSetting.AuthNo
                    'ユーザー種類
                    .UserType = source.PublicUserSetting.UserType
                    '  ビルトインの宛先No.
                    .Address = source.PublicUserSetting.Address
                    '  ユーザー名
                    .UserName = source.PublicUserSetting.UserName
                    '　パスワード上書き
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    ' パスワード
                    .Password = source.PublicUserSetting.Password
                    ' 登録対象の種類
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    ' 部門ID
                    .TrackID = source.PublicUserSetting.TrackID
                    ' 部門名
                    .TrackName = source.PublicUserSetting.TrackName

                    ' The six function switches are assigned in a different order from the server
                    ' block, which does not matter because each is an independent assignment. The
                    ' limit blocks that follow are not symmetric: TotalPrint copies Limit and
                    ' LimitOn only, the black-and-white and colour blocks add Print, and ColorSend
                    ' copies just Send.
                    With .FunctionLimit
                        ' プリント
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' スキャン
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        ' プリントボックス送信
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        ' コピー
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        ' FAX送信
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        ' ボックス操作
                        .EnableBox = source.PublicUserSetting.FunctionLimit.EnableBox
                    End With

                    ' トータルプリント
                    With .TotalPrint
                        ' 制限枚数
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' 制限
                        .LimitOn = source.PublicUserSetting.TotalPrint.LimitOn
                    End With
                    ' 白黒プリント
                    With .BwPrint
                        ' 制限 
                        .LimitOn = source.PublicUserSetting.BwPrint.LimitOn
                        ' プリント 
                        .Print = source.PublicUserSetting.BwPrint.Print
                        ' 制限枚数 
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' カラープリント
                    With .ColorPrint
                        ' 制限 
                        .LimitOn = source.PublicUserSetting.ColorPrint.LimitOn
                        ' プリント 
                        .Print = source.PublicUserSetting.ColorPrint.Print
                        ' 制限枚数 
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' カラー送信

                    With .ColorSend
                        ' 送信 
                        .Send = source.PublicUserSetting.ColorSend.Send
                    End With
                End With
            End With

            ' ret is returned rather than dest; both name the same filled-in object.
            Return ret

        End Function
#End Region '無印の変換

#Region "V20.3からV30への変換"
#End Region 'V20.3からV30への変換

#Region "V20からV30への変換"
#End Region 'V20からV30への変換
    End Class
End Namespace
