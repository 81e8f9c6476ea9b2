' Converts a V421 user-authentication setting into the V611 model. ConvertItem copies the common
' mode, the authentication mode with its server setting, the tracking mode and the public-user
' setting, one block at a time. It calls ConvertList once for each Active Directory domain entry.
' Besides copying the boolean function limits, it derives the string-valued limits whose names end
' in 2 from those booleans, and for the public user also from the color and black-and-white
' permissions. Several type fields are converted to String along the way.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace V421toV611.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' 複数するためCopy
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting) As DataObjectV611.Device.UserAuth.CAuthSetting
            ' Loop counter for the Active Directory domain list; it is used nowhere else.
            Dim index As Int32 = 0

            If dest Is Nothing Then
                dest = New DataObjectV611.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    ' The limit action is stored as String; the two no-authentication flags are
                    ' copied unchanged.
                    .LimitAction = CType(source.CommonMode.LimitAction, String)
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    .AuthType = CType(source.AuthMode.AuthType, String)
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        ' The server type is converted to String; the domain, tree, context and
                        ' password fields are copied as they are.
                        .ServerType = CType(source.AuthMode.ServerSetting.ServerType, String)
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list is assigned before the loop, so any domains already in dest
                        ' are discarded. The result has exactly as many entries as the source, in
                        ' the same order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next

                        '20150326 機能制限項目変更対応(BLO_No.20_No.3_No.4)_V1.20新コマンド追加による変更 add start.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' For the server setting each string limit has two values: a true
                            ' boolean maps to "All" and false maps to "Off", with no black-only
                            ' option. For example, IsEnableCopy = True gives EnableCopy2 = "All".
                            ' Box, scan-to-USB and manual address input get no string counterpart
                            ' here.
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
                        '20150326 機能制限項目変更対応(BLO_No.20_No.3_No.4)_V1.20新コマンド追加による変更 add end.
                    End With
                End With
                With .TrackMode
                    .TrackType = CType(source.TrackMode.TrackType, String)
                End With
                ' Public-user fields are copied as they are, except the user type, target track
                ' type and icon ID, which are converted to String.
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = CType(source.PublicUserSetting.UserType, String)
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = CType(source.PublicUserSetting.TargetTrackType, String)
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = CType(source.PublicUserSetting.IconID, String)
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        '20150326 機能制限項目変更対応(BLO_No.20_No.3_No.4)_V1.20新コマンド追加による変更 add start.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Follows the same rule as print, keyed on the print-send function. When
                        ' neither print permission is set it also keeps the existing value.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan uses the color-send permission instead of the print permissions and
                        ' always assigns a value. With the function on, color send gives "All" and
                        ' no color send gives "BlackOnly"; for example, IsEnableScan = True and
                        ' ColorSend.IsSend = False give "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print rule and is keyed on the color and
                        ' black-and-white print permissions.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send follows the scan rule and is keyed on color send, so it is
                        ' always assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        '20150326 機能制限項目変更対応(BLO_No.20_No.3_No.4)_V1.20新コマンド追加による変更 add end.
                    End With
                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Converts one Active Directory domain entry. It returns a new V611 object carrying the
        ''' source's index, entry and domain name, so each call yields a separate object.
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim _V611AuthSetting As New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With _V611AuthSetting
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return _V611AuthSetting
        End Function
    End Class
End Namespace
