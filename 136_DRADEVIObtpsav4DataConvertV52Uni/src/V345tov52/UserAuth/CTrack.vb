' Converts user-authentication track entries from the V345 data objects into V52 data objects. It
' can build a new V52 collection, or write converted values over selected entries of an existing
' one. CreateCollection and MoveCollection pass each entry to ConvertItem. ConvertItem maps the
' track setting through ConvertTrackSetting and rebuilds each counter list through
' ConvertTypeCounter and ConvertSizeCounter. The item-level and sub-object converters fill the
' destination they are given, or create one when given Nothing, and return it. MoveCollection
' pairs flagged source entries with flagged destination entries purely by their order in each
' list.
Option Explicit On
Option Strict On

Imports System.Collections.Generic


Namespace V345tov52.UserAuth

    ''' <summary>
    ''' 【CTrack】ユーザー認証機能に登録機器に関するUnity向けオブジェクトを変換するクラス</summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CTrack
        ''' <summary>
        ''' 【CreateCollection】機器管理オブジェクト（Ver3.4.5）をシステム開発標準機能向けに変換する</summary>
        ''' <param name="sourceList">【I/ -】変換元データの一覧を指定する</param>
        ''' <returns>変換されたデータの一覧を戻す</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection) _
                                                                    As DataObjectV52.Device.UserAuth.CTrackInfoCollection
            ' 作業用領域の作成
            Dim destList As New DataObjectV52.Device.UserAuth.CTrackInfoCollection

            ' データを変換する
            For Each item As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem create a fresh V52 entry. Each source entry
                ' leads to exactly one Add call, so destList follows the order of sourceList. A
                ' Nothing source entry passes Nothing to Add.
                Call destList.Add(CTrack.ConvertItem(item, Nothing))
            Next item

            ' 戻り値の設定 
            CreateCollection = destList

            ' An empty sourceList gives an empty collection. A Nothing sourceList makes the For
            ' Each above throw a NullReferenceException.
            Return CreateCollection
        End Function

        ''' <summary>
        ''' 【MoveCollection】機器管理オブジェクトをシステム開発標準機能向けに反映する</summary>
        ''' <param name="sourceList">【I/ -】変換元データの一覧を指定する</param>
        ''' <param name="destList"> 【I/O】変換先データの一覧を指定する。先頭要素と見做される</param>
        ''' <param name="intStartIndex">【I/ -】先頭要素のインデックスを指定する（この要素は含まれる）</param>
        ''' <returns>IMMに追加された要素数を戻す</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' 作業用領域の定義
            ' -- インデックス
            Dim i As Integer
            ' Counts the destination indices recorded in editFlag. The merge below uses it as the
            ' cap on how many source entries are written.
            Dim intCount As Integer
            ' -- 編集フラグ
            Dim editFlag(-1) As Integer
            ' Next slot of editFlag to fill. After the merge it equals the number of destination
            ' entries overwritten, which is the return value.
            Dim intSlaveIndex As Integer


            ' 処理の定義
            ' -- 初期化
            intCount = 0
            intSlaveIndex = 0

            ' basInfoCollectionにMasterとSlaveがある場合
            With destList
                ' Nothing is merged unless an entry exists from intStartIndex onward. A start
                ' past the last index returns 0 and leaves destList untouched.
                If intStartIndex <= .Count - 1 Then
                    '-- 編集フラグの設定 
                    For i = intStartIndex To .Count - 1
                        ' BasicInfoのEditFlagのマッピング
                        Select Case CInt(.Item(i).EditFlag)
                            ' Only destination entries flagged Modified or Registered fall through
                            ' to be recorded. Every other flag skips the entry through Continue
                            ' For, and this test compares the CInt values of the V52 enum.
                            Case Is = CInt(DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified)
                            Case Is = CInt(DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered)
                            Case Else
                                Continue For
                        End Select

                        ' 編集フラグの調査
                        ReDim Preserve editFlag(intCount)
                        ' editFlag stores destination indices, not flags. For example, with
                        ' intStartIndex 2 and entries 2 Modified, 3 with another flag, and 4
                        ' Registered, editFlag becomes {2, 4} and intCount becomes 2.
                        editFlag(intCount) = i

                        ' カウンタを進める
                        intCount += 1
                    Next i

                    'merge list
                    If intCount > 0 Then
                        ' データの移入
                        For Each baseSrc As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
                            ' The nth source entry flagged Sent, Edited or Deleted overwrites the
                            ' nth recorded destination slot, so pairing is purely by order. Other
                            ' source entries are skipped and use no slot. The merge stops once
                            ' intCount slots are used.
                            Select Case baseSrc.EditFlag
                                ' The source is filtered on three flags, compared directly as V345
                                ' enum values, while the destination filter above accepts only
                                ' two.
                                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered _
                                   , DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified _
                                   , DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' 戻り値の設定
                                    If intSlaveIndex >= intCount Then Exit For
                                    ' ConvertItem writes into the existing collection item, so its
                                    ' return value is not needed. With editFlag {2, 4} and source
                                    ' flags Registered, other, Deleted, Modified: source 0 fills
                                    ' dest 2 and source 2 fills dest 4. At source 3 both slots are
                                    ' used, so the loop exits and the method returns 2.
                                    Call CTrack.ConvertItem(baseSrc, .Item(editFlag(intSlaveIndex)))
                                    intSlaveIndex = intSlaveIndex + 1
                                ' Source entries with any other flag are neither converted nor
                                ' given a slot.
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' 戻り値の設定
            MoveCollection = intSlaveIndex

            ' Lies between 0 and intCount. It is below intCount when sourceList holds fewer
            ' qualifying entries than there are flagged destination slots.
            Return MoveCollection
        End Function

        ''' <summary>
        ''' 【ConvertItem】機器管理オブジェクト（Ver3.4.5）をシステム開発標準機能向けに変換する</summary>
        ''' <param name="source">【I/ -】変換元データの一覧を指定する</param>
        ''' <param name="dest">  【I/ -】変換先データの一覧を指定する</param>
        ''' <returns>変換されたデータを戻す</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV52.Device.UserAuth.CTrackInfo) _
                                           As DataObjectV52.Device.UserAuth.CTrackInfo

            ' データのマッピング
            '  (1) 変換元にデータがないときはデフォルト値をマッピングする
            If source Is Nothing Then
                ' A Nothing source returns Nothing without touching dest, so a supplied
                ' destination keeps its previous values.
                ConvertItem = Nothing
                Exit Function
            End If
            '  (2) 変換先にデータがないときは生成する
            If dest Is Nothing Then
                ' dest is passed ByVal, so the caller's variable is not updated. A caller that
                ' passed Nothing gets the new object only through the return value.
                dest = New DataObjectV52.Device.UserAuth.CTrackInfo()
            End If
            ' 宣言
            Dim valCount As Integer
            ' 処理
            '  (3) 変換元にデータがあるときは項目ごとにマッピングする
            With dest
                ' TrackSetting is always replaced by a newly built object, because Nothing is
                ' passed as its destination. source.TrackSetting must not be Nothing, since
                ' ConvertTrackSetting reads its members without a check.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest.TrackCounter is left as it was. A reused
                ' entry keeps its old counter, and a new entry keeps whatever its constructor set.
                If source.TrackCounter IsNot Nothing Then
                    ' A fresh counter object replaces any existing one, so a reused entry never
                    ' carries over old counter items.
                    .TrackCounter = New DataObjectV52.Device.UserAuth.Parameter.CTrackCounter()
                    ' 宣言
                    Dim typeCounter As DataObjectV52.Device.UserAuth.Parameter.CTrackCounter
                    typeCounter = .TrackCounter
                    With typeCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ' 処理
                        '   ・TotalCounterList
                        valCount = 0
                        .TotalCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is copied element by element in source order. An empty source
                        ' list runs the loop zero times (0 To -1) and leaves an empty V52
                        ' collection. A Nothing source list would fail on .Count.
                        For valCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(valCount), Nothing))
                        Next valCount

                        '   ・CopyCounterList
                        .CopyCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For valCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(valCount), Nothing))
                        Next valCount

                        '   ・PrintCounterList
                        .PrintCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For valCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(valCount), Nothing))
                        Next valCount

                        '   ・ScanFaxCounterList
                        .ScanFaxCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For valCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(valCount), Nothing))
                        Next valCount

                        '   ・TotalSizeCounterList
                        .TotalSizeCounterList = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter instead of
                        ' ConvertTypeCounter, because they carry SizeCode rather than CounterType.
                        For valCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(valCount), Nothing))
                        Next valCount

                    End With
                End If
                ' The flag goes through the shared mapping helper rather than being assigned
                ' directly, because the V345 and V52 edit-flag enums are separate types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V345tov52.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear


            End With

            ' 戻り値の設定
            ConvertItem = dest

            Return ConvertItem
        End Function

        ''' <summary>
        ''' 【ConvertTrackSetting】機器管理オブジェクト（Ver3.4.5）をシステム開発標準機能向けに変換する</summary>
        ''' <param name="source">【I/ -】変換元データの一覧を指定する</param>
        ''' <param name="dest">  【I/ -】変換先データの一覧を指定する</param>
        ''' <returns>変換されたデータを戻す</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting) _
                                                   As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            ' データのマッピング
            '  (2) 変換先にデータがないときは生成する
            If dest Is Nothing Then
                ' dest is ByRef, so a caller that passes a variable holding Nothing receives the
                ' new object in that variable. ConvertItem passes a literal Nothing, so there only
                ' the return value carries it.
                dest = New DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            End If

            '  (3) 変換元にデータがあるときは項目ごとにマッピングする
            With dest
                '   ・TrackID
                .TrackID = source.TrackID
                '   ・TrackType
                .TrackType = source.TrackType
                '   ・TrackName
                .TrackName = source.TrackName
                '   ・TrackInfo 
                .TrackInfo = source.TrackInfo
                '   ・EnableTrackPassword
                .EnableTrackPassword = source.EnableTrackPassword
                '   ・TrackPassword 
                .TrackPassword = source.TrackPassword

                ' The nested objects from here on are written into, not created. They must already
                ' exist on dest, and each matching part of source must not be Nothing.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                ' both forms stay in step with the source.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With .FunctionLimit
                    ' Copy, scan and print always get the same level. For example,
                    ' ColorPrint.IsPrint False with BwPrint.IsPrint True sets all three to
                    ' "BlackOnly".
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' The two send levels depend only on ColorSend.IsSend and become "All" or
                    ' "BlackOnly". They are never set to "Off", even when printing is off.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                End With
                ' Both custom patterns are disabled whatever the source holds, because the source
                ' side has no value mapped into them.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With


            End With

            ' 戻り値を設定する
            ConvertTrackSetting = dest

            Return ConvertTrackSetting
        End Function

        ''' <summary>
        ''' 【ConvertTypeCounter】機器管理オブジェクト（Ver3.4.5）をシステム開発標準機能向けに変換する</summary>
        ''' <param name="source">【I/ -】変換元データの一覧を指定する</param>
        ''' <param name="dest">  【I/ -】変換先データの一覧を指定する</param>
        ''' <returns>変換されたデータを戻す</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            ' データのマッピング
            '  (2) 変換先にデータがないときは生成する
            If dest Is Nothing Then
                ' As in the other converters, dest is ByRef, and a new object reaches the caller's
                ' variable only when that variable was passed as Nothing.
                dest = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            End If

            '  (3) 変換元にデータがあるときは項目ごとにマッピングする
            With dest
                '   ・CounterType [CounterKind]
                .CounterType = source.CounterType
                '   ・Count
                .Count = source.Count

            End With

            ' 戻り値を設定する
            ConvertTypeCounter = dest

            ' source has no Nothing check, so a Nothing element in a source counter list fails
            ' here when its members are read.
            Return ConvertTypeCounter
        End Function

        ''' <summary>
        ''' 【ConvertSizeCounter】機器管理オブジェクト（Ver3.4.5）をシステム開発標準機能向けに変換する</summary>
        ''' <param name="source">【I/ -】変換元データの一覧を指定する</param>
        ''' <param name="dest">  【I/ -】変換先データの一覧を指定する</param>
        ''' <returns>変換されたデータを戻す</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            ' データのマッピング
            '  (2) 変換先にデータがないときは生成する
            If dest Is Nothing Then
                ' Created only when the caller supplies no destination. ConvertItem always passes
                ' Nothing, so each size counter becomes a new object.
                dest = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            End If

            '  (3) 変換元にデータがあるときは項目ごとにマッピングする
            With dest
                '   ・SizeCode
                .SizeCode = source.SizeCode
                '   ・Count
                .Count = source.Count

            End With

            ' 戻り値を設定する
            ConvertSizeCounter = dest

            Return ConvertSizeCounter
        End Function


    End Class
End Namespace
