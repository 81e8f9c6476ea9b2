' Converts the authentication settings from V5211 to V34. ConvertItem fills a V34 CAuthSetting
' group by group, copying most fields and then rewriting the track type and the function limits.
' Those derived values override the copied ones, so the order of steps inside FunctionLimit
' matters. DataDataToV34 calls ConvertItem with the track flag taken from the application option.
' ConvertList copies a single Active Directory domain entry into a new object.
Namespace v5211toV34.UserAuth
    ''' <summary>
    ''' Authenticationに関する処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSetting
        ''' </summary>
        ''' <param name="source">変換元のAuthSettingクラス</param>
        ''' <param name="dest">変換先のAuthSettingクラス</param>
        ''' <param name="IsNeedTrack">Creat Track を作成するかどうか</param>
        ''' <returns>AuthSettingクラス</returns>
        ''' <remarks>V5211→V34</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean _
                                     ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting

            Dim iCount As Integer = 0

            ' When dest is Nothing, a new one is created and handed back through the ByRef
            ' parameter as well as the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The nested groups are written into, not replaced, so dest must already hold
                ' CommonMode, AuthMode, TrackMode and PublicUserSetting.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With 'dest.CommonMode
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                End With 'dest.AuthMode
                With .TrackMode
                    ' The source track type is copied first, then overridden below if it is
                    ' "UserSelect".
                    .TrackType = source.TrackMode.TrackType

                    ' デフォルトをOnにする
                    If .TrackType = "UserSelect" Then
                        ' "UserSelect" becomes "OnWithUserAuthentication" when IsNeedTrack is True
                        ' and "None" when it is False. Every other track type passes through
                        ' unchanged, and the match must be exact.
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With 'dest.TrackMode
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
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With 'dest.PublibUserSetting.ColorSend
                    With .FunctionLimit
                        ' モード
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        With source.PublicUserSetting.FunctionLimit
                            ' 個別追加分
                            ' Print
                            If .EnablePrint2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False Else dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            ' Copy
                            If .EnableCopy2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False Else dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            ' Scan
                            If .EnableScan2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableScan = False Else dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            ' FaxSend
                            If .EnableFaxSend2 = "Off" Then dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False Else dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True

                            '---------------------
                            ' その他
                            '---------------------
                            ' デフォルトカラーのチェックは一括で処理
                            If (.EnablePrint2 = "All") OrElse (.EnableCopy2 = "All") Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf (.EnablePrint2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly") Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' This replaces the ColorSend value copied earlier. Colour send is off
                            ' only when both scan and fax send are "Off"; for example, Scan "Off"
                            ' with Fax "On" gives True.
                            If (.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off") Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With 'FunctionLimit

                    End With 'dest.PublibUserSetting.FunctionLimit

                End With 'dest.PublicUserSetting
            End With
            ' The filled dest is returned, which is the same object the caller now holds if it
            ' passed one.
            Return dest
        End Function

        ''' <summary>
        ''' AD情報リスト取得
        ''' </summary>
        ''' <param name="source">変換元のAD情報</param>
        ''' <returns>AD情報</returns>
        ''' <remarks>V5211→V34</remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                           As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' 新デバイス用にクラス作成
            Dim NewADInfo As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The three domain fields are copied unchanged into a new object, and the source
            ' object is only read.
            With NewADInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return NewADInfo
        End Function
    End Class

End Namespace
