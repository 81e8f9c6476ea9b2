' Converts v4.1 authentication-management settings to v5.2.1.1. ConvertItem copies the common,
' authentication, tracking and public-user sections into a caller-supplied or newly created
' object. It also derives four string permission fields ("All", "BlackOnly", "Off") from the
' boolean function limits combined with the colour and black-and-white flags. ConvertList converts
' a single Active Directory domain entry. CConvertDevice.DataDatatov5211 calls ConvertItem with
' Nothing as dest.
Namespace V41tov5211.UserAuth

    ''' <summary>
    ''' 認証管理モード設定情報のデータ変換クラス
    ''' </summary>
    Public Class CAuthSetting


        ''' <summary>
        ''' 認証管理モード設定情報を5.2へ変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV5211.Device.UserAuth.CAuthSetting) As DataObjectV5211.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            ' dest is ByRef, so an object allocated here also replaces the caller's Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.CAuthSetting
            End If

            ' Every section is written into sub-objects that dest already exposes; none of them is
            ' created here.
            With dest

                ' 共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' 認証モード-設定情報
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' PublicUser部
                With .PublicUserSetting
                    ' Public-user fields, including the password and its overwrite flag, are
                    ' copied unchanged.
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

                    ' 機能制限(Ｆ)
                    With .FunctionLimit

                        ' The original boolean limits are kept, and string-valued versions are
                        ' derived from them below.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Colour permission takes precedence. For example, print enabled with
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly"; if
                        ' both are False, EnablePrint2 is left as it was.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Scan uses only the colour send flag. Enabled scan with ColorSend.IsSend
                        ' False always gives "BlackOnly", with no black-and-white check.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy permission is derived from the print colour flags, not from a
                        ' copy-specific flag, and has the same leave-unchanged case as print.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax follows the scan rule and is driven by ColorSend. For example, fax
                        ' enabled with IsSend True gives "All".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                End With
            End With

            ' Returns the same reference as dest.
            Return dest

        End Function

        ''' <summary>
        ''' AD5.2に格上げした後に、AD優先設定で利用するドメイン(DataConvert処理のみで利用）
        ''' </summary>
        ''' <param name="source">変換元</param>
        Public Shared Function ConvertList(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Builds a new domain entry and copies its index, entry and domain name; the source is
            ' left untouched.
            Dim ne As New DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With ne
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return ne

        End Function

    End Class

End Namespace
