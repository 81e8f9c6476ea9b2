' Converts user-authentication settings from V512s objects to V5211 objects. ConvertItem copies
' the common, authentication, tracking and public-user sections field by field into a destination
' the caller supplies or one it creates. It also derives the newer per-function levels "All",
' "BlackOnly" and "Off" for print, scan, copy and fax, working from the older enable flags
' together with the color and black-and-white print or send flags. ConvertList copies a single
' Active Directory domain entry into a new object.
Namespace V512stov5211.UserAuth
Public Class CAuthSetting
    ''' <summary>
    '''   変換クラス(CAuthSetting)(バックアップ履歴を除く)　項目変換処理(dest返却)
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
        Dim Index As Integer = 0

        ' dest is ByRef. When it is Nothing, a new setting is created and the caller's variable
        ' receives it. Otherwise the existing object is updated in place and returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
        End If
        With dest
            ' Every nested section of source and dest is read or written directly, so both must
            ' already hold CommonMode, AuthMode, TrackMode and PublicUserSetting objects.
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
                .TrackType = source.TrackMode.TrackType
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
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    'MOD 2013/09/10 データのバックアップ・リストア (FeliCa対応) ----------->>>>>
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        '印刷あり
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            ' If color print is allowed, the print level is "All"; otherwise
                            ' black-and-white print gives "BlackOnly". For example, IsEnablePrint
                            ' True with ColorPrint.IsPrint False and BwPrint.IsPrint True yields
                            ' "BlackOnly". If print is enabled but neither print flag is set,
                            ' EnablePrint2 keeps whatever value dest already had.
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        '印刷なし
                        .EnablePrint2 = "Off"
                    End If
                    ' Scan and fax use the color-send flag instead of the print flags. Any enabled
                    ' case that is not color falls to "BlackOnly", so these two levels always
                    ' receive one of the three values.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy reads the print flags, not the send flags. A source with color print on
                    ' and color send off therefore gives copy "All" but scan "BlackOnly". As with
                    ' print, an enabled copy with neither print flag set leaves EnableCopy2
                    ' unchanged.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                    'MOD 2013/09/10 データのバックアップ・リストア (FeliCa対応) -----------<<<<<
                End With
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Converts one domain entry, not a collection. Index, Entry and the domain name are copied
    ''' into a new object on each call, and source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim strReturnData As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With strReturnData
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return strReturnData
    End Function
End Class
End Namespace
