' Converts user authentication base settings and Active Directory domain entries from
' DataObjectV5211 to DataObjectV512s. ConvertItem copies the common, authentication, track and
' public-user groups into a caller-supplied or newly created destination. It rewrites two things
' on the way: a UserSelect track type is resolved with the IsNeedTrack flag. The public user's
' function limits and its print and send permissions are derived from the string settings
' EnablePrint2, EnableCopy2, EnableScan2 and EnableFaxSend2. The domain converter copies three
' fields into a new object.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Namespace v5211tov512s.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' 認証基本設定を変換します
    ''' </summary>
    ''' <param name="source">変換対象</param>
    ''' <param name="dest">変換後の認証基本設定</param>
    ''' <param name="IsNeedTrack">追加項目が必要かどうか</param>
    ''' <returns>変換後の認証基本設定</returns>
    Public Shared Function ConvertItem(ByVal source As dataobjectV5211.Device.UserAuth.CAuthSetting, _
                                          ByRef dest As dataobjectV512s.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As dataobjectV512s.Device.UserAuth.CAuthSetting
        Dim ii As Integer = 0

        ' dest is ByRef. A Nothing argument, as CConvertDevice.DataDatatov512s passes, is replaced
        ' with a new object that the caller's variable then refers to.
        If dest Is Nothing Then
            dest = New dataobjectV512s.Device.UserAuth.CAuthSetting

        End If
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
            End With


            With .TrackMode

                ' The track type is copied first and then rewritten only when it is UserSelect.
                ' For example, UserSelect with IsNeedTrack True becomes OnWithUserAuthentication
                ' and with False becomes None; any other value passes through unchanged.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If

            End With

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
                ' The IsSend value copied here is overwritten further down from the scan and fax
                ' settings, so it never reaches the result.
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    ' These boolean flags are copied first. Print, Copy, Scan and FaxSend are then
                    ' overwritten from the string settings below, while PrintSend and ScanToUsb
                    ' keep the copied values.
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' Inside this block the leading dot refers to the source, so every write must
                    ' name dest in full.
                    With source.PublicUserSetting.FunctionLimit
                        ' Any value other than the exact string Off, including All and BlackOnly,
                        ' enables the function.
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
                        ' All takes priority over BlackOnly across print and copy. EnablePrint2
                        ' BlackOnly with EnableCopy2 All gives colour and black-and-white both
                        ' True. Off with BlackOnly gives colour False and black-and-white True.
                        ' Both Off gives both False.
                        If (.EnablePrint2 = "All" OrElse .EnableCopy2 = "All") Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf (.EnablePrint2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly") Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False

                        End If


                        ' Colour send is disabled only when both scan and fax send are Off. For
                        ' example, scan Off with fax All still sets IsSend True.
                        If (.EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off") Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True

                        End If
                    End With
                End With
            End With
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Active Directoryドメイン情報を変換
    ''' </summary>
    ''' <param name="source">変換対象</param>
    ''' <returns>変換後のActive Directoryドメイン情報</returns>
    Public Shared Function ConvertList(source As dataobjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As dataobjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Converts a single domain entry, always into a new object, copying its index, entry and
        ' domain name.
        Dim tmp As New dataobjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With tmp
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return tmp
    End Function


End Class
End Namespace
