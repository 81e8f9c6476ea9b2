' Copies the V5211 authentication setting and an Active Directory domain entry into the V421
' object model. ConvertItem copies the common, authentication-mode, track and public-user sections
' in that order. It then rewrites several public-user flags from the V5211 string-valued function
' limits, so those derived values replace what the plain field copy wrote. The track type
' UserSelect is resolved using the caller's flag, which CConvertDevice takes from the application
' option, and ConvertList builds a new domain entry from one source entry.
Imports CDataObjectSourceV5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports CDataObjectDestV421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace v5211toV421.UserAuth
''' <summary>
''' 認証連携設定クラス
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting
    ''' <summary>
    ''' 値を変換します
    ''' </summary>
    ''' <param name="source">ソース</param>
    ''' <param name="dest">デスティネーション</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CDataObjectSourceV5211.Device.UserAuth.CAuthSetting, ByRef dest As CDataObjectDestV421.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As CDataObjectDestV421.Device.UserAuth.CAuthSetting

        Dim Cnt As Integer = 0

        ''デスティネーションがNothingならば作成します
        If dest Is Nothing Then dest = New CDataObjectDestV421.Device.UserAuth.CAuthSetting
        ''データをコピーします

        With dest
            ''共通パラメータのコピー
            With .CommonMode                '' V2downgrade out
                ' These sections are copied member by member into the objects dest already holds,
                ' so a reused dest keeps any members not listed here.
                .LimitAction = source.CommonMode.LimitAction    '' V2downgrade out
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn      '' V2downgrade out
            End With
            '' 認証連携方法パラメータのコピー
            With .AuthMode        '' V2downgrade use
                .AuthType = source.AuthMode.AuthType    '' V2downgrade use
                .IsListOn = source.AuthMode.IsListOn    '' V2downgrade use
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser    '' V2downgrade use
                .IsPublicUser = source.AuthMode.IsPublicUser    '' V2downgrade use
            End With
            '' 認証トラック種別パラメータのコピー
            With .TrackMode            '' V2downgrade out
                .TrackType = source.TrackMode.TrackType     '' V2downgrade out
                ' UserSelect is the only track type rewritten: with IsNeedTrack True it becomes
                ' OnWithUserAuthentication, otherwise None, and every other value passes through
                ' unchanged; for example, UserSelect with IsNeedTrack False leaves TrackType as
                ' None.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"    '' V2downgrade out
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            '' パブリックユーザ設定情報のコピー
            With .PublicUserSetting            '' V2downgrade out
                .AuthNo = source.PublicUserSetting.AuthNo         '' V2downgrade out
                .UserType = source.PublicUserSetting.UserType     '' V2downgrade out
                .Address = source.PublicUserSetting.Address             '' V2downgrade out
                .UserName = source.PublicUserSetting.UserName   '' V2downgrade out
                .OverWritePassword = source.PublicUserSetting.OverWritePassword '' V2downgrade out
                ' The password and its overwrite flag are copied as they stand, with no
                ' transformation.
                .Password = source.PublicUserSetting.Password             '' V2downgrade out
                .TargetTrackType = source.PublicUserSetting.TargetTrackType '' V2downgrade out
                .TrackID = source.PublicUserSetting.TrackID             '' V2downgrade out
                .TrackName = source.PublicUserSetting.TrackName       '' V2downgrade out
                .IconID = source.PublicUserSetting.IconID             '' V2upgrade keep

                With .ColorSend          '' V2upgrade keep
                    ' This copied value is replaced further down by the result derived from the
                    ' scan and fax-send limits.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                With .FunctionLimit     '' V2upgrade keep
                    ' IsEnablePrint, IsEnableScan, IsEnableCopy and IsEnableFaxSend copied here
                    ' are overwritten further down from the string-valued limits; only
                    ' IsEnablePrintSend and IsEnableScanToUsb keep the copied value.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb       '' V2upgrade keep

                    ' Inside this With block the leading dot refers to the source limits, which is
                    ' why every write below names dest explicitly.
                    With source.PublicUserSetting.FunctionLimit   '' V2upgrade delete
                        '' PrintからColorPrintとBwPrintに変換
                        '' CopyからColorCopyとBwCopyに変換
                        '' ScanからColorSendに変換
                        '' FaxSendからFaxDocumentSendに変換
                        If .EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If


                        ' If either Print or Copy is "All", both ColorPrint and BwPrint are turned
                        ' on; if either is "BlackOnly", only BwPrint is. Otherwise both are off.
                        ' For example, Print "Off" and Copy "Off" give
                        ' ColorPrint False and BwPrint False.
                        If .EnablePrint2 = "All" OrElse .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ' This branch is reached only when neither limit is All, so Print
                        ' BlackOnly with Copy Off yields ColorPrint False and BwPrint True.
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Sending stays enabled unless both scan and fax send are Off; for
                        ' example, Scan Off with FaxSend All still sets ColorSend.IsSend True.
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With
        End With

        ' The returned object is the same one left in dest, so callers may use either.
        Return dest
    End Function

    ''' <summary>
    ''' ActiveDirectoryドメイン情報を返す
    ''' </summary>
    ''' <param name="source">ActiveDirectoryドメイン情報</param>
    ''' <returns>ActiveDirectoryドメイン情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As CDataObjectSourceV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CDataObjectDestV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' A new domain entry is built on every call and the source is never modified; a Nothing
        ' source fails on the first member read.
        Dim dst As New CDataObjectDestV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dst
            ''共通パラメータのコピー
            .Index = source.Index
            ' Index, entry and domain name are the only members carried over.
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return dst
    End Function
End Class
End Namespace
