' Converts the v5211 user authentication settings into the v51 form. ConvertItem copies the
' common, authentication, tracking and public-user sections into a given or newly created v51
' setting. It resolves the "UserSelect" track type with a flag from the caller, and it rebuilds
' the public user's function limits and print and send permissions from the v5211 string limits.
' ConvertList copies one Active Directory domain entry into a new v51 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter

Namespace v5211toV51.UserAuth

    Public Class CAuthSetting

#Region " Convert "

        ''' <summary>
        ''' 各認証項目設定を変換する
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DataObjectV51.Device.UserAuth.CAuthSetting, _
                                            ByVal IsNeedTrack As Boolean) As DataObjectV51.Device.UserAuth.CAuthSetting

            Dim index As Integer = 0

            ' When the caller passes Nothing, as CConvertDevice does, the new setting is stored
            ' back into the caller's variable and also returned.
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.UserAuth.CAuthSetting
            End If

            ' This writes into the section objects dest already holds, so it relies on CommonMode,
            ' AuthMode, TrackMode and PublicUserSetting, and their nested objects, already
            ' existing; source must carry the same sections.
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
                    ' Only "UserSelect" is rewritten: it becomes "OnWithUserAuthentication" when
                    ' IsNeedTrack is True and "None" otherwise. Every other track type stays as
                    ' copied.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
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

                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    With .FunctionLimit
                        ' The copies for print, scan, copy and fax send are provisional, because
                        ' the string limits below replace them. IsEnablePrintSend and
                        ' IsEnableScanToUsb keep the copied values.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        With source.PublicUserSetting.FunctionLimit
                            ' Any string other than "Off", such as "All" or "BlackOnly", enables
                            ' the function.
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


                            ' The print and copy limits are combined, with "All" taking priority.
                            ' For example, EnablePrint2 = "BlackOnly" and EnableCopy2 = "All"
                            ' allow both colour and black-and-white printing. "Off" in both, or
                            ' any pair of unrecognised values, disables both.
                            If .EnablePrint2 = "All" OrElse .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Colour send is turned off only when both scan and fax send are
                            ' "Off", and this replaces the IsSend value copied from the source
                            ' earlier. For example, scan "Off" with fax "All" still allows
                            ' sending.
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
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
        ''' This converts a single domain entry: it copies Index, Entry and the domain name into a
        ''' new v51 object and only reads source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            Dim returnValue As CActiveDirectoryDomainInfo = New CActiveDirectoryDomainInfo
            With returnValue
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return returnValue
        End Function
#End Region


    End Class   'CAuthSetting Class

End Namespace
