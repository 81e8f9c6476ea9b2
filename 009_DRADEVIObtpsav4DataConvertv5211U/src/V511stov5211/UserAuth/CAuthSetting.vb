' Converts authentication settings from the older format to v5211. ConvertItem copies the common,
' authentication and tracking modes and the public-user profile. It then derives the newer
' three-state function limits ("All", "BlackOnly", "Off") from the older on/off and colour flags.
' ConvertList turns a single domain-info object into its v5211 form, and both methods return the
' object they filled.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Namespace V511stov5211.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV5211.Device.UserAuth.CAuthSetting) As DataObjectV5211.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        ' A Nothing dest is replaced by a new object through the ByRef parameter; an existing one
        ' is overwritten in place and returned.
        If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.CAuthSetting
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
                .TrackType = source.TrackMode.TrackType
            End With
            'Public User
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
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                'Default for all
                .FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                .FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                .FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                .FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                .FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                .FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                'Print
                If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                    If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                        .FunctionLimit.EnablePrint2 = "All"
                    ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                        .FunctionLimit.EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .FunctionLimit.EnablePrint2 = "Off"
                End If
                'Scan
                If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                    If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                        .FunctionLimit.EnableScan2 = "All"
                    Else
                        .FunctionLimit.EnableScan2 = "BlackOnly"
                    End If
                Else
                    .FunctionLimit.EnableScan2 = "Off"
                End If
                'Copy
                If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                    If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                        .FunctionLimit.EnableCopy2 = "All"
                    ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                        .FunctionLimit.EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .FunctionLimit.EnableCopy2 = "Off"
                End If
                'Fax send
                If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                    If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                        .FunctionLimit.EnableFaxSend2 = "All"
                    Else
                        .FunctionLimit.EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .FunctionLimit.EnableFaxSend2 = "Off"
                End If
            End With
        End With
        Return dest
    End Function
    Public Shared Function ConvertList(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Always returns a new object with the index, entry and domain name copied. Unlike
        ' ConvertItem, it takes no destination, and it handles one item rather than a collection.
        Dim dest As New DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function
End Class
End Namespace
