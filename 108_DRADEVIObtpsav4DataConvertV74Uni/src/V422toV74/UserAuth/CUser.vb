' Converts user authentication records from the V422 data objects into the V74 ones.
' CreateCollection builds a new destination collection by passing every source user through
' ConvertItem. MoveCollection instead writes converted source users into existing destination
' entries, which it picks by their edit flag. ConvertItem fills one destination user: it builds
' the authentication user settings through ConvertAuthUserSetting, copies card authentication
' data, rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter, and then
' sets reference-level, reference-group and edit-flag data. The application option object is only
' read in ConvertAuthUserSetting, to choose between colour and black-only function limits, and all
' methods are Shared and keep no state between calls.
Option Strict On

Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports SrcEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DestEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V422toV74.UserAuth

    ''' <summary>
    '''  ユーザー情報変換クラス
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        '''  変換・コレクション作成
        ''' </summary>
        ''' <param name="sourceList">変換元ユーザー情報コレクション</param>
        ''' <param name="oAppOption">アプリ全体の設定</param>
        ''' <returns>変換後ユーザー情報クラス</returns>
        Public Shared Function CreateCollection(sourceList As SrcUserAuth.CUserInfoCollection, _
                                                oAppOption As CAppOption) As DestUserAuth.CUserInfoCollection
            ' The result starts empty, so an empty source list yields an empty collection, while a
            ' Nothing sourceList fails in the For Each below.
            Dim destList As New DestUserAuth.CUserInfoCollection

            ' コレクション変換

            Dim tempUserInfo As SrcUserAuth.CUserInfo
            For Each tempUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh destination user for
                ' each element; a Nothing source element makes ConvertItem return Nothing, and
                ' that is what gets added.
                destList.Add(ConvertItem(tempUserInfo, Nothing, oAppOption))
            Next

            Return destList

        End Function

        ''' <summary>
        '''  変換・コレクション移送
        ''' </summary>
        ''' <param name="sourceList">変換元ユーザー情報コレクション</param>
        ''' <param name="destList">移送先ユーザー情報コレクション</param>
        ''' <param name="intStartIndex">移送先の開始インデックス値</param>
        ''' <param name="oAppOption">アプリ全体の設定</param>
        ''' <returns>移送済データ数</returns>
        Public Shared Function MoveCollection(sourceList As SrcUserAuth.CUserInfoCollection, _
                                              ByRef destList As DestUserAuth.CUserInfoCollection, _
                                              intStartIndex As Integer, _
                                              oAppOption As CAppOption) As Integer
            ' 移送先において、変更("U")と新規追加("A")のフラグをもつデータの位置を配列に格納する
            Dim arrDestIndex() As Integer = Nothing
            ' Counts the matching destination slots found so far and is also the next free
            ' position in arrDestIndex.
            Dim intArrIndex As Integer = 0
            ' First used as the scan index, then reset and reused as the number of source users
            ' written, which is the return value.
            Dim intCount As Integer = 0

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Only positions from intStartIndex to the end are considered, so entries
                    ' before it are never touched.
                    For intCount = intStartIndex To .Count - 1
                        ' Only entries flagged Registered are recorded as target slots; every
                        ' other flag is skipped.
                        Select Case .Item(intCount).EditFlag
                            Case DestEnumDefine.EEditFlag.Registered, DestEnumDefine.EEditFlag.Registered
                                ' The array grows by one element per match, so it ends with
                                ' exactly intArrIndex entries holding ascending destination
                                ' positions.
                                ReDim Preserve arrDestIndex(intArrIndex)
                                arrDestIndex(intArrIndex) = intCount
                                intArrIndex = intArrIndex + 1
                        End Select
                    Next

                    ' 移送先に変更("U")と新規追加("A")のフラグを行をもっている場合はデータ移送を行う
                    intCount = 0
                    ' When no target slot was found, nothing is converted and 0 is returned.
                    If intArrIndex > 0 Then
                        ' 「変換元」のEditFlagが"追加(A)","変更(U)","更新(R)","参照(D)"の場合
                        For Each tempUserInfo As SrcUserAuth.CUserInfo In sourceList
                            ' Source users are taken in collection order, and only those flagged
                            ' Registered are written, each filling the next target slot.
                            Select Case tempUserInfo.EditFlag
                                Case SrcEnumDefine.EEditFlag.Registered, SrcEnumDefine.EEditFlag.Registered, SrcEnumDefine.EEditFlag.Registered, SrcEnumDefine.EEditFlag.Registered
                                    ' Stops once every target slot is used, so surplus source
                                    ' users are dropped. Example: with 5 destination entries,
                                    ' intStartIndex 2 and flags at 2..4 of Registered, other,
                                    ' Registered, arrDestIndex is {2, 4}; with three Registered
                                    ' source users, the first two overwrite entries 2 and 4, the
                                    ' third exits here, and 2 is returned.
                                    If intCount >= intArrIndex Then Exit For
                                    ' The existing destination object is passed as dest, so it is
                                    ' overwritten in place and the return value is not needed;
                                    ' destList itself is never reassigned.
                                    ConvertItem(tempUserInfo, .Item(arrDestIndex(intCount)), oAppOption)
                                    intCount = intCount + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Less than intArrIndex when the source runs out of Registered users first; the
            ' remaining target slots keep their old content.
            Return intCount

        End Function

        ''' <summary>
        '''  ユーザー情報変換
        ''' </summary>
        ''' <param name="source">変換元ユーザー情報クラス</param>
        ''' <param name="dest">移送先ユーザー情報クラス</param>
        ''' <param name="oAppOption">アプリ全体の設定</param>
        ''' <returns>変換後ユーザー情報クラス</returns>
        Public Shared Function ConvertItem(source As SrcUserAuth.CUserInfo, _
                                           dest As DestUserAuth.CUserInfo, _
                                           oAppOption As CAppOption) As DestUserAuth.CUserInfo
            Dim destItem As DestUserAuth.CUserInfo

            ' A Nothing source returns Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                destItem = Nothing
            Else
                ' クラスが生成されていなければ生成する
                If dest Is Nothing Then dest = New DestUserAuth.CUserInfo

                ' 処理に使うクラスを固定する
                destItem = dest

                ' destItem and dest refer to the same object from here on. AuthUserSetting is
                ' replaced by a freshly built object because Nothing is passed as its dest, so any
                ' setting the destination user held before is discarded.
                With destItem
                    ' 認証ユーザ設定
                    .AuthUserSetting = _
                        ConvertAuthUserSetting(source.AuthUserSetting, _
                                               Nothing, _
                                               oAppOption)

                    ' 認証情報
                    If source.UserAuthData IsNot Nothing Then
                        ' Writes into the destination's existing UserAuthData object rather than
                        ' creating a new one.
                        With .UserAuthData

                            ' Only card authentication is carried over; for any other method, the
                            ' destination's authentication fields and CardAuthData keep whatever
                            ' they held.
                            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                                ' The field copies and the CardAuthData copy happen only in this
                                ' branch. CardAuthData is written onto the AuthUserSetting just
                                ' created above, so that replacement does not wipe it.
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' カード情報
                                'カード認証でのみCARDAUTHDATAに登録データがある場合ありデータ取得
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End If

                        End With
                    End If

                    ' カウンタ
                    If source.AuthCounter IsNot Nothing Then
                        ' 認証カウンタクラス生成
                        .AuthCounter = New DestParameter.CAuthCounter

                        ' A new CAuthCounter is created each time, so the counters of a reused
                        ' destination user are replaced, not merged; when source.AuthCounter is
                        ' Nothing, the destination keeps its old counter object.
                        With .AuthCounter
                            ' 認証番号
                            .AuthNo = source.AuthCounter.AuthNo

                            ' ユーザー種別
                            .UserType = source.AuthCounter.UserType

                            ' Shared index for all five list copies below.
                            Dim intCnt As Integer = 0

                            ' トータルカウント
                            .TotalCounterList = New DestParameter.CTypeCounterCollection
                            ' Each list is rebuilt from empty and copied element by element in
                            ' order. The source list must not be Nothing because its Count is read
                            ' unchecked, while an empty list gives an empty destination list.
                            For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCnt), Nothing))
                            Next

                            ' コピーカウント
                            .CopyCounterList = New DestParameter.CTypeCounterCollection
                            For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCnt), Nothing))
                            Next

                            ' プリントカウント
                            .PrintCounterList = New DestParameter.CTypeCounterCollection
                            For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCnt), Nothing))
                            Next

                            ' スキャン・ファクスカウント
                            .ScanFaxCounterList = New DestParameter.CTypeCounterCollection
                            For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCnt), Nothing))
                            Next

                            ' トータルサイズカウント
                            .TotalSizeCounterList = New DestParameter.CSizeCounterCollection
                            For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                                ' Size counters go through ConvertSizeCounter, which copies a size
                                ' code and count instead of a counter type.
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCnt), Nothing))
                            Next


                        End With

                    End If

                    ' 2012-06-25 CF変換対応 -->
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        ' Both reference-level values are copied as they are from
                        ' source.AuthUserSetting, which therefore must not be Nothing here.
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With

                    ' Adds 20 groups whose numbers are the strings "1" to "20", without
                    ' copying any group data from the source.
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        For intLoopcnt As Integer = 1 To 20
                            Dim dispLicenceGroup As New DestParameter.CUserReferLicenceGroup
                            dispLicenceGroup.ReferGroupNo = intLoopcnt.ToString
                            ' Groups are appended rather than replacing existing entries, so the
                            ' list ends with 20 more entries than it held when this loop started.
                            .ReferGroupList.Add(dispLicenceGroup)
                        Next
                    End With
                    ' 2012-06-25 CF変換対応 <--


                    .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                    ' Copied unchanged, so a counter-clear request in the source carries over to
                    ' the destination user.
                    .IsExecuteCounterClear = source.IsExecuteCounterClear
                End With

            End If

            Return destItem

        End Function

        ''' <summary>
        '''  認証ユーザー設定変換
        ''' </summary>
        ''' <param name="source">変換元認証ユーザー設定クラス</param>
        ''' <param name="dest">処理に使うクラス</param>
        ''' <param name="oAppOption">アプリ全体の設定</param>
        ''' <returns>変換後認証ユーザー設定クラス</returns>
        Public Shared Function ConvertAuthUserSetting(source As SrcParameter.CAuthUserSetting, _
                                                      ByRef dest As DestParameter.CAuthUserSetting, _
                                                      oAppOption As CAppOption) As DestParameter.CAuthUserSetting
            'クラスが生成されていなければ生成する
            If dest Is Nothing Then dest = New DestParameter.CAuthUserSetting

            '処理に使うクラスを固定する()
            With dest
                ' source must not be Nothing, because its members are read without a check;
                ' identity, name, address and password fields are copied verbatim.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                ' ---S 2023/03/20 基本_Master画像_認証プロファイル名称追加
                .Address = source.Address
                ' ---E 2023/03/20 基本_Master画像_認証プロファイル名称追加
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop
                '2012-06-30 BugNo.489 追加 --->
                ' TrackNameがあるにもかかわらず、SynchronizedTrackがOffになっていた。 
                ' Offということはトラック連動設定していないという意味である。
                ' 故に、TrackNameがあればSynchronizedTrackを無条件にOnにするため、下記を追記した。
                If Not String.IsNullOrEmpty(.TrackName) Then
                    ' SynchronizedTrack is derived, not copied. Example: TrackName "Sales" gives
                    ' "On", while Nothing or "" gives "Off".
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                '<--- 2012-06-30 BugNo.489 追加
            End With

            ' 機能制限
            With dest.FunctionLimit
                ' The Boolean permission flags are copied as they are; five of them are also
                ' turned into string modes below.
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

                ' 機能制限パラメーター色判断 ( False-->Bw True-->Color )
                If source.FunctionLimit.IsEnablePrint Then
                    ' Print, print send, scan, copy and fax send all follow the same rule. A False
                    ' source flag gives "Off"; a True flag gives "All" when
                    ' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. Example:
                    ' IsEnableCopy True with the option False yields EnableCopy2 = "BlackOnly".
                    .EnablePrint2 = "Off"
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        '機能制限有Color
                        .EnablePrint2 = "All"
                    Else
                        '機能制限有Bw
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    '機能制限無
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnablePrintSend Then
                    .EnablePrintSend2 = "Off"
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        '機能制限有Color
                        .EnablePrintSend2 = "All"
                    Else
                        '機能制限有Bw
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    '機能制限無
                    .EnablePrintSend2 = "Off"
                End If

                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        '機能制限有Color
                        .EnableScan2 = "All"
                    Else
                        '機能制限有Bw
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    '機能制限無
                    .EnableScan2 = "Off"
                End If

                If source.FunctionLimit.IsEnableCopy Then
                    .EnableCopy2 = "Off"
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        '機能制限有Color
                        .EnableCopy2 = "All"
                    Else
                        '機能制限有Bw
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    '機能制限無
                    .EnableCopy2 = "Off"
                End If

                ' oAppOption is read only when one of these five flags is True, so it must not be
                ' Nothing in that case.
                If source.FunctionLimit.IsEnableFaxSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        '機能制限有Color
                        .EnableFaxSend2 = "All"
                    Else
                        '機能制限有Bw
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    '機能制限無
                    .EnableFaxSend2 = "Off"
                End If

            End With

            '3.9 Start
            ' 総カウンタ制限設定
            With dest.TotalPrint
                ' The limit settings are copied member by member into the destination's existing
                ' sub-objects, and each source sub-object is read without a null check.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' モノクロプリントカウント制限
            With dest.BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' カラープリントカウント制限
            With dest.ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' カラースキャンカウント制限（プロトコルが作られていない）
            With dest.ColorSend
                ' For colour send, only IsSend is copied.
                .IsSend = source.ColorSend.IsSend
            End With

            ' ボックス個数制限
            With dest.BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                ' unchanged.
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            '3.9 End

            Return dest

        End Function

        ''' <summary>
        '''  カウンタ変換
        ''' </summary>
        ''' <param name="source">変換元カウンタクラス</param>
        ''' <param name="dest">変換後カウンタクラス</param>
        ''' <returns>変換後カウンタクラス</returns>
        Public Shared Function ConvertTypeCounter(source As SrcParameter.CTypeCounter, _
                                                  ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter

            'クラスが生成されていなければ生成する
            If dest Is Nothing Then dest = New DestParameter.CTypeCounter

            '処理に使うクラスを固定する()
            With dest
                ' ConvertItem passes Nothing, so a new counter is built for each element; a
                ' supplied dest is overwritten in place, and the same object is returned and
                ' handed back through ByRef.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        '''  サイズカウンタ変換
        ''' </summary>
        ''' <param name="source">変換元サイズカウンタクラス</param>
        ''' <param name="dest">変換後サイズカウンタクラス</param>
        ''' <returns>変換後サイズカウンタクラス</returns>
        Public Shared Function ConvertSizeCounter(source As SrcParameter.CSizeCounter, _
                                                  ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter

            'クラスが生成されていなければ生成する
            If dest Is Nothing Then dest = New DestParameter.CSizeCounter

            '処理に使うクラスを固定する()
            With dest
                ' Follows the same pattern as ConvertTypeCounter: source must not be Nothing, and
                ' a missing dest is created here.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function


    End Class

End Namespace
