' Builds the V5.3 authentication setting from its V5.21 form by filling the destination's existing
' sub-objects: common mode, auth mode with server setting and function limits, track mode, and
' public user setting. Values are mostly copied unchanged. The exceptions are the NDS server type
' rename, a freshly rebuilt Active Directory domain list, and the V5.3 string limits such as
' EnablePrint2, which are derived from V5.21 booleans. Server-level string limits take only "All"
' or "Off". Public-user limits may also be "BlackOnly", decided by the colour print and colour
' send flags. ConvertList supplies each converted domain entry.
Imports DataObjectV521 = DRADEVIO.bt.psa.v4.DataObjectV521
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V521toV53.UserAuth

	''' <summary>
	''' 認証設定クラス変換
	''' </summary>
	''' <remarks>
	''' V5.21の認証設定クラスをV5.3の認証設定クラスにコンバートする
	''' </remarks>
	Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' Index for the domain-list loop only. It begins at 0 and is not reused afterwards.
            Dim index As Integer = 0

            ' Because dest is ByRef, the new object is also written back to the caller.
            ' DataDataToV53 passes Nothing and keeps the return value.
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' CType on these reference-type properties returns the same instance, so the With
                ' block modifies dest's own sub-objects. A property of another type would raise
                ' InvalidCastException. A Nothing sub-object would fail on first use, since this
                ' method never creates these sub-objects.
                With CType(.CommonMode, DataObjectV53.Device.UserAuth.Parameter.CCommonMode)
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With CType(.AuthMode, DataObjectV53.Device.UserAuth.Parameter.CAuthMode)
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With CType(.ServerSetting, DataObjectV53.Device.UserAuth.Parameter.CServerSetting)
                        ' Only "NdsOverTcpIp" is rewritten, to "Nds". Any other server type string
                        ' passes through as is.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces any existing domains, so the result mirrors the
                        ' source entries in order. Three entries give index 0, 1 and 2, and the
                        ' loop ends when index reaches 3. An empty source list gives an empty
                        ' list, and a Nothing one fails on Count.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        While (index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                            index = index + 1
                        End While

                        ' After the booleans are copied, each V5.3 string limit is set from its
                        ' matching boolean only. True becomes "All" and False becomes "Off", so
                        ' server-level limits never take "BlackOnly". For example, IsEnableCopy
                        ' True gives EnableCopy2 "All".
                        With CType(.FunctionLimit, DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit)
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            ' 単一色対応 3次元量の連携 Start
                            ' カラー情報も設定するように変更
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            ' Every derived value depends on one source boolean, so reordering
                            ' these five blocks would not change the outcome.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            ' 単一色対応 3次元量の連携 End
                        End With
                    End With
                End With

                ' Track mode transfers just the track type.
                With CType(.TrackMode, DataObjectV53.Device.UserAuth.Parameter.CTrackMode)
                    .TrackType = source.TrackMode.TrackType
                End With

                ' The public user's identity fields, password and overwrite flag included, are
                ' copied as stored.
                With CType(.PublicUserSetting, DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting)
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

                    ' The total print limit and its on flag pass through without range checks.
                    With CType(.TotalPrint, DataObjectV53.Device.UserAuth.Parameter.CTotalPrint)
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ' These print and colour flags are reread from source when the limits are
                    ' derived below, so the derived values do not depend on these assignments.
                    With CType(.BwPrint, DataObjectV53.Device.UserAuth.Parameter.CBwPrint)
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With CType(.ColorPrint, DataObjectV53.Device.UserAuth.Parameter.CColorPrint)
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With CType(.ColorSend, DataObjectV53.Device.UserAuth.Parameter.CUserColorSend)
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' The boolean limits come across first. The string limits below combine each
                    ' boolean with the same source user's colour flags.
                    With CType(.FunctionLimit, DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit)
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        ' 単一色対応 3次元量の連携 Start
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            ' Print, PrintSend and Copy follow one rule. A disabled function gives
                            ' "Off". An enabled one gives "All" when colour printing is permitted,
                            ' otherwise "BlackOnly" when black-and-white printing is permitted.
                            ' When both print flags are False, the property is left untouched and
                            ' keeps whatever value dest already had.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            ' Scan and FaxSend depend on the colour send flag. When the function
                            ' is enabled, IsSend True gives "All" and False gives "BlackOnly", so
                            ' an enabled scan or fax limit is always assigned.
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            ' For example, IsEnableCopy True, ColorPrint.IsPrint False and
                            ' BwPrint.IsPrint True produce EnableCopy2 "BlackOnly".
                            ' ColorPrint.IsPrint True produces "All" whatever the black-and-white
                            ' flag holds.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            ' For example, IsEnableFaxSend True with ColorSend.IsSend True
                            ' produces EnableFaxSend2 "All". IsEnableFaxSend False always produces
                            ' "Off".
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        ' 単一色対応 3次元量の連携 End
                    End With
                End With
            End With

            ' The returned reference is the same object dest now holds.
            Return dest
        End Function

		''' <summary>
		''' リストオブジェクト クラス変換
		''' </summary>
		''' <remarks>
		''' V5.21のActive Directoryドメイン情報をV5.3のクラスにコンバートする
		''' </remarks>
		Public Shared Function ConvertList(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Creates one V5.3 domain entry from the V5.21 entry's Index, Entry and domain name.
            ' Index is copied rather than recomputed, so the source numbering is kept as is.
            Dim item As New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With item
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

			Return item
		End Function

	End Class
End Namespace
