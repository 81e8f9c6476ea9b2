' Converts V60 user-authentication records into V72 records, either into a new list or into chosen
' slots of an existing V72 list. CreateCollection and MoveCollection both pass each source record
' to ConvertItem, which builds or refills one V72 user. ConvertItem hands the operation settings
' to ConvertAuthUserSetting and the counters to ConvertTypeCounter and ConvertSizeCounter. The
' IsMonochrome flag reaches only ConvertAuthUserSetting, where it changes how the colour-mode
' limits are mapped. The class keeps no state between calls; all data flows through the arguments
' and return values.
#Region "Imports"

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V60toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports V60Enum = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports V72Enum = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth

#End Region

Namespace V60toV72.UserAuth

    ''' <summary>
    ''' 【V60→V72】ユーザー認証
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region " 公開メソッド "

        ''' <summary>
        ''' 【V60→V72】ユーザー認証リストコンバート
        ''' </summary>
        ''' <param name="sourceList">コンバート元</param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome">モノクロ出力可能モデルか否か</param>
        ''' <returns>コンバート先</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V60.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V72.CUserInfoCollection

            ' A fresh list is built, so the result has one entry per source entry, in the same
            ' order, with no dependence on any existing V72 data.
            Dim destList As New V72.CUserInfoCollection
            For Each sourceItem As V60.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new V72 user; a
                ' Nothing source item is added as a Nothing entry.
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next

            '戻り値
            Return destList

        End Function

        ''' <summary>
        ''' 【V60→V72】ユーザー認証リストの移し替え
        ''' </summary>
        ''' <param name="sourceList">コンバート元</param>
        ''' <param name="destList">コンバート先</param>
        ''' <param name="intStartIndex">コンバート元の開始インデックス</param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome">モノクロ出力可能モデルか否か</param>
        ''' <returns>コンバート元を途中まで変換した場合、コンバートし終わった次のインデックス情報を返す</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V60.CUserInfoCollection, ByRef destList As V72.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

            ' IndexList grows by one element per qualifying slot through ReDim Preserve, so it
            ' stays Nothing when no slot qualifies.
            Dim IndexList() As Integer = Nothing    'コンバート先の対象インデックス
            Dim countList As Integer = 0            'コンバート先の件数
            Dim indexSource As Integer = 0          'コンバート元の呼び出し件数

            ' Slots are collected only when the start index is at or before the last destination
            ' entry. Otherwise nothing is written and 0 is returned.
            If intStartIndex < destList.Count Then
                'コンバート先から、新規追加・編集対象のリストインデックスを取得する
                For indexDest As Integer = intStartIndex To destList.Count - 1
                    ' Only destination entries flagged Appended or Modified are reused as targets;
                    ' entries with any other flag are skipped and left as they are.
                    Select Case destList.Item(indexDest).EditFlag
                        Case V72Enum.EEditFlag.Appended, V72Enum.EEditFlag.Modified
                            'Addのインデックスを登録
                            ReDim Preserve IndexList(countList)
                            ' Example: with intStartIndex 2 and flags Appended, Registered,
                            ' Modified at indexes 2 to 4, IndexList becomes {2, 4} and countList
                            ' becomes 2.
                            IndexList(countList) = indexDest
                            countList += 1
                    End Select
                Next

                'コンバートリストを書き込む
                If countList > 0 Then
                    ' The source walk always starts at the first source item, whatever
                    ' intStartIndex is; qualifying source items fill the collected slots in order.
                    For Each sourceItem As V60.CUserInfo In sourceList
                        Select Case sourceItem.EditFlag
                            ' Source items with any other edit flag are passed over and use up no
                            ' destination slot.
                            Case V60Enum.EEditFlag.Registered, V60Enum.EEditFlag.Deleted, V60Enum.EEditFlag.Modified
                                '対象のインデックス位置にコンバート元からコンバートする
                                If indexSource >= countList Then Exit For
                                ' ConvertItem writes into the existing destination object, so its
                                ' return value is not needed here. With slots {2, 4} and three
                                ' qualifying source items, the first two go to indexes 2 and 4,
                                ' and the third ends the loop.
                                ConvertItem(sourceItem, destList.Item(IndexList(indexSource)), oAppOption, IsMonochrome)
                                ' indexSource counts the items written, and that count is the
                                ' return value; in the example above it is 2.
                                indexSource += 1
                        End Select
                    Next
                End If
            End If

            'コンバートした件数を返す
            Return indexSource

        End Function

        ''' <summary>
        ''' 【V60→V72】ユーザー認証コンバート
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome">モノクロ出力可能モデルか否か</param>
        ''' <returns>コンバート先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V60.CUserInfo, ByVal dest As V72.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V72.CUserInfo
            ' A Nothing source yields Nothing even when a destination was supplied, and that
            ' destination is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' Creating the destination here lets the same method serve both new-list building and
            ' in-place refilling of an existing entry.
            If dest Is Nothing Then
                dest = New V72.CUserInfo
            End If

            With dest
                '認証ユーザー(必須)
                If True Then
                    ' The operation settings are always replaced by a newly built object, so
                    ' anything already held in an existing destination's AuthUserSetting is
                    ' dropped. Later steps that write into AuthUserSetting depend on this
                    ' assignment coming first.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                End If

                'ユーザー認証データ
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only for the exact string "CardAuth". For
                        ' any other method, the destination's UserAuthData keeps whatever it
                        ' already held, and no new UserAuthData object is created.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This card data comes from the source's operation settings, not from
                            ' UserAuthData. It must run after the settings object is replaced, or
                            ' it would be lost.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                'ユーザーカウンタ
                If Not source.AuthCounter Is Nothing Then
                    ' The counter block is rebuilt from scratch, so counters from an earlier
                    ' conversion into the same destination do not survive. If the source has no
                    ' counters, the destination's AuthCounter is left unchanged.
                    .AuthCounter = New V72.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        'トータル
                        Dim indexItem As Integer = 0
                        ' Each counter list is replaced by a new collection and refilled in source
                        ' order, one converted entry per source entry.
                        .TotalCounterList = New V72.Parameter.CTypeCounterCollection
                        For indexItem = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(indexItem), Nothing))
                        Next
                        'コピー
                        .CopyCounterList = New V72.Parameter.CTypeCounterCollection
                        For indexItem = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(indexItem), Nothing))
                        Next
                        'プリント
                        .PrintCounterList = New V72.Parameter.CTypeCounterCollection
                        For indexItem = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(indexItem), Nothing))
                        Next
                        'スキャン・ファックス
                        .ScanFaxCounterList = New V72.Parameter.CTypeCounterCollection
                        For indexItem = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(indexItem), Nothing))
                        Next
                        'トータルサイズカウンタ
                        .TotalSizeCounterList = New V72.Parameter.CSizeCounterCollection
                        ' The size counters use ConvertSizeCounter, which copies size code and
                        ' count instead of counter type and count.
                        For indexSize As Integer = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(indexSize), Nothing))
                        Next
                    End With
                End If

                ' The reference level is copied onto the settings object created at the top of
                ' this method.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty reference-group entries numbered 1 to 20 are appended to the new
                    ' settings object. Because that object is replaced on each call, repeated
                    ' conversions into the same destination do not pile up duplicates.
                    For i As Integer = 1 To 20
                        Dim obj As New V72.Parameter.CUserReferLicenceGroup
                        ' Group numbers are stored as strings, so entry 1 gets "1" and entry 20
                        ' gets "20".
                        obj.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(obj)
                    Next
                End With
                ' The V60 edit flag is mapped to its V72 counterpart by the shared common helper,
                ' not copied as a raw value.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            '戻り値
            Return dest

        End Function

        ''' <summary>
        ''' 【V60→V72】ユーザー認証操作権限
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome">モノクロ出力可能モデルか否か</param>
        ''' <returns>コンバート先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V60.Parameter.CAuthUserSetting, ByRef dest As V72.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V72.Parameter.CAuthUserSetting
            ' dest is passed ByRef, so a newly created object also replaces the caller's variable.
            ' ConvertItem passes Nothing, so it always receives a fresh object here.
            If dest Is Nothing Then
                dest = New V72.Parameter.CAuthUserSetting
            End If
            ' source and its nested members are read without null checks, so every nested settings
            ' object must exist on the source.
            With dest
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
                'トータルプリント
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'モノクロプリント
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'カラープリント
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'カラー送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'CStock対応
                With .FunctionLimit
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
                    ' On a model that can print in colour, the three colour-mode values are copied
                    ' unchanged.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome-only model, "BlackOnly" becomes "All", because there is
                        ' no colour output left to exclude. Example: EnableCopy2 "BlackOnly" with
                        ' IsMonochrome True gives "All"; with IsMonochrome False it stays
                        ' "BlackOnly". Any other value is copied as is.
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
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
                    End If

                    '2020/06/10 機能問わないCC用拡張IF追加 (S)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    ' Scan and fax send have no colour mapping, so both values are copied the same
                    ' way whatever IsMonochrome is.
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                    '2020/06/10 機能問わないCC用拡張IF追加 (E)

                End With

                'BOX制限
                With .BoxNumberLimit
                    ' Both pairs of box-limit fields are copied one to one.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            '戻り値
            Return dest

        End Function

        ''' <summary>
        ''' 【V60→V72】ユーザーカウンタ種別ごとカウンタ
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns>コンバート先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V60.Parameter.CTypeCounter, ByRef dest As V72.Parameter.CTypeCounter) As V72.Parameter.CTypeCounter

            ' Callers pass Nothing, so each source counter gets its own new V72 counter object.
            If dest Is Nothing Then
                dest = New V72.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and the count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            '戻り値
            Return dest

        End Function

        ''' <summary>
        ''' 【V60→V72】ユーザーカウンタサイズタイプモード
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns>コンバート先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V60.Parameter.CSizeCounter, ByRef dest As V72.Parameter.CSizeCounter) As V72.Parameter.CSizeCounter

            ' As with the type counters, a Nothing destination means a new size counter is created
            ' for each source entry.
            If dest Is Nothing Then
                dest = New V72.Parameter.CSizeCounter
            End If

            With dest
                ' Only the size code and the count are carried over.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            '戻り値
            Return dest

        End Function

#End Region

    End Class

End Namespace
