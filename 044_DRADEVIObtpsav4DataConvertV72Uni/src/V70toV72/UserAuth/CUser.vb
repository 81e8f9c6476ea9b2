' Converts user-authentication records from the V70 data model into the V72 model.
' CreateCollection builds a fresh V72 collection, while MoveCollection overwrites reusable slots
' of an existing V72 collection, and both convert entries through ConvertItem. ConvertItem
' rebuilds the auth user setting through ConvertAuthUserSetting, carries card-auth data over, and
' rebuilds the counters through ConvertTypeCounter and ConvertSizeCounter. It then fills in the
' refer-licence settings. The IsMonochrome flag is passed down unchanged to
' ConvertAuthUserSetting, where it decides how colour-function limits are mapped.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V70toV72.Common

Namespace V70toV72.UserAuth
    ''' <summary>
    ''' Holds only shared functions and no fields, so the conversions share no state and can be
    ''' called in any order.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Returns a new V72 collection with one converted entry per source entry, in source order
        ''' and regardless of EditFlag; an empty source yields an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean) As  _
                                                DataObjectV72.Device.UserAuth.CUserInfoCollection
            Dim ret As New DataObjectV72.Device.UserAuth.CUserInfoCollection
            For Each source As DataObjectV70.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh CUserInfo; a Nothing
                ' source entry is added as Nothing because ConvertItem returns Nothing for it.
                ret.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Fills reusable slots of destList, starting at intStartIndex, with converted source
        ''' entries and returns how many slots were written. A start index past the last
        ''' position (Count - 1) leaves the list untouched and returns 0.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer
            ' Despite its name, this holds destination indexes of reusable slots, not strings, and
            ' stays Nothing until the first slot is found.
            Dim strArY() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intSubIndex As Integer = 0
            With destList
                ' コレクションに空きがあるかチェック
                If intStartIndex < .Count Then
                    ' 空きインデックスを取得
                    Dim i As Integer
                    ' A slot counts as reusable only when its V72 flag is Registered or Modified;
                    ' slots with any other flag are skipped and keep their content.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve grows the array by one element while keeping the
                                ' indexes already found, so strArY always holds intCount entries
                                ' in ascending order.
                                ReDim Preserve strArY(intCount)
                                strArY(intCount) = i
                                intCount += 1
                            Case Else
                        End Select
                    Next

                    ' 空きインデックスがある場合、コレクション追加/上書きを行う
                    If intCount > 0 Then
                        ' Example: start 2, Count 5, slot flags Registered, other, Modified give
                        ' slots [2, 4]; sources A Appended, B other, C Modified, D Registered put
                        ' A into 2, skip B, put C into 4, and stop at D, returning 2.
                        For Each source As DataObjectV70.Device.UserAuth.CUserInfo In sourceList
                            ' Once every free slot has been used, the remaining source entries are
                            ' not written; the return value tells how many were placed.
                            If intSubIndex >= intCount Then Exit For
                            Select Case source.EditFlag
                                ' Only Appended, Registered or Modified sources consume a slot; a
                                ' source with any other flag is skipped without advancing
                                ' intSubIndex.
                                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Passing the existing slot object makes ConvertItem overwrite
                                    ' it in place, so its return value, the same object, is not
                                    ' needed.
                                    ConvertItem(source, .Item(strArY(intSubIndex)), oAppOption, IsMonochrome)
                                    intSubIndex += 1
                                Case Else
                            End Select
                        Next
                    End If

                End If
            End With
            Return intSubIndex
        End Function

        ''' <summary>
        ''' Fills dest, or a new CUserInfo when dest is Nothing, from source and returns it; a
        ''' Nothing source returns Nothing and leaves dest untouched. AuthUserSetting is always
        ''' replaced, and AuthCounter is replaced when the source has one, while UserAuthData is
        ''' written field by field into the object dest already holds.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV72.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Replaces dest's AuthUserSetting with a brand-new object, so whatever a reused
                ' slot held there is dropped. The CardAuthData, refer-level and refer-group steps
                ' below write into this new object and must stay after this line or their values
                ' would be lost.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                ' ユーザ情報除去
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only card-authentication data is carried over; for any other method the
                        ' dest UserAuthData is not written, so a reused slot keeps its earlier
                        ' values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' CardAuthData is taken from the source AuthUserSetting only when the
                            ' method is card authentication, keeping it in step with the card
                            ' fields above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' クラス変換(認証カウンタ)
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object is built whenever the source has one; when the source
                    ' AuthCounter is Nothing, dest keeps whatever AuthCounter it already had.
                    .AuthCounter = New DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' Print&Scanカウンタクラスコピー
                        Dim i As Integer = 0
                        ' Total
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list starts empty and gets one new converted entry per
                        ' source entry in the same order, so an empty source list gives an empty
                        ' list; the same pattern repeats for the other four lists.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next i
                        ' Copy
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next i
                        ' Print
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next i
                        ' Scan&Fax
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next i
                        ' Total用紙サイズクラスコピー
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next i
                    End With
                End If

                ' レベル制限設定のコピー
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Both refer-level values are copied into the AuthUserSetting that was freshly
                    ' created above.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' グループ設定のコピー
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim tmpItem As DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Appends twenty group entries numbered "1" through "20" with only
                    ' ReferGroupNo set; nothing is read from the source's group settings.
                    For i As Integer = 1 To 20
                        tmpItem = New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        With tmpItem
                            .ReferGroupNo = i.ToString
                        End With
                        .ReferGroupList.Add(tmpItem)
                    Next i
                End With

                ' The V70 edit flag is mapped to the V72 enum by CCommon.GetEditFlag rather than
                ' cast, because the two enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is carried over unchanged, independent of whether a
                ' counter object was copied.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the auth user setting into dest, creating one when dest is Nothing; because dest
        ''' is ByRef, the caller's variable also receives the new object. The nested groups
        ''' (TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit, BoxNumberLimit) are written
        ''' into the sub-objects dest already owns rather than replaced.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                      ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                ' OverWritePassword and Password are copied as a pair, so the V72 record keeps the
                ' same overwrite choice the V70 record had.
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                ' ユーザプロファイルアイコン設定
                .IconID = source.IconID
                ' アカウント停止
                .AccountStop = source.AccountStop
                ' 印刷可能枚数（累計印刷枚数）
                With .TotalPrint
                    ' Only the limit and its on/off switch are copied for the total print limit.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' 白黒印刷可能枚数（当月印刷済み枚数は保存しない）
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ' カラ−印刷可能枚数（当月印刷済み枚数は保存しない）
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ' カラー送信可能枚数（当月読込済み枚数は保存しない）
                With .ColorSend
                    ' Only the IsSend permission is copied for colour sending; no limit value is
                    ' carried for it.
                    .IsSend = source.ColorSend.IsSend
                End With

                ' 機能制限の可否フラグクラスをコピー
                With .FunctionLimit
                    ' The on/off permissions for each function are copied one to one, whatever
                    ' IsMonochrome says.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' カラー対応
                    If Not IsMonochrome Then
                        ' --------------- カラー機能(カラーの場合) -------------------------------
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        ' On a colour target the three colour-capable limits are copied verbatim,
                        ' so "BlackOnly" survives unchanged.
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        ' ------------------------------------------------------------------------
                    Else
                        ' --------------- カラー機能(モノクロの場合) -----------------------------
                        ' 変換処理
                        ' 「BlackOnly」のユーザーは「All」として変換する
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            ' Example: on a monochrome target, a source value "BlackOnly" becomes
                            ' "All", while any other value passes through; the same rule applies
                            ' to EnablePrint2 and EnablePrintSend2 below.
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                        ' ------------------------------------------------------------------------
                    End If
                    ' カラー非対応
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    ' Scan and fax limits are copied verbatim on both colour and monochrome
                    ' targets.
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
                ' ボックス作成可能数
                With .BoxNumberLimit
                    ' Both pairs of box limit fields are copied, IsLimitOn with Limit and LimitOn
                    ' with LimitValue.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies CounterType and Count into dest, creating dest when Nothing; ConvertItem always
        ''' passes Nothing, so each call there yields a new counter object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies SizeCode and Count into dest, creating dest when Nothing; as with type counters,
        ''' ConvertItem gets a fresh object per source entry.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
