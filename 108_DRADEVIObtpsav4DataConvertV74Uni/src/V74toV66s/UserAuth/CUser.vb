' Converts user-authentication records from the V74 data objects into the V66s data objects.
' CreateCollection builds a new destination collection by converting every source item.
' MoveCollection instead overwrites existing destination entries flagged Modified or Deleted, from
' a start index on, pairing them in order with source items flagged Registered, Appended or
' Modified. Both go through ConvertItem, which builds the user setting with
' ConvertAuthUserSetting, copies card data and counters with ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through CCommon. The AppOption object is passed down
' only to the function-limit conversion of the print-related flags.
Option Explicit On
Option Strict On


Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV66s.Common
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V74toV66s.UserAuth


    ''' <summary>
    ''' Holds only Shared functions and no fields, so calls share no state between them.
    ''' </summary>
    Public Class CUser


        '----------------------------------------------------------------------------------------------
        ' 機能：条件指定された要素をコレクション配列に変換する
        '----------------------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection _
                                                , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                ) As DataObjectV66s.Device.UserAuth.CUserInfoCollection

            ' A new collection is built on each call and the source collection is only read.
            Dim destCollection As New DataObjectV66s.Device.UserAuth.CUserInfoCollection

            ' Each item is converted with Nothing as the destination, so ConvertItem creates a new
            ' V66s object per item. A Nothing source item yields Nothing, and that value is still
            ' passed to Add.
            For Each item As DataObjectV74.Device.UserAuth.CUserInfo In CType(sourceList, System.Collections.CollectionBase)

                'デストコレクションに追加
                destCollection.Add(ConvertItem(item, Nothing, oAppOption))

            Next


            'Return
            Return destCollection

        End Function


        '----------------------------------------------------------------------------------------------
        ' 機能：条件指定された要素をコレクション配列に変換する
        '----------------------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As DataObjectV66s.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer _
                                              , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                              ) As Integer

            Dim sourceItem As DataObjectV74.Device.UserAuth.CUserInfo

            '出力先オブジェクトの変更／削除リストを作成する
            Dim ModifyDeletePosition() As Integer = Nothing '変更／削除データのコレクション上の配置座標数値
            ' Counts the recorded slot indexes, and is also the number of destination entries that
            ' can be overwritten.
            Dim MDPNum As Integer = 0   '配列に格納する数値のカウンタ
            Dim i As Integer
            ' Counts the source items written into slots; it is the return value and never exceeds
            ' MDPNum.
            Dim ii As Integer = 0


            With destList

                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= (CType(destList, System.Collections.ICollection).Count - 1) Then
                    ' Records the indexes of destination entries flagged Modified or Deleted,
                    ' growing the array by one per hit. Example: destination flags [Registered,
                    ' Modified, Appended, Deleted] with start 0 give positions {1, 3} and MDPNum
                    ' 2.
                    For i = intStartIndex To CType(destList, System.Collections.ICollection).Count - 1
                        Select Case destList(i).EditFlag
                            Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve ModifyDeletePosition(MDPNum)
                                ModifyDeletePosition(MDPNum) = i
                                MDPNum += 1
                        End Select
                    Next i

                    ' With no Modified or Deleted slots, no source item is read and 0 is returned.
                    If MDPNum > 0 Then

                        For Each sourceItem In CType(sourceList, System.Collections.CollectionBase)

                            ' Source items with any other flag are skipped and use up no slot.
                            ' Continuing the example, source flags [Modified, Deleted, Appended,
                            ' Registered] write the first item into entry 1, skip the second,
                            ' write the third into entry 3, then exit on the fourth because ii
                            ' equals 2, returning 2.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If ii >= MDPNum Then Exit For
                                    ' The existing destination object is filled in place, so the
                                    ' return value is not needed. Its EditFlag is replaced by the
                                    ' converted source flag.
                                    ConvertItem(sourceItem, .Item(ModifyDeletePosition(ii)), oAppOption)
                                    ii += 1
                                Case Else
                            End Select

                        Next

                    End If
                End If
            End With


            'Return
            Return ii

        End Function

        '----------------------------------------------------------------------------------------------
        ' 機能：コピー元の要素をコピー先にコピーする
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo _
                                         , ByVal dest As DataObjectV66s.Device.UserAuth.CUserInfo _
                                         , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                         ) As DataObjectV66s.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing before any destination object is touched, so a
            ' passed-in destination is left unchanged.
            If source Is Nothing Then Return Nothing

            ' dest is ByVal, so an object created here reaches the caller only through the return
            ' value.
            If dest Is Nothing Then dest = New DataObjectV66s.Device.UserAuth.CUserInfo
            ' AuthUserSetting is always replaced with a newly built object because Nothing is
            ' passed as its destination. The card data and reference settings below write into
            ' this new object, so this assignment must come first.
            With dest

                'ユーザ情報
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                'ユーザ認証情報
                If source.UserAuthData IsNot Nothing Then
                    ' The destination's UserAuthData is written into, not assigned, so it must
                    ' already exist. Its fields are overwritten only when the source method equals
                    ' "CardAuth"; for any other method, or a Nothing source UserAuthData, they
                    ' keep their previous values.
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data is copied only in the card-auth case.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With

                End If


                ' パラメータ格納クラス生成
                If Not source.AuthCounter Is Nothing Then

                    ' A fresh counter object replaces any existing one. When the source has no
                    ' AuthCounter, the destination's AuthCounter is left as it was.
                    .AuthCounter = New DataObjectV66s.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter

                        '認証番号
                        .AuthNo = source.AuthCounter.AuthNo
                        'ユーザ種別
                        .UserType = source.AuthCounter.UserType

                        '総合ページ
                        Dim I As Integer = 0
                        ' Each counter list is recreated and filled index by index, so it holds
                        ' exactly as many entries as the source list. An empty source list gives
                        ' an empty list.
                        .TotalCounterList = New DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I = 0 To CType(source.AuthCounter.TotalCounterList, System.Collections.ICollection).Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(I), Nothing))
                        Next

                        'コピーページ
                        .CopyCounterList = New DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I = 0 To CType(source.AuthCounter.CopyCounterList, System.Collections.ICollection).Count - 1
                            .CopyCounterList.Add( _
                                 ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(I), Nothing))
                        Next
                        'プリントページ
                        .PrintCounterList = New DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I = 0 To CType(source.AuthCounter.PrintCounterList, System.Collections.ICollection).Count - 1
                            .PrintCounterList.Add( _
                                 ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(I), Nothing))
                        Next
                        'スキャン／FAXページ
                        .ScanFaxCounterList = New DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I = 0 To CType(source.AuthCounter.ScanFaxCounterList, System.Collections.ICollection).Count - 1
                            .ScanFaxCounterList.Add( _
                                 ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(I), Nothing))
                        Next

                        '総合サイズ
                        .TotalSizeCounterList = New DataObjectV66s.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters use ConvertSizeCounter in the same pattern as the type
                        ' counters above.
                        For I = 0 To CType(source.AuthCounter.TotalSizeCounterList, System.Collections.ICollection).Count - 1
                            .TotalSizeCounterList.Add( _
                                 ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(I), Nothing))
                        Next

                    End With

                End If

                ' 参照権限
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the enable flag and level of the reference-level setting are taken from
                    ' the source.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" to "20" are appended without reading any source
                    ' value. They are added to the list of the newly built AuthUserSetting.
                    For i As Integer = 1 To 20
                        Dim group As New DataObjectV66s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        group.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(group)
                    Next
                End With


                'オブジェクト間相違処理フラグ
                .EditFlag = V74toV66s.Common.CCommon.GetEditFlag(source.EditFlag)

                '共通
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns either the passed destination, now filled, or the object created above.
            Return dest

        End Function

        '----------------------------------------------------------------------------------------------
        ' 機能：ユーザ設定情報をコピーする
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByRef dest As DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                    ) As DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting

            ' source is used without a Nothing check. dest is ByRef, so a caller's variable would
            ' receive a created object; ConvertItem passes a literal Nothing and uses only the
            ' return value.
            If dest Is Nothing Then dest = New DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting
            With dest

                ' The scalar fields, including the password and its overwrite flag, are copied
                ' unchanged.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop


                '総ページ印刷可能枚数
                With .TotalPrint
                    ' The nested limit objects on dest are written into, not assigned, so they
                    ' must already exist on the destination setting, as must those on the source.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ印刷
                With .BwPrint
                    ' The black-and-white and colour print limits copy the same three values each.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'カラー印刷
                With .ColorPrint
                    ' Same three values as the black-and-white block, read from the colour source.
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信制御
                .ColorSend.IsSend = source.ColorSend.IsSend

                '機能制限
                With .FunctionLimit
                    ' The older function-limit flags are copied one to one.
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

                    ' ここから追加分 2014/01/06
                    .EnableCopy2 = V74toV66s.Common.CCommon.ConvertFunctionLimitV74toV66sforPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    ' The three print-related "2" values go through CCommon with the app option,
                    ' while the scan and fax "2" values below are copied unchanged.
                    .EnablePrint2 = V74toV66s.Common.CCommon.ConvertFunctionLimitV74toV66sforPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = V74toV66s.Common.CCommon.ConvertFunctionLimitV74toV66sforPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                'ボックス使用可能数制限
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' Returns the same object that the ByRef dest now references.
            Return dest

        End Function

        '----------------------------------------------------------------------------------------------
        ' 機能：カウント変更情報をコピーする（種類別カウント）
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter _
                                                , ByRef dest As DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter _
                                                ) As DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter

            ' source is used without a Nothing check. A Nothing dest is replaced by a new counter,
            ' and through ByRef the caller's variable gets it too.
            If dest Is Nothing Then dest = New DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter
            With dest
                'カウント種類
                .CounterType = source.CounterType
                ' The counter type and count are copied unchanged.
                .Count = source.Count
            End With

            Return dest

        End Function

        '----------------------------------------------------------------------------------------------
        ' 機能：カウント変更情報をコピーする（サイズ別カウント）
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter _
                                                , ByRef dest As DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter _
                                                ) As DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern as ConvertTypeCounter: no check on source, and a Nothing dest is
            ' created and returned through ByRef.
            If dest Is Nothing Then dest = New DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter
            With dest
                'サイズ種類
                .SizeCode = source.SizeCode
                ' The size code and count are copied unchanged.
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class


End Namespace
