' Converts V421 user authentication settings into the V63 structure. ConvertItem copies the common
' mode, the authentication mode with its server settings and function limits, the tracking mode
' and the public user settings into the sub-objects of the target. ConvertList converts each
' Active Directory domain entry. The V63 side adds string-valued permission fields, which have no
' source counterpart; they are derived from the V421 boolean limits. For the public user they are
' also derived from the colour and black-and-white permissions. The target is created when Nothing
' and otherwise updated in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V421toV63.Common

Namespace V421toV63.UserAuth

    ''' <summary>
    ''' All members are Shared, so the class is used without an instance.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' インスタンスを変換します
        ''' </summary>
        ''' <param name="source">変換前のインスタンス</param>
        ''' <param name="dest">変換後のインスタンス</param>
        ''' <returns>変換後のインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV63.Device.UserAuth.CAuthSetting) As DataObjectV63.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            ' Because dest is ByRef, a created instance is returned to the caller both through the
            ' argument and as the result.
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.CAuthSetting
            End If
            With dest
                ''共通設定

                With .CommonMode
                    ' CommonMode, AuthMode and the other nested objects are not created here; the
                    ' values are written into the objects the dest instance already holds.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                ''認証モード
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced by a new one, so entries from a reused dest
                        ' are discarded. Each source entry becomes a new item in the same order,
                        ' and an empty source gives an empty list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next

                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The server-side V63 string fields are set from one boolean each:
                            ' True gives "All" and False gives "Off". No "BlackOnly" is produced
                            ' here because no colour setting is consulted.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                    End With
                End With
                ''追跡管理モード
                With .TrackMode
                    ' Only the track type is carried over for the tracking mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                ''パブリックユーザー
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The password and its overwrite flag are copied as stored.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    ' The limit sub-objects of the public user are filled field by field, so they
                    ' must already exist on dest.
                    .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                    .TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    .BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit
                    .ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' The print permission combines three flags. If print is disabled, the
                        ' result is "Off". Otherwise a colour-print permission gives "All", and
                        ' black-and-white only gives "BlackOnly". When print is enabled but
                        ' neither colour nor black-and-white is allowed, the empty branch assigns
                        ' nothing, so EnablePrint2 keeps its earlier value. For example,
                        ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True
                        ' give "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If Not source.PublicUserSetting.ColorPrint.IsPrint Then
                                If Not source.PublicUserSetting.BwPrint.IsPrint Then
                                Else
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "All"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' The print-send permission follows the same three-flag rule as print,
                        ' including leaving the value unchanged when neither colour nor
                        ' black-and-white print is allowed.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If Not source.PublicUserSetting.ColorPrint.IsPrint Then
                                If Not source.PublicUserSetting.BwPrint.IsPrint Then
                                Else
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "All"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan depends on colour sending rather than print permissions. If scan is
                        ' enabled, ColorSend.IsSend False gives "BlackOnly" and True gives "All";
                        ' BwPrint is not consulted.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If Not source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "BlackOnly"
                            Else
                                .EnableScan2 = "All"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the same rule as print. For example, IsEnableCopy True with
                        ' ColorPrint.IsPrint True gives "All" whatever BwPrint says.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If Not source.PublicUserSetting.ColorPrint.IsPrint Then
                                If Not source.PublicUserSetting.BwPrint.IsPrint Then
                                Else
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "All"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send uses the same colour-send rule as scan, so a disabled colour
                        ' send gives "BlackOnly" whenever fax send itself is enabled.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If Not source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "BlackOnly"
                            Else
                                .EnableFaxSend2 = "All"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With
                End With

            End With
            Return dest

        End Function

        ''' <summary>
        '''  リストを変換します
        ''' </summary>
        ''' <param name="source">変換元 </param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts a single domain entry, not a whole list, and returns a new instance each
            ' time, so the V63 list never shares objects with the source.
            Dim _item As New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With _item
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            ' Assigning to the function name sets the return value, with the same effect as Return
            ' _item.
            ConvertList = _item
        End Function

    End Class

End Namespace
