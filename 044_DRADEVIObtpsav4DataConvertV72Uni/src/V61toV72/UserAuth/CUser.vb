' Converts user authentication records from the V61 data objects into their V72 counterparts,
' either as a new collection or by writing into edited slots of an existing V72 collection.
' CreateCollection and MoveCollection both route each record through ConvertItem. ConvertItem
' delegates the flat settings to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag travels unchanged down this
' chain and only changes how the three output-permission values are mapped. The class holds no
' state, so the methods can be called in any order.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V61toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter

Namespace V61toV72.UserAuth

    Public Class CUser
        '************************************************************************************************
        ' Function   :  Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
        ' Content    :  設定情報(ユーザー認証情報)をCUserInfoCollection(DataObjectV72 要素)にコレクションを作る
        ' Argument   :  Object sourceList
        ' Return     :  CUserInfoCollection
        ' Remarks    :
        '************************************************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
            ' Items are converted in source order, so position n of the result corresponds to
            ' position n of sourceList; an empty source yields an empty collection.
            Dim item As DataObjectV61.Device.UserAuth.CUserInfo
            Dim destList As New CUserInfoCollection

            For Each item In sourceList
                ' ConvertItem returns Nothing for a Nothing source item, so such an item still
                ' takes a slot here as a Nothing entry instead of being skipped.
                destList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        '************************************************************************************************
        ' Function   :  Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' Content    :  編集した設定情報(ユーザー認証情報)をDataObjectV72へコピーする
        ' Argument   :  CUserInfoCollection sourceList
        '               CUserInfoCollection destList
        '               Integer             intStartIndex
        ' Return     :  Integer
        ' Remarks    : 作為的な意図による中断があった場合、その件数を返す(null以外は全て取得したことになる)
        '************************************************************************************************
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim item As DataObjectV61.Device.UserAuth.CUserInfo
            ' Stays Nothing until the first flagged slot is found; each match below grows it by
            ' one element with ReDim Preserve, so its length always equals intEditCount.
            Dim intEditIndex() As Integer = Nothing
            Dim intEditCount As Integer = 0         ' 編集した件数
            Dim intCount As Integer = 0             ' カウント用
            Dim intLoop As Integer
            With destList

                ' StartIndex～Lastまで(StartIndexが1ならば[0]は対象外)
                If CInt(intStartIndex) < .Count Then
                    ' Only positions from intStartIndex onward are scanned, so earlier destination
                    ' items are never overwritten. This loop runs only when intStartIndex is at most
                    ' the last index.
                    For intLoop = intStartIndex To .Count - 1 Step 1
                        With .Item(intLoop)
                            Select Case .EditFlag
                                ' Only V72 items marked Appended or Modified become targets; every
                                ' other destination item keeps its current contents.
                                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ReDim Preserve intEditIndex(intEditCount)
                                    intEditIndex(intEditCount) = intLoop
                                    ' 編集した件数をカウントする
                                    intEditCount = intEditCount + 1

                            End Select
                        End With
                    Next

                    ' 編集した件数分
                    If intEditCount > 0 Then
                        ' その件数だけループさせてコピーする
                        For Each item In sourceList
                            ' Qualifying source items are paired in order with the recorded slots:
                            ' the nth item flagged None, Add or Edit overwrites destList position
                            ' intEditIndex(n). Example: 5 destination items, intStartIndex 1,
                            ' items 2 and 4 flagged Add or Edit, so intEditIndex is {2, 4}. The
                            ' first two qualifying source items go to positions 2 and 4, and the
                            ' method returns 2. A third qualifying item is not moved, as
                            ' every slot is filled.
                            Select Case item.EditFlag
                                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' コピー実施
                                    If intCount >= intEditCount Then Exit For
                                    ' The return value is ignored because ConvertItem fills the
                                    ' passed destination object in place. ConvertItem gives that
                                    ' object a new AuthUserSetting and, when the source has
                                    ' counters, a new AuthCounter, so those sub-objects are
                                    ' replaced and their earlier contents are discarded.
                                    ConvertItem(item, .Item(intEditIndex(intCount)), oAppOption, IsMonochrome)
                                    ' コピーした数をカウント
                                    intCount = intCount + 1

                            End Select
                        Next
                    End If
                End If

            End With

            ' This is the number of source items written into destList. It is zero when no slot
            ' was flagged or the start index was past the last index.
            Return intCount
        End Function

        ''' <summary>
        ''' ユーザー認証情報をDataObjectV72へコピー
        ''' </summary>
        ''' <param name="source">データ変換元</param>
        ''' <param name="dest">データ変換先</param>
        ''' <returns>データ変換先</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfo
            ' A missing source yields Nothing even when a destination was supplied, and that
            ' destination is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            With dest

                ' Passing Nothing makes ConvertAuthUserSetting build a fresh object, so any
                ' AuthUserSetting already on dest is discarded rather than merged. This must run
                ' before the card and ReferLicence steps below, which write into the new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card fields are copied only for the "CardAuth" method; for any other
                        ' method the destination UserAuthData keeps whatever it already held,
                        ' including its own DeviceAuthMethod.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data goes onto the freshly created AuthUserSetting.
                            ' ConvertAuthUserSetting does not copy CardAuthData, so this line is
                            ' the only place it is carried over.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' Without a source counter, dest keeps its existing AuthCounter instead of
                ' receiving an empty one.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        ' Each of the five counter lists is rebuilt as a new collection with
                        ' entries converted one by one in the same order. A source list with Count
                        ' 0 gives an empty destination list, because the loop bound is then -1 and
                        ' the loop body never runs.
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1 Step 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' 権限利用設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' ReferLicence is not handled by ConvertAuthUserSetting, so the refer level is
                    ' copied here, after the new AuthUserSetting exists.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' ユーザー参照グループ最大数：20
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oRefGroup As CUserReferLicenceGroup
                    ' The group list is filled from a fixed range, not from the source. It gets
                    ' twenty new groups whose ReferGroupNo is "1" through "20" as strings, with no
                    ' other values set.
                    For iCount As Integer = 1 To 20
                        oRefGroup = New CUserReferLicenceGroup
                        oRefGroup.ReferGroupNo = iCount.ToString
                        .ReferGroupList.Add(oRefGroup)
                    Next
                End With

                ' The V61 edit flag is translated to the V72 enumeration through CCommon rather
                ' than cast, because the two enumerations are separate types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' ユーザー認証設定をDataObjectV72へコピー
        ''' </summary>
        ''' <param name="source">データ変換元</param>
        ''' <param name="dest">データ変換先</param>
        ''' <returns>データ変換先</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CAuthUserSetting
            ' Because dest is ByRef, a caller passing a Nothing variable receives the new object
            ' in that variable as well as in the return value. ConvertItem passes a literal
            ' Nothing, so there only the return value is used.
            If dest Is Nothing Then
                dest = New CAuthUserSetting
            End If

            With dest

                ' The source object and every nested group read below (TotalPrint, BwPrint,
                ' ColorPrint, ColorSend, FunctionLimit, BoxNumberLimit) are dereferenced without a
                ' check, so none of them may be Nothing.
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
                ' The nested groups are written through the destination's own properties, so the
                ' destination object must already provide these sub-objects. Only the listed
                ' fields are copied, and any other field on them keeps its prior value.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint '白黒出力権限
                    .Limit = source.BwPrint.Limit       '白黒出力枚数上限
                End With

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint    'カラー出力権限
                    .Limit = source.ColorPrint.Limit       'カラー出力枚数上限
                End With

                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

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
                    '↑は全てV72で追加のため値コピー
                    If IsMonochrome = False Then
                        'V61Unity APLC-5107 APLC-4911
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'BlackOnlyの場合はAllに変換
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
                    ' Scan and fax-send permissions have no colour-dependent mapping, so they are
                    ' copied as-is whatever the value of IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2    'V61Unity APLC-4911

                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2 'V41Unity APLC-4679
                End With

                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    ' the destination keeps whichever of the two the source filled.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 出力用部数管理をDataObjectV72へコピー
        ''' </summary>
        ''' <param name="source">データ変換元</param>
        ''' <param name="dest">データ変換先</param>
        ''' <returns>データ変換先</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' The same reuse-or-create pattern as ConvertAuthUserSetting applies here; ConvertItem
            ' always passes Nothing, so each call produces a new counter entry.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                ' CounterType and Count are copied exactly as they are; the type is not validated
                ' or translated between the two versions.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 紙サイズ別部数管理をDataObjectV72へコピー
        ''' </summary>
        ''' <param name="source">データ変換元</param>
        ''' <param name="dest">データ変換先</param>
        ''' <returns>データ変換先</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' Same reuse-or-create rule as ConvertTypeCounter; each size entry ConvertItem adds to
            ' TotalSizeCounterList is a new object.
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest

                ' SizeCode is copied verbatim, so both versions must use the same size codes for
                ' the counts to stay attached to the right paper size.
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class
End Namespace
