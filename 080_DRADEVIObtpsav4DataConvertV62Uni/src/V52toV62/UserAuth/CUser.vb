' Converts V52 user-authentication records into their V62 form, either as a new collection or by
' overwriting chosen slots of an existing one. CreateCollection and MoveCollection both send each
' record through ConvertItem. ConvertItem copies the user setting through ConvertAuthUserSetting
' and rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter. The
' IsMonochrome flag is passed down to ConvertAuthUserSetting, where it decides how three
' function-limit values are carried over. All methods are shared, and the class holds no fields,
' so nothing is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62
Namespace V52toV62.UserAuth
    Public Class CUser

        ''' <summary>
        ''' CUserInfoCollectionの作成・コピー
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <param name="oAppOption">AppOptionオブジェクト</param>
        ''' <returns>コピーしたList</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V52.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V62.Device.UserAuth.CUserInfoCollection
            ' A new V62 collection is built, the source is only read, and each source record maps
            ' to one destination entry in the same order.
            Dim destList As New V62.Device.UserAuth.CUserInfoCollection

            For Each source As V52.Device.UserAuth.CUserInfo In sourceList
                ' With Nothing as dest, ConvertItem allocates a fresh record for each item. A
                ' Nothing entry in sourceList makes ConvertItem return Nothing, which is added as
                ' is, so both collections keep the same count.
                destList.Add(CUser.ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next

            ' 作成したListを返す
            Return destList
        End Function

        ''' <summary>
        ''' CUserInfoCollectionのコピー(上書き型)
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <param name="destList">コピー先リスト</param>
        ''' <param name="intStartIndex">コピー開始Index</param>
        ''' <param name="oAppOption">AppOptionオブジェクト</param>
        ''' <returns>コピーした件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V52.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As V62.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim Index As Integer
            ' The collected destination positions that may be overwritten are held here. The array
            ' stays Nothing until the first match and grows by one element per match.
            Dim aDestEmptyIndex() As Integer = Nothing
            Dim intEmptyCount As Integer = 0
            ' intCurrentCount is both the next slot to fill and, at the end, the number of records
            ' written.
            Dim intCurrentCount As Integer = 0

            With destList
                ' 未使用(Internalのみ & Edit=1Set or New)の位置を探し、配列へ格納
                If intStartIndex < .Count Then
                    ' Only positions from intStartIndex onward are scanned. A start index at or
                    ' beyond Count leaves no slots, so nothing is written and 0 is returned.
                    For Index = intStartIndex To .Count - 1
                        ' A destination position becomes a slot when its EditFlag is Registered.
                        If .Item(Index).EditFlag = V62.Device.Common.CEnumDefine.EEditFlag.Registered OrElse _
                            .Item(Index).EditFlag = V62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                            ' ReDim Preserve keeps the indexes found so far while making room for
                            ' this one.
                            ReDim Preserve aDestEmptyIndex(intEmptyCount)
                            aDestEmptyIndex(intEmptyCount) = Index
                            intEmptyCount += 1
                        End If
                    Next
                End If

                ' Without any slot, the source list is not read at all.
                If intEmptyCount > 0 Then
                    For Each sourceItem As V52.Device.UserAuth.CUserInfo In sourceList
                        ' Only source records whose EditFlag is Registered are copied. The others
                        ' are skipped and use up no slot.
                        Select Case sourceItem.EditFlag
                            Case V52.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 V52.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 V52.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' Once every slot is filled, the rest of the source is ignored.
                                ' For example, slots found at 2 and 4 with three Registered source
                                ' records give writes to 2 and 4; the loop then ends and 2 is
                                ' returned.
                                If intCurrentCount >= intEmptyCount Then Exit For
                                ' コピー実行
                                CUser.ConvertItem(sourceItem, .Item(aDestEmptyIndex(intCurrentCount)), oAppOption, IsMonochrome)
                                ' ConvertItem writes into the existing destination object, so
                                ' destList keeps its own instances. The pointer moves on only
                                ' after a write, so slots are filled in the order they were found.
                                intCurrentCount += 1

                        End Select
                    Next
                End If
            End With

            ' This count can be smaller than the number of Registered records in sourceList when
            ' slots run out.
            Return intCurrentCount
        End Function

        ''' <summary>
        ''' CUserInfo(変換単位)のコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <param name="oAppOption">AppOptionオブジェクト</param>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V52.Device.UserAuth.CUserInfo, _
                                           ByVal dest As V62.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V62.Device.UserAuth.CUserInfo

            Dim index As Integer
            Dim nCurrentCount As Integer
            ' Each reference group entry is held here while the 20 default groups are built.
            Dim ReferLicence As V62.Device.UserAuth.Parameter.CUserReferLicenceGroup


            '--------------------------------------------------
            ' ①引数チェック
            '--------------------------------------------------
            If source Is Nothing Then Return Nothing


            '--------------------------------------------------
            ' ②新規インスタンス作成
            '--------------------------------------------------
            If dest Is Nothing Then
                ' A new record is created only when the caller gives no target. Otherwise the
                ' given record's fields are overwritten in place, and that same instance is
                ' returned.
                dest = New V62.Device.UserAuth.CUserInfo
            End If


            '--------------------------------------------------
            ' ③CUserInfoのコピー
            '--------------------------------------------------
            With dest

                ' AuthUserSetting
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                ' UserAuthData
                If Not source.UserAuthData Is Nothing Then
                    ' AuthUserSetting has already been replaced above, so the card data written
                    ' below lands in the new setting. UserAuthData itself is written in place and
                    ' is not created here, so it must already exist on dest.
                    With .UserAuthData
                        ' Authentication data is carried over only for the "CardAuth" method. For
                        ' any other method, the destination UserAuthData is left as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' CardAuthData is taken from source.AuthUserSetting rather than from
                            ' UserAuthData, and only in the card case.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' AuthCounter
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one. When source.AuthCounter is
                    ' Nothing, the destination counter is left untouched.
                    .AuthCounter = New V62.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter

                        ' AuthNo
                        .AuthNo = source.AuthCounter.AuthNo

                        ' UserType
                        .UserType = source.AuthCounter.UserType

                        'CounterList
                        .TotalCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        With .TotalCounterList
                            ' Each counter list is rebuilt item by item through
                            ' ConvertTypeCounter, keeping source order. None of the source lists
                            ' may be Nothing, since their Count is read directly.
                            For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                                .Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                            Next
                        End With
                        .CopyCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        With .CopyCounterList
                            For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                                .Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                            Next
                        End With
                        .PrintCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        With .PrintCounterList
                            For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                                .Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                            Next
                        End With
                        .ScanFaxCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        With .ScanFaxCounterList
                            For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                                .Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                            Next
                        End With

                        ' SizeCounter
                        .TotalSizeCounterList = New V62.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Of the size counters, only the total list is carried over.
                        With .TotalSizeCounterList
                            For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                                .Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                            Next
                        End With

                    End With

                End If

                ' AuthUserSetting
                '*****ReferGroupList
                'ReferLevel
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The reference level and its enable flag are copied straight from the source
                    ' setting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                'ReferGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' The group list is not taken from the source. Twenty entries, numbered "1" to
                    ' "20" as strings, are appended to whatever list the new setting holds.
                    For nCurrentCount = 1 To 20
                        ReferLicence = New V62.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        ReferLicence.ReferGroupNo = nCurrentCount.ToString()
                        .ReferGroupList.Add(ReferLicence)
                    Next
                End With

                ' EditFlag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' IsExecuteCounterClear
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With


            '--------------------------------------------------
            ' ④変換後データを返す
            '--------------------------------------------------
            Return dest

        End Function

        ''' <summary>
        ''' AuthUserSetting(Object)のコピー
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V52.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As V62.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) _
                                                      As V62.Device.UserAuth.Parameter.CAuthUserSetting


            '--------------------------------------------------
            ' ①インスタンス作成
            '--------------------------------------------------
            If dest Is Nothing Then dest = New V62.Device.UserAuth.Parameter.CAuthUserSetting


            '--------------------------------------------------
            ' ②オブジェクトコピー
            '--------------------------------------------------
            With dest

                ' プロパティ
                .AuthNo = source.AuthNo
                ' Plain fields are copied one to one. source must not be Nothing, as nothing here
                ' checks it. The nested objects of dest used below are written in place rather
                ' than created, so they must already exist.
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

                ' 印刷枚数・文字色・その他制限
                'TotalPrint
                With .TotalPrint
                    ' Each limit group copies its flags and limit value unchanged.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    ' Only IsSend is carried over for colour sending.
                    .IsSend = source.ColorSend.IsSend
                End With

                ' 機能制限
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

                    ' 白黒優先・カラーのみ対応追加
                    If Not IsMonochrome Then
                        ' On colour devices, the three values pass through unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' 白黒機時は"BlackOnly"を"All"に置き換える
                        ' (User管理情報V17・V20・V23共通にBlackOnly無しの設計の為 MF30.005対応 2011.03.25)
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            ' On monochrome devices, "BlackOnly" becomes "All" and any other value
                            ' is copied as is. For example, EnableCopy2 = "BlackOnly" with
                            ' IsMonochrome True gives "All", while with IsMonochrome False it
                            ' stays "BlackOnly".
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            ' Same substitution rule as EnableCopy2, applied to printing.
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            ' Same substitution rule again, applied to print sending.
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If

                    ' スキャン読込・FAX読込 白黒優先(V17 or Color Only) 対応 
                    '（白黒優先・カラーのみ対応時に追加 MF30.005対応 2011.03.26）
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    ' Like EnableScan2 above, this is copied regardless of IsMonochrome.
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' BoxNumberLimit
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' Because dest is ByRef, a caller passing a variable also sees the instance created
            ' above through that variable.
            Return dest
        End Function

        ''' <summary>
        ''' CTypeCounter(変換単位No1)のコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V52.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V62.Device.UserAuth.Parameter.CTypeCounter) As V62.Device.UserAuth.Parameter.CTypeCounter


            '--------------------------------------------------
            ' ①インスタンス作成
            '--------------------------------------------------
            If dest Is Nothing Then dest = New V62.Device.UserAuth.Parameter.CTypeCounter


            '--------------------------------------------------
            ' ②オブジェクトコピー
            '--------------------------------------------------
            With dest

                ' Only the counter type and count are copied. A given dest is overwritten and
                ' returned; otherwise a new one is made.
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' CSizeCounter(変換単位No2)のコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V52.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V62.Device.UserAuth.Parameter.CSizeCounter) As V62.Device.UserAuth.Parameter.CSizeCounter


            '--------------------------------------------------
            ' ①インスタンス作成
            '--------------------------------------------------
            If dest Is Nothing Then dest = New V62.Device.UserAuth.Parameter.CSizeCounter


            '--------------------------------------------------
            ' ②オブジェクトコピー
            '--------------------------------------------------
            With dest

                ' Only the size code and count are copied, following the same target rule as
                ' ConvertTypeCounter.
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class
End Namespace
