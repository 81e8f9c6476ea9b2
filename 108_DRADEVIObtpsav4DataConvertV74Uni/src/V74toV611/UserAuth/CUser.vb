' Converts V74 user authentication records into V611 ones, either by building a new collection or
' by overwriting chosen entries of an existing one. CreateCollection and MoveCollection both hand
' each record to ConvertItem. ConvertItem first rebuilds the authentication user setting through
' ConvertAuthUserSetting, then adds card data, counters, reference level and group entries on top
' of it. It uses ConvertTypeCounter and ConvertSizeCounter for each counter entry. All five
' members are Shared and keep no state of their own, so each call works only on the objects passed
' in.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV611.Common
Namespace V74toV611.UserAuth
Public Class CUser
    '2018/11/26 追加(S)
    ''' <summary>
    ''' 変換
    ''' </summary>
    ''' <param name="sourceList">ユーザー情報PSAV74コレクション</param>
    ''' <param name="oAppOption">製品分けオブジェクト</param>
    ''' <returns>ユーザー情報PSAV611コレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                              ByVal oAppOption As CAppOption) As CUserInfoCollection

        ' Each source item gives exactly one output item, in the same order. Passing Nothing as
        ' dest makes ConvertItem allocate a fresh object, and a Nothing source entry would add
        ' Nothing to the list.
        Dim destList As New CUserInfoCollection

        'リストの件数分変換処理を行う
        For Each destTmp As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(destTmp, Nothing, oAppOption))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Overwrites existing destination items instead of appending. From intStartIndex on, it
    ''' collects the indices of destination items flagged Deleted or Modified, then fills those
    ''' slots in order with source items flagged Registered, Appended or Modified. Example: start 2,
    ''' destination flags at 2..4 Modified, unchanged, Deleted gives slots {2,4}; source flags
    ''' Appended, Deleted, Modified fill slot 2 with the first item and slot 4 with the third, and
    ''' the call returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                ByRef destList As CUserInfoCollection, _
                                ByVal intStartIndex As Integer, _
                                ByVal oAppOption As CAppOption) As Integer

        '格納先配列
        Dim intDestIndex As Integer
        ' Stays Nothing until the first matching destination item is found; intCounter is both its
        ' length and the number of slots.
        Dim iTemp As Integer() = Nothing
        Dim intCounter As Integer = 0
        Dim intCounter2 As Integer = 0

        With destList

            '2) インデックス指定のコピー先の位置から、EditFlagが”編集なし”以外のアイテムに、配列に各アイテムのインデックスを格納する
            '　　指定されたインデックスが最大を超える場合は、加工対象となる情報がないため、処理終了
            If intStartIndex > .Count - 1 Then GoTo END_PROC

            For intDestIndex = intStartIndex To .Count - 1
                Select Case .Item(intDestIndex).EditFlag
                    '削除か変更の場合、編集対象&通常情報をコピー
                    Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Modified
                        ' Grows the array by one element per match while keeping the indices
                        ' already stored.
                        ReDim Preserve iTemp(intCounter)
                        iTemp(intCounter) = intDestIndex
                        intCounter += 1
                End Select
            Next

            '3) ソースのアイテム数分ループして以下を行う
            '　　2)で取得した全てのインデックスがコピー完了した時点で、ループを抜けて終了する
            '   コピー
            If intCounter > 0 Then
                For Each source As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                    ' Stops once every collected slot is filled, so surplus source items are
                    ' ignored.
                    If intCounter2 >= intCounter Then Exit For
                    Select Case source.EditFlag
                        '新規か変更の場合に更新
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ConvertItem writes into the existing destination object in place, so
                            ' its return value is not needed. Source items with other flags use up
                            ' no slot.
                            ConvertItem(source, .Item(iTemp(intCounter2)), oAppOption)
                            intCounter2 += 1 'カウンタアップ
                    End Select
                Next
            End If
        End With

END_PROC:
        ' Can be less than the number of collected slots when the source runs out of eligible
        ' items first.
        Return intCounter2

    End Function
    ''' <summary>
    ''' ユーザー情報変換関数
    ''' </summary>
    ''' <param name="source">ユーザー情報PSAV74</param>
    ''' <param name="dest">ユーザー情報PSAV611</param>
    ''' <param name="oAppOption">製品分けオブジェクト</param>
    ''' <returns>ユーザー情報PSAV611</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, _
                                       ByVal dest As CUserInfo, _
                                       ByVal oAppOption As CAppOption) As CUserInfo

        'nullの場合は処理終了
        If source Is Nothing Then
            ' A Nothing source gives Nothing and leaves any supplied dest unchanged.
            Return Nothing
        End If
        If dest Is Nothing Then
            '変換先PSA情報を生成
            dest = New CUserInfo
        End If
        With dest
            '--------------------------
            ' 認証ユーザー設定
            '--------------------------
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            '--------------------------
            ' 認証ユーザーデータ設定
            '--------------------------
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Only card authentication data is copied. For any other method, the
                    ' destination's UserAuthData keeps whatever it already held. The destination's
                    ' UserAuthData object must already exist.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' The card data comes from the source's AuthUserSetting, not from
                        ' UserAuthData, but it is copied only in the card authentication case.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            '--------------------------
            ' 認証アカウント設定
            '--------------------------
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object replaces any existing counts. When the source has no
                ' AuthCounter, the destination's AuthCounter is left as it was.
                .AuthCounter = New DataObjectV611.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    Dim index As Integer = 0
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    ' totalcounterlist
                    .TotalCounterList = New CTypeCounterCollection
                    ' Each list is rebuilt in source order, and an empty source list gives an
                    ' empty list. The source list must not be Nothing, because Count is read
                    ' directly.
                    For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                    Next
                    ' copycounterlist
                    .CopyCounterList = New CTypeCounterCollection
                    For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                    Next
                    ' printcounterlist
                    .PrintCounterList = New CTypeCounterCollection
                    For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                    Next
                    ' scanfaxcounterlist
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                    Next
                    ' totalsizecounterlist
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                    Next
                End With
            End If

            '' 20230417_1 TASKBB-311 参照レベル設定
            '--------------------------
            ' 参照レベル設定
            '--------------------------
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' 参照レベルを使用する
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                ' 参照レベル
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '--------------------------
            ' 参照グループ設定
            '--------------------------
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                '№１～２０の参照グループのインスタンスを作成する
                For intIndex As Integer = 1 To 20
                    ' 参照グループデータ
                    Dim oGroupList As New CUserReferLicenceGroup
                    ' Twenty groups are always added, numbered with the strings "1" to "20",
                    ' whatever the source holds. Only the reference level and its enable flag come
                    ' from the source.
                    oGroupList.ReferGroupNo = intIndex.ToString()
                    ' 保有ライセンスリストに追加
                    .ReferGroupList.Add(oGroupList)
                Next
            End With

            '' 20230417_1 TASKBB-311

            '--------------------------
            ' 編集フラグ設定
            '--------------------------
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            '--------------------------
            ' カウンタクリア
            '--------------------------
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' Returns the same object that was passed in, or the new one created above.
        Return dest

    End Function
    ''' <summary>
    ''' ユーザー情報認証ユーザー設定変換関数
    ''' </summary>
    ''' <param name="source">ユーザー情報PSAV74 認証ユーザー設定</param>
    ''' <param name="dest">ユーザー情報PSAV611 認証ユーザー設定</param>
    ''' <param name="oAppOption">製品分けオブジェクト</param>
    ''' <returns>ユーザー情報PSAV611 認証ユーザー設定</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                 ByRef dest As CAuthUserSetting, _
                                                 ByVal oAppOption As CAppOption) As CAuthUserSetting

        ' dest is ByRef, so a caller's variable that was Nothing receives the new instance too.
        ' source is not checked and must not be Nothing, because its nested members are read
        ' directly.
        If dest Is Nothing Then
            '変換先PSA情報を生成
            dest = New CAuthUserSetting
        End If
        With dest
            .AuthNo = source.AuthNo                                                     ' 連番
            .UserType = source.UserType                                                 ' ユーザー種類
            .Address = source.Address                                                   ' アドレス帳番号
            .UserName = source.UserName                                                 ' ユーザー名
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password                                                 ' パスワード
            .TargetTrackType = source.TargetTrackType                                   ' 対象トラック情報
            .TrackID = source.TrackID                                                   ' トラック基本情報 RedmineNo.1282
            .TrackName = source.TrackName                                               ' トラック名
            .IconID = source.IconID                                                     ' アイコン
            .AccountStop = source.AccountStop                                           ' アカウント停止
            ' Values are copied field by field into the destination's own nested objects, so those
            ' objects must already exist on dest and stay separate from the source's objects.
            With .TotalPrint                                                            ' 合計印刷枚数制限
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            With .BwPrint                                                               ' 白黒カラー枚数制限（MFP）
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With                                                                    ' フルカラー枚数制限（MFP）
            .ColorSend.IsSend = source.ColorSend.IsSend                                 ' ドキュメントボックスへのカラー送信

            With .FunctionLimit                                                         ' 機能制限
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
                ' Only the copy, print and print-send limits go through the option-dependent
                ' conversion; the scan and fax-send limits below are copied as they are.
                .EnableCopy2 = CCommon.ConvertFunctionLimitV74toV611forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = CCommon.ConvertFunctionLimitV74toV611forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = CCommon.ConvertFunctionLimitV74toV611forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            ' Both pairs of limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are carried
            ' over.
            With .BoxNumberLimit                                                        ' BOXリミット設定
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With
        Return dest

    End Function
    ''' <summary>
    ''' ユーザー情報CTypeCounterクラス変換関数
    ''' </summary>
    ''' <param name="source">ユーザー情報PSAV74 CTypeCounterクラス</param>
    ''' <param name="dest">ユーザー情報PSAV611 CTypeCounterクラス</param>
    ''' <returns>ユーザー情報PSAV611 CTypeCounterクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

        ' dest is ByRef, so a caller passing a Nothing variable gets the created instance back in
        ' it as well as in the return value.
        If dest Is Nothing Then
            '変換先PSA情報を生成
            dest = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest

    End Function

    ''' <summary>
    ''' ユーザー情報CSizeCounterクラス変換関数
    ''' </summary>
    ''' <param name="source">ユーザー情報PSAV74 CSizeCounterクラス</param>
    ''' <param name="dest">ユーザー情報PSAV611 CSizeCounterクラス</param>
    ''' <returns>ユーザー情報PSAV611 CSizeCounterクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

        ' Same allocation rule as ConvertTypeCounter; the size code and count are copied
        ' unchanged.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest

    End Function
    '2018/11/26 追加(S)
End Class
End Namespace
'2019/03/15 追加(E)
