' Converts V72 user-authentication records into V40 user records, either as a fresh collection or
' by writing over existing entries of a V40 collection. CreateCollection and MoveCollection both
' hand each user to ConvertItem. ConvertItem fills the V40 user from its parts:
' ConvertAuthUserSetting handles the settings and limits, and ConvertTypeCounter and
' ConvertSizeCounter handle each counter entry. ConvertItem always builds a new settings object,
' so the card data, refer level and refer groups it sets afterwards land on that new object.
' Function permissions come from the V72 string fields rather than the V72 booleans. Whether a
' "BlackOnly" value counts as allowed is decided by the BulkFunctionConvertBluckOnlyIsTrue option,
' which is passed down through every call.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth

Namespace V72toV40.UserAuth
    Public Class CUser
        ''' <summary>
        ''' CUserInfoCollection生成
        ''' </summary>
        ''' <param name="sourceList">変換元CUserInfoコレクション</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>CUserInfoコレクション作成</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV40.Device.UserAuth.CUserInfoCollection

            ' CUserInfoコレクションの生成
            Dim destList As DataObjectV40.Device.UserAuth.CUserInfoCollection = New DataObjectV40.Device.UserAuth.CUserInfoCollection

            ' sourceListのEnum取得
            Dim em As System.Collections.IEnumerator = sourceList.GetEnumerator
            ' The Finally block disposes the enumerator when it implements IDisposable, so it is
            ' released even if a conversion throws partway through the list.
            Try
                Dim item As CUserInfo
                While em.MoveNext

                    ' Each item gets a brand new V40 user because Nothing is passed as the
                    ' destination. An empty source gives an empty collection, and a Nothing entry
                    ' in the source yields a Nothing entry in the result, since ConvertItem
                    ' returns Nothing for it.
                    item = CType(em.Current, CUserInfo)

                    ' ConvertItem実行
                    destList.Add(ConvertItem(item, Nothing, oAppOption))

                End While
            Finally
                If TypeOf em Is System.IDisposable Then
                    TryCast(em, System.IDisposable).Dispose()
                End If
            End Try

            ' convert結果を返却
            Return destList

        End Function

        ''' <summary>
        ''' CUserInfoCollection生成
        ''' </summary>
        ''' <param name="sourceList">変換元CUserInfoコレクション</param>
        ''' <param name="destList">変換先CUserInfoコレクション</param>
        ''' <param name="intStartIndex">変換先CUserInfoコレクションのリスト開始インデックス</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
                                              ByRef destList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As  _
                                              CAppOption) As Integer

            ' destList is only read, and its items are updated in place. The collection reference
            ' itself is never reassigned, and no items are added or removed.
            With destList

                ' 実データのindex返還 (NewItem以外)
                Dim arrDestIndex() As Integer = Nothing     ' 実データindex用

                ' EditとDeleteフラグ立ちIndexの取得 ①
                ' (DBへExecuteしてもIndexが変更されないのは All or Nothing であるから)
                Dim intCountOld As Integer = 0     ' EditとDeleteフラグが立つ件数
                ' A start index at or past the end records nothing, so the method returns 0
                ' without reading the source. Only Modified and Deleted destination entries are
                ' recorded; entries with any other flag are skipped and never overwritten.
                If intStartIndex < .Count Then
                    For intIndex As Integer = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case CEnumDefine.EEditFlag.Modified, _
                                 CEnumDefine.EEditFlag.Deleted
                                ' Editフラグの場合
                                ReDim Preserve arrDestIndex(intCountOld)
                                arrDestIndex(intCountOld) = intIndex
                                intCountOld += 1

                            Case Else
                                ' do nothing
                        End Select
                    Next
                End If

                ' 値の移し替え ②
                ' NewItem以外が対象
                Dim intCount As Integer = 0  ' 変換件数
                ' With no recorded destinations there is nowhere to write, so the source is not
                ' walked at all.
                If intCountOld > 0 Then

                    For Each item As CUserInfo In sourceList
                        Select Case item.EditFlag
                            ' These are V72 flag values, distinct from the V40 values tested in
                            ' step one. Source items with any other flag are not counted and do
                            ' not use up a destination slot.
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The nth source item flagged None, Edit or Delete is written into
                                ' the nth recorded destination index, so both sides must list
                                ' these records in the same order. Items left over when the indexes
                                ' run out are not written. Example: start 2, destination Edit at
                                ' 3 and Delete at 5, source flags None, other, Edit: source 0 goes
                                ' to 3, source 2 goes to 5, and 2 is returned.
                                If intCount >= intCountOld Then Exit For
                                ' The existing destination object is passed in, so ConvertItem
                                ' updates it in place and the returned reference can be ignored.
                                ' The destination's settings object is replaced, and its EditFlag
                                ' takes the converted source flag.
                                ConvertItem(item, .Item(arrDestIndex(intCount)), oAppOption)
                                ' intCount is both the next slot to read in the recorded index
                                ' array and the number of items written so far, which becomes the
                                ' return value.
                                intCount += 1

                            Case Else
                                ' do nothing

                        End Select
                    Next

                End If

                ' 変換件数を返却
                Return intCount
            End With
        End Function

        ''' <summary>
        ''' 内部変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換先情報(dest)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CUserInfo, _
                                           ByVal dest As DataObjectV40.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) _
                                        As DataObjectV40.Device.UserAuth.CUserInfo

            ' A missing source produces no result rather than an empty user, and CreateCollection
            ' adds that Nothing to its list as is.
            If source Is Nothing Then Return Nothing

            ' 変換先生成
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.UserAuth.CUserInfo
            End If

            ' The settings are always rebuilt into a new object because Nothing is passed as their
            ' destination. This replaces any settings the destination already had, and the card
            ' data, refer level and refer group steps below write into that new object.
            With dest

                ' ----------------------------------------------------------------
                '   CAuthUserSetting
                ' ----------------------------------------------------------------
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' ----------------------------------------------------------------
                '   CUserAuthData   Nothing(Null)の可能性あり
                ' ----------------------------------------------------------------
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Auth data is copied only for card authentication with one of the three
                        ' listed card types. Any other method or card type leaves the
                        ' destination's auth data as it was, and the whole block is skipped when
                        ' the source has no auth data.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            Dim cardType As String = source.UserAuthData.CardType
                            If cardType = "Felica" OrElse _
                                cardType = "Mifare" OrElse _
                                cardType = "Hid" Then
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType

                                ' v2用にカードタイプを内部に保持する
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End If
                        End If
                    End With
                End If

                ' ----------------------------------------------------------------
                '   CAuthCounter
                ' ----------------------------------------------------------------
                If source.AuthCounter IsNot Nothing Then

                    ' 生成
                    .AuthCounter = New DataObjectV40.Device.UserAuth.Parameter.CAuthCounter

                    ' When the source has counters, the destination gets a fresh counter object,
                    ' so any counters it held before are dropped. When the source has none, the
                    ' destination's existing counters stay untouched.
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        ' 生成
                        .TotalCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five lists is rebuilt entry by entry, in source order, with
                        ' converted copies. A source list with 3 entries therefore yields a
                        ' destination list with 3 entries at the same positions.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        ' 生成
                        .CopyCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        ' 生成
                        .PrintCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        ' 生成
                        .ScanFaxCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' 生成
                        .TotalSizeCounterList = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, unlike the four
                        ' type-counter lists above.
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' 生成
                ' 2012/09/21 権限グループを追加
                With .AuthUserSetting.ReferLicence.ReferLevelSetting

                    ' The refer level pair is copied from the source into the settings object
                    ' built at the top of this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    ' Twenty refer groups are appended, numbered "1" through "20" as strings.
                    ' Nothing from the source's group settings is read here.
                    For iCnt As Integer = 1 To 20

                        Dim oLicense As New DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oLicense.ReferGroupNo = iCnt.ToString
                        .ReferGroupList.Add(oLicense)
                    Next

                End With

                ' ----------------------------------------------------------------
                '   EditFlag
                ' ----------------------------------------------------------------
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' ----------------------------------------------------------------
                '   IsExecuteCounterClear
                ' ----------------------------------------------------------------
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' 変換後結果を返却
            Return dest

        End Function

        ''' <summary>
        ''' CAuthUserSetting生成(ユーザー認証設定　制限情報) 
        ''' </summary>
        ''' <param name="source">変換元ユーザー認証設定　制限情報</param>
        ''' <param name="dest">変換先ユーザー認証設定　制限情報</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換先ユーザー認証設定　制限情報(dest)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) _
                                                   As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

            ' 変換先生成
            If dest Is Nothing Then
                ' Every caller in this class passes Nothing, so a new settings object is created
                ' each time. Because dest is ByRef, a caller passing a variable would also see
                ' that variable set.
                dest = New DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' Identity, address, password, track and icon fields are copied one to one, followed
            ' by the page limits for total, black-and-white and color printing.
            With dest
                ' 認証No
                .AuthNo = source.AuthNo
                ' ユーザー種類
                .UserType = source.UserType
                ' アドレス
                .Address = source.Address
                ' ユーザー名
                .UserName = source.UserName
                ' 認証情報取得時上書き設定
                .OverWritePassword = source.OverWritePassword
                ' パスワード
                .Password = source.Password
                ' 優先するトラックの種類
                .TargetTrackType = source.TargetTrackType
                ' トラックID
                .TrackID = source.TrackID
                ' トラック名
                .TrackName = source.TrackName
                ' アイコンID
                .IconID = source.IconID

                ' ----------------------------------------------------------------
                '   CTotalPrint　- ページ数制限設定
                ' ----------------------------------------------------------------
                With .TotalPrint
                    ' 使用可能上限
                    .Limit = source.TotalPrint.Limit
                    ' 使用ページ数制限有無
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' ----------------------------------------------------------------
                '   CBwPrint モノクロ印刷　(private)
                ' ----------------------------------------------------------------
                With .BwPrint
                    ' ページ数制限機能有無
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' モノクロ印刷許可
                    .IsPrint = source.BwPrint.IsPrint
                    ' 使用可能上限
                    .Limit = source.BwPrint.Limit
                End With

                ' ----------------------------------------------------------------
                '   CColorPrint カラー印刷　(private)
                ' ----------------------------------------------------------------
                With .ColorPrint
                    ' ページ数制限機能有無
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    ' カラー印刷許可
                    .IsPrint = source.ColorPrint.IsPrint
                    ' 使用可能上限
                    .Limit = source.ColorPrint.Limit
                End With

                ' ----------------------------------------------------------------
                '   CColorSend カラー送信　(private)
                ' ----------------------------------------------------------------
                With .ColorSend
                    ' カラー送信許可
                    .IsSend = source.ColorSend.IsSend
                End With

                ' ----------------------------------------------------------------
                '   CFunctionLimit ファンクション制限
                ' ----------------------------------------------------------------
                With .FunctionLimit
                    ' 全体印刷
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    ' スキャン
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    ' プリント送信
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    ' コピー
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    ' ファックス送信
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    ' BOX操作制限
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    ' 宛先手入力
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    ' USBに保存
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With

                ' The five boolean permissions copied above for print, scan, print send, copy and
                ' fax send are overwritten here from the V72 string fields. Only the box, manual
                ' address input and USB scan flags keep their copied values.
                With source.FunctionLimit

                    ' Each string maps the same way: "All" gives True, "BlackOnly" gives the value
                    ' of the app option, and anything else, including an empty or missing value,
                    ' gives False. For example, EnablePrint2 = "BlackOnly" with the option False
                    ' leaves printing disabled even if IsEnablePrint was True in the source.
                    If .EnablePrint2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If

                    If .EnablePrintSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                    ElseIf .EnablePrintSend2 = "All" Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If

                    If .EnableCopy2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf .EnableCopy2 = "All" Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If

                    If .EnableScan2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If

                    If .EnableFaxSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf .EnableFaxSend2 = "All" Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If

                    ' Color send, color print and black-and-white print permissions are forced to
                    ' True here, overriding the values copied from the source above. Their limit
                    ' settings keep the copied values.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                End With

                ' ----------------------------------------------------------------
                '   CUserBoxLimit - ユーザーBox数制限設定
                ' ----------------------------------------------------------------
                With .BoxNumberLimit
                    ' ユーザーBoxページ数制限機能有無
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    ' 使用可能上限
                    .Limit = source.BoxNumberLimit.Limit
                    ' 下記2項目存在するが、1.0画面不要
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    ' unchanged, with no check that the two pairs agree.
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' 変換後結果を返却
            Return dest

        End Function

        ''' <summary>
        ''' CTypeCounter生成　(部数カウンター)
        ''' </summary>
        ''' <param name="source">変換元部数カウンター情報</param>
        ''' <param name="dest">変換先部数カウンター情報</param>
        ''' <returns>変換先部数カウンター情報(dest)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
                                               As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

            ' 変換先生成
            If dest Is Nothing Then
                ' dest is ByRef, so a caller passing a variable that holds Nothing gets that
                ' variable set to the new counter as well as returned. ConvertItem passes Nothing
                ' directly and uses only the return value.
                dest = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            End If

            ' Only the counter type and count are carried over. The count is copied as is, even
            ' when the user is flagged for a counter clear, because that flag is copied separately
            ' by ConvertItem.
            With dest

                ' カウンタータイプ
                .CounterType = source.CounterType

                ' カウント値
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' CSizeCounter生成　(サイズカウンター)
        ''' </summary>
        ''' <param name="source">変換元サイズカウンター情報</param>
        ''' <param name="dest">変換先サイズカウンター情報</param>
        ''' <returns>変換先サイズカウンター情報(dest)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
                                               As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

            ' 変換先生成
            If dest Is Nothing Then
                ' A new counter is created only when none is supplied, and the size code and count
                ' are then copied unchanged, in the same way as in ConvertTypeCounter.
                dest = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest

                ' サイズコード
                .SizeCode = source.SizeCode

                ' カウント値
                .Count = source.Count

            End With

            ' 変換後結果を返却
            Return dest

        End Function

    End Class

End Namespace
