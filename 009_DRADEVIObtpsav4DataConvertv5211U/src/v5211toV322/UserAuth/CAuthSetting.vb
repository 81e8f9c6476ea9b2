' Converts V5211 user-authentication settings to V322 and turns the string function limits (Off,
' All, BlackOnly) into boolean permission flags. ConvertItem copies the common, auth, track and
' public user sections. It then rewrites the public user's print, copy, scan and fax permissions,
' and its colour print, black-and-white print and send flags, from the EnablePrint2, EnableCopy2,
' EnableScan2 and EnableFaxSend2 strings. Its IsNeedTrack argument decides how a UserSelect track
' type is mapped. ConvertList copies a single Active Directory domain entry.
Namespace v5211toV322.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' 認証設定の変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="IsNeedTrack"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV322.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.CAuthSetting()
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
                    .TrackType = source.TrackMode.TrackType
                    ' Only UserSelect is rewritten. With IsNeedTrack True it becomes
                    ' OnWithUserAuthentication, otherwise None, and any other track type stays as
                    ' copied.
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
                    ' The copied IsSend is always replaced further down by the scan and fax rule,
                    ' so this line never decides the final value.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        ' Some of these copies are overwritten below: IsEnablePrint, IsEnableScan,
                        ' IsEnableCopy and IsEnableFaxSend are recomputed from the string fields.
                        ' Only IsEnablePrintSend and IsEnableScanToUsb keep the copied source
                        ' values.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        Dim srcFunctionLimit As DataObjectV5211.Device.UserAuth.Parameter.CFunctionLimit = source.PublicUserSetting.FunctionLimit

                        'color
                        If srcFunctionLimit.EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        If srcFunctionLimit.EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        If srcFunctionLimit.EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If

                        If srcFunctionLimit.EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        'bw
                        If srcFunctionLimit.EnablePrint2 = "All" OrElse srcFunctionLimit.EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf srcFunctionLimit.EnablePrint2 = "BlackOnly" OrElse srcFunctionLimit.EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' ScanToMe, ScanToFolder, ScanToUsb, ScanToDesignatedDestination 
                        ' FaxTransmission
                        If srcFunctionLimit.EnableScan2 = "Off" AndAlso srcFunctionLimit.EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With
                End With

            End With

            Return dest
        End Function
        ''' <summary>
        ''' Takes a single domain info object and returns a new V322 one holding the source Index,
        ''' Entry and ActiveDirectoryDomain. source must not be Nothing, because its fields are read
        ''' directly.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class
End Namespace
