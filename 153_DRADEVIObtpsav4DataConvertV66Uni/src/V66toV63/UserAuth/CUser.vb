' Converts user-authentication data objects from their V66 form into the V63 form.
' CreateCollection builds a fresh V63 collection with one converted entry per source user.
' MoveCollection instead writes converted users into existing V63 entries that carry an Appended
' or Modified flag at or after a start index. Both go through ConvertItem, which copies one user
' and passes the nested settings to ConvertAuthUserSetting and the counter entries to
' ConvertTypeCounter and ConvertSizeCounter. Edit flags and the V64-era function limits are mapped
' by CCommon helpers. All members are Shared, so no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV63.Common

#Region "参照"
Imports DRADEVIO.bt.psa.v2
#End Region

'***********************************************************************
' Project           : MFP-Data_v4
' Module Name       : CUser
'
' Function          : CUserクラス 変換関数群
'
' Date              : 2014/05/07
'======================================================================

Namespace V66toV63.UserAuth

''' <summary>
''' Holds only Shared conversion functions, so it is called without an instance and has no fields of
''' its own.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' DataObject V66->V63 変換関数
    ''' </summary>
    ''' <param name="sourceList">[IN] 変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV63.Device.UserAuth.CUserInfoCollection

        ' A new collection is made on every call, so an empty sourceList gives an empty V63
        ' collection.
        Dim destList As New DataObjectV63.Device.UserAuth.CUserInfoCollection

        For Each tmpSource As DataObjectV66.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem create a new V63 user, so each output
            ' entry is a separate object. A Nothing source item comes back as Nothing and is still
            ' added.
            Dim tmp As DataObjectV63.Device.UserAuth.CUserInfo = ConvertItem(tmpSource, Nothing, oAppOption)
            destList.Add(tmp)
        Next

        Return destList

    End Function

    ''' <summary>
    ''' DataObject V66->V63 変換関数
    ''' </summary>
    ''' <param name="sourceList">[IN] 変換元</param>
    ''' <param name="destList">[OUT] 変換後</param>
    ''' <param name="intStartIndex">[IN] Removeした後のIndex</param>
    ''' <returns>変換件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As DataObjectV63.Device.UserAuth.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' i walks the destination indexes. intCount counts the source items that have been written
        ' so far and becomes the return value.
        Dim i As Integer
        Dim intCount As Integer = 0

        ' Add・Edit対象Indexの退避
        Dim pOLDIndexes() As Integer = Nothing
        ' intLength is both the number of saved indexes and the next free slot in pOLDIndexes.
        Dim intLength As Integer = 0

        ' 変換元変換先の件数に差があったら退避させる
        If (intStartIndex <= (destList.Count - 1)) Then

            ' Index配列にAdd・Edit対象のIndexを格納する
            For i = intStartIndex To destList.Count - 1

                ' Only Appended and Modified entries become targets, and entries with any other
                ' flag are skipped. Example: with destList.Count 5, intStartIndex 2, and Appended
                ' at 2, Modified at 4 and another flag at 3, the array becomes {2, 4} and
                ' intLength is 2. If intStartIndex is past the last index, nothing is saved and
                ' the method returns 0.
                Select Case destList.Item(i).EditFlag
                    Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' ReDim Preserve grows the array to intLength + 1 slots and keeps the
                        ' indexes already stored, so it can never hold an unused trailing slot.
                        ReDim Preserve pOLDIndexes(intLength)
                        pOLDIndexes(intLength) = i
                        intLength += 1
                    Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' This is the same append as the Appended case, so both flags feed one
                        ' ordered list of target indexes in ascending order.
                        ReDim Preserve pOLDIndexes(intLength)
                        pOLDIndexes(intLength) = i
                        intLength += 1
                End Select

            Next

        End If

        ' 変換先にAdd・Editがあれば
        If (intLength > 0) Then
            ' Runs only when at least one target slot exists. Source items with other flags are
            ' passed over and do not use up a slot.
            For Each source As DataObjectV66.Device.UserAuth.CUserInfo In sourceList
                Select Case source.EditFlag
                    ' Deleted source items are written too, which means a deleted V66 user can
                    ' overwrite an Appended or Modified V63 entry.
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted           ' V65で追加
                        ' The nth source flagged Add, Edit or Delete is written into the nth saved
                        ' index, so pairing is by order alone. Once every slot is filled, the
                        ' remaining items are not moved.
                        If intCount >= intLength Then Exit For
                        ' The existing V63 object is updated in place, so its position in destList
                        ' is kept and the returned reference can be ignored. ConvertItem still
                        ' replaces that object's AuthUserSetting, and its AuthCounter when the
                        ' source has one.
                        ConvertItem(source, destList(pOLDIndexes(intCount)), oAppOption)
                        intCount += 1
                End Select

            Next

        End If

        ' Gives how many entries were overwritten, which is never more than the number of saved
        ' indexes. In the example above, three flagged sources would give 2.
        Return intCount

    End Function

    ''' <summary>
    ''' DataObject V66->V63 変換関数
    ''' </summary>
    ''' <param name="source">[IN] 変換元</param>
    ''' <param name="dest">[OUT] 変換後</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>変換後情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV63.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV63.Device.UserAuth.CUserInfo
        Dim i As Integer
        Dim referGroupNo As Integer
        Dim objReferLicenceGroup As DataObjectV63.Device.UserAuth.Parameter.CUserReferLicenceGroup                 ' 利用可能者グループ

        ' A Nothing source returns Nothing before dest is touched, so a dest that was passed in is
        ' left unchanged.
        If source Is Nothing Then Return Nothing
        ' When the caller supplies a dest, that object is filled in and returned rather than a
        ' copy. MoveCollection depends on this.
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.CUserInfo

        With dest

            ' 認証ユーザー情報の変換
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' 認証データ
            If (source.UserAuthData IsNot Nothing) Then
                ' This writes into the UserAuthData object the dest already has rather than
                ' creating one. When the method is not "CardAuth", those fields keep whatever dest
                ' held before.
                With .UserAuthData
                    If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This must come after the AuthUserSetting conversion above. Otherwise the
                        ' new AuthUserSetting object would replace it and the card data would be
                        ' lost.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData      ' DataObjectV63新規メンバーへのコピー処理
                    End If
                End With
            End If

            ' カウンター情報
            If source.AuthCounter IsNot Nothing Then
                ' The counter block is rebuilt from scratch only when the source has one. If the
                ' source AuthCounter is Nothing, any counters already on dest stay as they are.
                .AuthCounter = New DataObjectV63.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    ' 全体設定のカウンター情報
                    i = 0
                    ' Each list is newly created before it is filled, so entries from an earlier
                    ' conversion of the same dest cannot remain.
                    .TotalCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Bounds of 0 to Count - 1 mean an empty source list leaves the new list
                    ' empty.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' Passing Nothing makes ConvertTypeCounter return a new V63 counter, so
                        ' source and destination entries are never shared objects.
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    ' コピー
                    .CopyCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    ' プリント
                    .PrintCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    ' スキャン/FAX
                    .ScanFaxCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    ' サイズカウンタ
                    .TotalSizeCounterList = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters are converted for the total list alone, because the source
                    ' supplies only a total size list.
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            ' Targets the AuthUserSetting that was just assigned, not the one dest held before
            ' this call.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' 利用可能者グループ一覧
                For referGroupNo = 1 To 20
                    objReferLicenceGroup = New DataObjectV63.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    objReferLicenceGroup.ReferGroupNo = referGroupNo.ToString()
                    .ReferGroupList.Add(objReferLicenceGroup)
                Next
            End With
            ' The V66 flag is mapped by CCommon.GetEditFlag rather than assigned directly, because
            ' the two versions use separate enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' This is the dest passed in, or the new object made above when none was given.
        Return dest
    End Function

    ''' <summary>
    ''' DataObject V66->V63 変換関数
    ''' </summary>
    ''' <param name="source">[IN] 変換元</param>
    ''' <param name="dest">[OUT] 変換後</param>
    ''' <returns>変換後情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so a caller that passes a Nothing variable gets the new instance back
        ' through it as well as in the return value. ConvertItem passes a literal Nothing and uses
        ' only the return value. source is not checked for Nothing.
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting
        With dest
            .AuthNo = source.AuthNo                                                     ' 認証No
            .UserType = source.UserType                                                 ' ユーザー区分
            .Address = source.Address                                                   ' EMailアドレス
            .UserName = source.UserName                                                 ' ユーザー名
            ' OverWritePassword is copied along with Password, so the password handling flag and
            ' value move together.
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password                                                 ' パスワード
            .TargetTrackType = source.TargetTrackType                                   ' タックタイプ
            .TrackID = source.TrackID                                                   ' トラックID
            .TrackName = source.TrackName                                               ' トラック名
            .IconID = source.IconID                                                     ' アイコンID
            .AccountStop = source.AccountStop                                           ' アカウント停止
            ' 使用枚数制限
            With .TotalPrint
                ' The nested With blocks set fields on sub-objects that dest already holds, rather
                ' than creating new ones. Here only Limit and IsLimitOn move across.
                .Limit = source.TotalPrint.Limit                                        ' 制限開始値
                .IsLimitOn = source.TotalPrint.IsLimitOn                                ' 制限開始ON/OFF
            End With
            ' 白黒プリント
            With .BwPrint
                ' Black-and-white and colour print limits each carry an IsPrint permission beside
                ' the limit pair.
                .IsLimitOn = source.BwPrint.IsLimitOn                                   ' 制限開始ON/OFF
                .IsPrint = source.BwPrint.IsPrint                                       ' プリント可能
                .Limit = source.BwPrint.Limit                                           ' 制限枚数
            End With
            ' カラープリント
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn                                ' 制限開始ON/OFF
                .IsPrint = source.ColorPrint.IsPrint                                    ' プリント可能
                .Limit = source.ColorPrint.Limit                                        ' 制限枚数
            End With
            ' カラーセンド
            With .ColorSend
                ' Only the colour-send permission is converted for ColorSend.
                .IsSend = source.ColorSend.IsSend                                       ' カラー送信
            End With
            ' 機能使用制限
            With .FunctionLimit
                ' V61から追加　カラー使用制限
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint                     ' プリント
                ' The flags from here to IsEnableFileDownload are copied one to one, with no
                ' reference to oAppOption.
                .IsEnableScan = source.FunctionLimit.IsEnableScan                       ' スキャン
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend             ' PCからプリント
                ' V63
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy                       ' コピー
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend                 ' Fax送信
                .IsEnableBox = source.FunctionLimit.IsEnableBox                         ' Box
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput        ' アドレス直接入力
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb             ' USBへスキャン
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice           ' 認証デバイス変更
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint         ' モパプリント
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead                 ' USBプリント
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser           ' Webブラウザ
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload           ' ファイルアップロード
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload       ' ファイルダウンロード
                ' V64
                .EnableCopy2 = CCommon.ConvertFunctionLimitV66toV63forPrint(source.FunctionLimit.EnableCopy2, oAppOption)   ' コピー機能制限情報2
                .EnablePrint2 = CCommon.ConvertFunctionLimitV66toV63forPrint(source.FunctionLimit.EnablePrint2, oAppOption)       ' プリント機能制限情報2
                .EnablePrintSend2 = CCommon.ConvertFunctionLimitV66toV63forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption) ' PCからプリント機能制限情報2コレクション
                ' EnableScan2 and EnableFaxSend2 are assigned as they are, with no conversion.
                .EnableScan2 = source.FunctionLimit.EnableScan2                         ' スキャン制限情報2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2                   ' FAX送信制限情報2
            End With

            ' ボックス数制限
            With .BoxNumberLimit
                ' All four box-limit fields are copied: the general on/off and limit pair, and the
                ' personal-box pair.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn                            ' 制限開始ON/OFF
                .Limit = source.BoxNumberLimit.Limit                                    ' ボックス数制限
                .LimitOn = source.BoxNumberLimit.LimitOn                                ' パーソナルボックス作成可能数制限
                .LimitValue = source.BoxNumberLimit.LimitValue                          ' パーソナルボックス作成可能数制限値
            End With

        End With

        ' Returns the same object that dest now refers to.
        Return dest
    End Function

    ''' <summary>
    ''' DataObject V66->V63 変換関数
    ''' </summary>
    ''' <param name="source">[IN] 変換元</param>
    ''' <param name="dest">[OUT] 変換後</param>
    ''' <returns>変換後情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter

        ' As with the other converters, a supplied dest is overwritten in place. ConvertItem
        ' always passes Nothing, so every converted counter is new.
        If (dest Is Nothing) Then dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            ' Only the counter type and its count are carried over.
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' DataObject V66->V63 変換関数
    ''' </summary>
    ''' <param name="source">[IN] 変換元</param>
    ''' <param name="dest">[OUT] 変換後</param>
    ''' <returns>変換後情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
        ' Mirrors ConvertTypeCounter, but keys each count by SizeCode instead of a counter type.
        If (dest Is Nothing) Then dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter()
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        ' Returns the filled counter, which is also reachable through the ByRef dest.
        Return dest
    End Function

End Class
End Namespace
