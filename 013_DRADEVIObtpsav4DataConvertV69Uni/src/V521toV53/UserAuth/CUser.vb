' Converts user authentication data from the V521 object model (SrcAuth, SrcParam) into the V53
' model (DestAuth, DestParam). CreateCollection builds a new destination list from every source
' user, while MoveCollection writes converted source users into existing destination slots flagged
' 2 or 4 from a start index on. Both go through ConvertItem, which hands the settings to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome is passed down to ConvertAuthUserSetting, where it decides how the colour-limited
' values are copied.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V521toV53.Common
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DestAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V521toV53.UserAuth
    ''' <summary>
    ''' OrgName:CUserクラス(V521toV53)
    ''' </summary>
    ''' <remarks>変換種別：M:複数回共通（コレクション変換）、S:単発変換(単項目)、SC:単発変換(コレクション)</remarks>
    Public Class CUser

        ''' <summary>全てコレクション要素の項目を変換し、生成します。</summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="oAppOption">AppOptionクラス</param>
        ''' <returns>CUserInfoCollection(変換先)のインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DestAuth.CUserInfoCollection
            ' The result is always a new collection, so an empty sourceList gives an empty list,
            ' and the order of the source is kept.
            Dim destList As New DestAuth.CUserInfoCollection
            For Each source As SrcAuth.CUserInfo In sourceList
                ' ConvertItem gets Nothing as dest, so it creates a new user. A Nothing element in
                ' sourceList comes back as Nothing and is added as is, which keeps the positions
                ' aligned with the source.
                destList.Add(CUser.ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList

        End Function

        ''' <summary>開始位置より後にある一覧を結合します(追加更新削除)</summary>
        ''' <param name="sourceList">結合元一覧</param>
        ''' <param name="destList">結合先一覧</param>
        ''' <param name="intStartIndex">結合開始位置</param>
        ''' <returns>結果リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CUserInfoCollection, ByRef destList As DestAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' addedPositions stays Nothing unless a flagged slot is found. startPosiCount counts
            ' the collected slots, and changedPosiCount counts the slots overwritten and becomes
            ' the return value.
            Dim addedPosition As Integer
            Dim addedPositions() As Integer = Nothing
            Dim startPosiCount As Integer = 0
            Dim changedPosiCount As Integer = 0
            With destList
                ' The merge runs only when intStartIndex is below Count; otherwise
                ' nothing is merged and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    '追加ポジションを保管
                    For addedPosition = intStartIndex To .Count - 1
                        ' Collects the indexes of destination items with EditFlag 2 or 4. For
                        ' example, with Count 5, intStartIndex 2 and flags 2, 0, 4 at indexes 2 to
                        ' 4, addedPositions becomes {2, 4} and startPosiCount becomes 2.
                        If .Item(addedPosition).EditFlag = 2 OrElse .Item(addedPosition).EditFlag = 4 Then
                            ' Grows the array by one element each time. Indexing with
                            ' startPosiCount gives a length of startPosiCount + 1, and Preserve
                            ' keeps the indexes already stored.
                            ReDim Preserve addedPositions(startPosiCount)
                            addedPositions(startPosiCount) = addedPosition
                            startPosiCount += 1
                        End If
                    Next

                    '追加新規の場合、カウンタではなくインデックスをカウントアップする
                    ' 追加以降のコレクションを結合
                    If startPosiCount > 0 Then

                        ' Items are paired in order: the nth source item with EditFlag 0, 1 or 3
                        ' is written into the nth collected slot. Items with other flags are
                        ' skipped and use up no slot, and such source items beyond the
                        ' last collected slot are not written.
                        For Each shareSettingItem As SrcAuth.CUserInfo In sourceList
                            ' Continuing the example, with source flags 1, 2, 3, 0: the first item
                            ' goes into slot 2 and the flag-2 item is skipped. The third item goes
                            ' into slot 4, which brings changedPosiCount to 2, so the fourth item
                            ' hits the exit and 2 is returned.
                            Select Case shareSettingItem.EditFlag
                                Case 0, 1, 3
                                    If changedPosiCount >= startPosiCount Then Exit For
                                    ' ConvertItem fills the existing destination object in place,
                                    ' so its return value is not needed. The object stays in the
                                    ' same collection position.
                                    ConvertItem(shareSettingItem, .Item(addedPositions(changedPosiCount)), oAppOption, IsMonochrome)
                                    changedPosiCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns 0 when intStartIndex is out of range, when no slot is flagged 2 or 4, or
            ' when no source item has EditFlag 0, 1 or 3.
            Return changedPosiCount
        End Function

        ''' <summary>オプション対応で変換します</summary>
        ''' <param name="source">変換元のユーザー情報</param>
        ''' <param name="dest">変換先のユーザー情報</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns>変換先のユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SrcAuth.CUserInfo, ByVal dest As DestAuth.CUserInfo, _
        ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DestAuth.CUserInfo
            Dim i As Integer
            Dim nPageCount As Integer

            ' A Nothing source returns Nothing before dest is looked at or created.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                ' Only CreateCollection's path arrives here. MoveCollection always passes an
                ' existing item.
                dest = New DestAuth.CUserInfo()
            End If
            With dest
                ' ConvertAuthUserSetting is given Nothing, so AuthUserSetting is always replaced
                ' by a new object and any previous setting on a reused dest is dropped. This must
                ' happen before the steps below that write CardAuthData and ReferLicence into it.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If Not source.UserAuthData Is Nothing Then
                    ' Works on dest's existing UserAuthData object, which is not created here.
                    With .UserAuthData
                        ' Only the exact string "CardAuth" copies the auth data. For any other
                        ' method, dest's UserAuthData is left as it was, including on items reused
                        ' by MoveCollection.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not copy CardAuthData, so it is copied
                            ' here, and only in the card case.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' Without a source counter, dest's existing AuthCounter is kept.
                If Not source.AuthCounter Is Nothing Then
                    ' The whole counter is rebuilt, so on a reused dest the old counter lists are
                    ' discarded rather than merged.
                    .AuthCounter = New DestParam.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'Total カウンタ
                        i = 0
                        ' Each source list is walked by index, and each entry is copied into a new
                        ' counter in the same order. An empty list gives an empty list, but a
                        ' Nothing source list would fail on Count.
                        .TotalCounterList = New DestParam.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        'Copy カウンタ
                        .CopyCounterList = New DestParam.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        'Print カウンタ
                        .PrintCounterList = New DestParam.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        'Scan/Fax カウンタ
                        .ScanFaxCounterList = New DestParam.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        ' Size counters are copied by SizeCode through ConvertSizeCounter, unlike
                        ' the four type counter lists above.
                        .TotalSizeCounterList = New DestParam.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                'Refer設定をV52相当に合わせる
                ' V52固定で設定するため、oAppOptionは見ない
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the enable flag and the level are copied from the source refer
                    ' settings.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    For nPageCount = 1 To 20
                        Dim sUserReferLicenceGroup As New DestParam.CUserReferLicenceGroup
                        sUserReferLicenceGroup.ReferGroupNo = nPageCount.ToString()
                        .ReferGroupList.Add(sUserReferLicenceGroup)
                    Next
                End With
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the settings field by field into dest, creating dest when Nothing, and returns
        ''' it. Because dest is ByRef, the caller's variable also points to the new object. source
        ''' must not be Nothing, and CardAuthData and ReferLicence are left for ConvertItem to set.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParam.CAuthUserSetting, ByRef dest As DestParam.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DestParam.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DestParam.CAuthUserSetting()
            End If
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password

                ' 次の項目は無条件に設定する。
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop
                .SynchronizedTrack = source.SynchronizedTrack

                ' 種類別サービス利用制限
                With .FunctionLimit
                    ' The FunctionLimit, TotalPrint and other sub-objects are expected to exist on
                    ' dest already, since they are written without being created.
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
                    ' For a colour device the three values are copied unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' For a monochrome device, "BlackOnly" becomes "All" and any other value
                        ' is copied unchanged. For example, "BlackOnly" for copy gives "All",
                        ' while a print value other than "BlackOnly" is copied unchanged.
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
                    ' Scan and fax send values are copied the same way whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' サービス毎枚数設定
                ' All
                With .TotalPrint
                    ' Limit values are copied as they are, with no range check or conversion.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' Bw
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ' Color
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ' カラー送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                'ボックス台数制限
                With .BoxNumberLimit
                    ' Both forms of the box limit are copied: IsLimitOn with Limit, and LimitOn
                    ' with LimitValue.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Creates the counter when dest is Nothing. ConvertItem always passes Nothing, so every
        ''' call gives a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DestParam.CTypeCounter) As DestParam.CTypeCounter
            If dest Is Nothing Then
                dest = New DestParam.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter but carries SizeCode, and ConvertItem also passes Nothing
        ''' here each time.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DestParam.CSizeCounter) As DestParam.CSizeCounter
            If dest Is Nothing Then
                dest = New DestParam.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
