' Converts V50 user-authentication records into V31 records, either as a new V31 collection or by
' overwriting chosen entries of an existing one. CreateCollection and MoveCollection both hand
' each source record to ConvertItem, which fills a new or supplied V31 record. ConvertItem calls
' ConvertAuthUserSetting for the per-user settings, and ConvertTypeCounter or ConvertSizeCounter
' for each counter entry. The application option object is passed down unchanged and is read only
' in ConvertAuthUserSetting, where it decides how a black-only function setting is mapped. All
' members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV31.Common
Imports V31UserAuth = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports V31Parameter = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports V31Common = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports V50UserAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports V50Parameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports V50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common


Namespace V50toV31.UserAuth

    ''' <summary>
    ''' Holds only Shared conversion functions, so callers never create an instance and no data is
    ''' kept between conversions.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' V50用サービスデータリストをV31用サービスデータリストに変換します.
        ''' </summary>
        ''' <param name="sourceList">データ変換元(V50)</param>
        ''' <param name="oAppOption">AppOptionエンティティ</param>
        ''' <returns>変換後のデータリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V50UserAuth.CUserInfoCollection, oAppOption As CAppOption) As V31UserAuth.CUserInfoCollection

            ' Every source item gets a newly allocated V31 record because Nothing is passed as the
            ' destination, so the result has the same count and order as the source. A Nothing
            ' item converts to Nothing and is still added, and an empty source gives an empty
            ' collection.
            Dim destList As New V31UserAuth.CUserInfoCollection
            For Each item As V50UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' V50用サービスデータリストをV31用サービスデータリストに変換(上書き)します.
        ''' </summary>
        ''' <param name="sourceList">データ変換元(V50)</param>
        ''' <param name="destList">データ変換先(V31)</param>
        ''' <param name="intStartIndex">データ変換先の変換開始インデックス</param>
        ''' <param name="oAppOption">AppOptionエンティティ</param>
        ''' <returns>データ変換先における変換処理数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V50UserAuth.CUserInfoCollection, ByRef destList As V31UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, oAppOption As CAppOption) As Integer

            ' arrayDestListIndex records the destination indexes that may be overwritten, and
            ' intIndexCount is the number recorded so far.
            Dim i As Integer
            Dim arrayDestListIndex() As Integer = Nothing
            Dim intIndexCount As Integer = 0
            Dim intConvertedCount As Integer = 0

            With destList
                ' データ変換先における更新処理対象のindexの洗い出し
                If (intStartIndex <= .Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Appended or Modified become overwrite
                        ' slots. Entries with any other flag are left untouched.
                        Select Case .Item(i).EditFlag
                            Case V31Common.CEnumDefine.EEditFlag.Appended, _
                                 V31Common.CEnumDefine.EEditFlag.Modified

                            Case Else
                                Continue For
                        End Select
                        ' ReDim Preserve grows the array by one element per match and keeps
                        ' earlier indexes. For example, destination flags Registered, Appended,
                        ' Modified, Registered, Appended with intStartIndex 1 give slots 1, 2 and
                        ' 4, and intIndexCount becomes 3.
                        ReDim Preserve arrayDestListIndex(intIndexCount)
                        arrayDestListIndex(intIndexCount) = i
                        intIndexCount += 1
                    Next

                    ' データ変換先における更新処理対象のデータからデータ変換元のデータを更新
                    If (intIndexCount > 0) Then
                        ' Source items are matched to the collected slots in order. Each
                        ' NO_OPERATION, ADD or REPLACE item uses the next slot while slots remain,
                        ' and items with any other flag are skipped without using one.
                        For Each item As V50UserAuth.CUserInfo In sourceList
                            Select Case item.EditFlag
                                Case V50Common.CEnumDefine.EEditFlag.Registered, _
                                     V50Common.CEnumDefine.EEditFlag.Appended, _
                                     V50Common.CEnumDefine.EEditFlag.Modified

                                    ' Conversion stops once every slot is filled, and surplus
                                    ' source items are never appended. With 3 slots and 5 eligible
                                    ' source items, only the first 3 are written and 3 is
                                    ' returned. With fewer eligible items than slots, the
                                    ' remaining slots keep their old data.
                                    If (intConvertedCount >= intIndexCount) Then Exit For
                                    ' Passing the existing destination record makes ConvertItem
                                    ' write into that object, so its return value is not needed
                                    ' here.
                                    ConvertItem(item, .Item(arrayDestListIndex(intConvertedCount)), oAppOption)
                                    intConvertedCount += 1

                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of destination entries overwritten, from 0 up to the number
            ' of collected slots.
            Return intConvertedCount

        End Function

        ''' <summary>
        ''' V50用サービスユーザーデータをV31用サービスユーザーデータに変換します.
        ''' </summary>
        ''' <param name="source">データ変換元(V50)</param>
        ''' <param name="dest">データ変換先(V31)</param>
        ''' <param name="oAppOption">AppOptionエンティティ</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V50UserAuth.CUserInfo, ByVal dest As V31UserAuth.CUserInfo, oAppOption As CAppOption) As V31UserAuth.CUserInfo

            ' A Nothing source returns Nothing and leaves a supplied dest unchanged.
            If (source Is Nothing) Then Return Nothing

            ' A supplied dest is updated in place. Its fields not assigned below keep their
            ' previous values.
            If (dest Is Nothing) Then dest = New V31UserAuth.CUserInfo()

            ' AuthUserSetting is always replaced by a fresh object, because Nothing is passed as
            ' its destination, so settings already on a reused dest are dropped.
            ' source.AuthUserSetting must not be Nothing, since its members are read directly.
            With dest
                ' 認証ユーザ情報.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' UserAuthData
                If (source.UserAuthData IsNot Nothing) Then
                    ' The source data is written into the destination's existing UserAuthData
                    ' object; no new one is created here.
                    With .UserAuthData
                        ' Data is copied only for DeviceAuthMethod "CardAuth" with CardType
                        ' "Felica" or "Mifare". Any other method or card type leaves the
                        ' destination's UserAuthData and CardAuthData as they were.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                Dim strCardType As String = source.UserAuthData.CardType
                                If strCardType = "Felica" OrElse _
                                   strCardType = "Mifare" Then
                                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                    .AuthNo = source.UserAuthData.AuthNo
                                    .AuthDataSize = source.UserAuthData.AuthDataSize
                                    .AuthData = source.UserAuthData.AuthData
                                    .CardType = source.UserAuthData.CardType
                                    ' CardAuthData is set on the AuthUserSetting just built, and
                                    ' only in this card case, because ConvertAuthUserSetting does
                                    ' not copy it.
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                                End If
                        End Select
                    End With
                End If

                ' AuthCounter.
                If (source.AuthCounter IsNot Nothing) Then
                    ' A new AuthCounter replaces any existing one. When source.AuthCounter is
                    ' Nothing, a reused dest keeps its old counter.
                    .AuthCounter = New V31Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intIndex As Integer = 0
                        ' TotalCounterList
                        .TotalCounterList = New V31Parameter.CTypeCounterCollection
                        ' Each counter list is rebuilt with one converted entry per source entry,
                        ' in source order. An empty source list skips the loop (0 To -1). Each
                        ' source list must not be Nothing.
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next
                        ' CopyCounterList
                        .CopyCounterList = New V31Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next
                        ' PrintCounterList
                        .PrintCounterList = New V31Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                        Next
                        ' ScanFaxCounterList
                        .ScanFaxCounterList = New V31Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next
                        ' TotalSizeCounterList
                        .TotalSizeCounterList = New V31Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies the size
                            ' code and the count.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With

                End If

                ' 利用制限レベル設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The restriction level is copied as-is into the ReferLicence of the fresh
                    ' AuthUserSetting. It reads source.AuthUserSetting.ReferLicence directly, so
                    ' that object must not be Nothing.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ' 利用制限グループ設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    '1-20
                    For i As Integer = 1 To 20
                        ' Twenty group entries numbered "1" to "20" are added without reading any
                        ' source group data. ReferGroupNo is stored as a string.
                        Dim userReferLicenceGroupData As New V31Parameter.CUserReferLicenceGroup
                        userReferLicenceGroupData.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(userReferLicenceGroupData)
                    Next
                End With

                ' The V50 edit flag is translated by CCommon.GetEditFlag, not copied.
                ' MoveCollection later relies on these flags to choose its slots.
                .EditFlag = UnityToUnity.V50toV31.Common.CCommon.GetEditFlag(source.EditFlag) ' 編集フラグ
                .IsExecuteCounterClear = source.IsExecuteCounterClear ' カウントクリア
            End With
            Return dest

        End Function

        ''' <summary>
        ''' V50用サービス機能毎の認証ユーザ設定をV31用認証ユーザ設定に変換します.
        ''' </summary>
        ''' <param name="source">データ変換元(V50)</param>
        ''' <param name="dest">データ変換先(V31)</param>
        ''' <param name="oAppOption">AppOptionエンティティ</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V50Parameter.CAuthUserSetting, ByRef dest As V31Parameter.CAuthUserSetting, oAppOption As CAppOption) As V31Parameter.CAuthUserSetting

            ' dest is ByRef, so a newly created object also reaches the caller's variable.
            ' ConvertItem passes a literal Nothing and uses only the return value.
            If (dest Is Nothing) Then dest = New V31Parameter.CAuthUserSetting()

            With dest
                ' Identity, password and tracking fields are copied unchanged. source must not be
                ' Nothing, since every member is read without a check.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password

                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' The copied IsPrint value is later overwritten with True inside the
                    ' FunctionLimit block, and the same happens to ColorPrint.IsPrint and
                    ' ColorSend.IsSend.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                With .ColorSend
                    ' This copied IsSend value does not survive, because the FunctionLimit block
                    ' sets it to True.
                    .IsSend = source.ColorSend.IsSend
                End With

                With .FunctionLimit
                    ' Five of these copied Booleans, all except IsEnableBox, are recomputed below
                    ' from the string fields ending in 2. So only IsEnableBox keeps the Boolean
                    ' copied from the source.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    With source.FunctionLimit
                        '*** ver4.3追加 ***************************************************
                        '  Print,Copy,Scan,Fax,PrintSend　白黒のみ設定をBwTypeの設定に反映.
                        '  白黒のみ指定時は（BulkFunction.xmlで「<ConvertBluckOnly>True</ConvertBluckOnly>」指定時のみ）有効.
                        If (.EnablePrint2 = "BlackOnly") Then
                            ' "BlackOnly" enables the function only when
                            ' BulkFunctionConvertBluckOnlyIsTrue is set. "All" always enables it,
                            ' and any other value, including Nothing or an unknown string,
                            ' disables it. For example, EnablePrint2 = "BlackOnly" with the option
                            ' False gives IsEnablePrint False.
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ElseIf (.EnablePrint2 = "All") Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If

                        ' The same three-way rule maps print-send, copy, scan and fax-send in
                        ' turn, each from its own string field.
                        If (.EnablePrintSend2 = "BlackOnly") Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                            End If
                        ElseIf (.EnablePrintSend2 = "All") Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If

                        If (.EnableCopy2 = "BlackOnly") Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        ElseIf (.EnableCopy2 = "All") Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If

                        If (.EnableScan2 = "BlackOnly") Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        ElseIf (.EnableScan2 = "All") Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If

                        If (.EnableFaxSend2 = "BlackOnly") Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                        ElseIf (.EnableFaxSend2 = "All") Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If

                        ' 送信を追加
                        dest.ColorSend.IsSend = True

                        ' カラー印刷を追加
                        dest.ColorPrint.IsPrint = True

                        ' 白黒印刷を追加
                        dest.BwPrint.IsPrint = True

                        '*******************************************************************
                    End With
                End With

                ' Both pairs of box-count limit fields are copied as they are, with no check that
                ' IsLimitOn/Limit agree with LimitOn/LimitValue.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' V50用種類別回数データをV31用種類別回数データに変換します.
        ''' </summary>
        ''' <param name="source">データ変換元(V50)</param>
        ''' <param name="dest">データ変換先(V31)</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V50Parameter.CTypeCounter, ByRef dest As V31Parameter.CTypeCounter) As V31Parameter.CTypeCounter

            ' dest is ByRef, so a newly created counter is also seen by the caller's variable.
            ' source must not be Nothing.
            If (dest Is Nothing) Then dest = New V31Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' V50用サイズ別回数データをV31用サイズ別回数データに変換します.
        ''' </summary>
        ''' <param name="source">データ変換元(V50)</param>
        ''' <param name="dest">データ変換先(V31)</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V50Parameter.CSizeCounter, ByRef dest As V31Parameter.CSizeCounter) As V31Parameter.CSizeCounter

            ' Like ConvertTypeCounter, this fills a new or supplied record and returns it. It
            ' copies only the size code and the count.
            If (dest Is Nothing) Then dest = New V31Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
