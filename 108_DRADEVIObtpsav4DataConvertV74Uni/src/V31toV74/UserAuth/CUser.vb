' Converts user authentication records from the V31 data objects into the V74 ones.
' CreateCollection builds a new V74 collection with one converted item per source item.
' MoveCollection instead writes converted source items into existing destination entries flagged
' Appended or Modified, starting at a given index. Both go through ConvertItem, which builds the
' authentication settings through ConvertAuthUserSetting and rebuilds the usage counters through
' ConvertTypeCounter and ConvertSizeCounter. oAppOption is read only where enabled functions are
' turned into the All, BlackOnly or Off values.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter


Namespace V31toV74.UserAuth

    ''' <summary>
    ''' Holds only shared conversion functions and no fields, so calls share no state between them.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' ユーザー認証情報コレクションの生成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="oAppOption">運用でカスタマイズする項目情報群</param>
        ''' <returns>ユーザー認証情報コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection

            ' The result is always a new collection; the caller's objects are never reused here.
            Dim oDestList As New CUserInfoCollection
            For Each oItem As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new item. Source
                ' order is kept, and a Nothing source item adds Nothing to the result.
                oDestList.Add(ConvertItem(oItem, Nothing, oAppOption))
            Next

            Return oDestList
        End Function

        ''' <summary>
        ''' ユーザー認証情報コレクションの生成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先情報コレクション</param>
        ''' <param name="intStartIndex">移行データのコピー先コレクションの開始インデックス</param>
        ''' <param name="oAppOption">運用でカスタマイズする項目情報群</param>
        ''' <returns>移行処理を行った件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
         ) As Integer


            ' Collects the destination indexes that may be overwritten. The array is grown by one
            ' slot per match with ReDim Preserve, so it stays Nothing when no slot qualifies.
            Dim intDestIndexList() As Integer = Nothing
            Dim intSourceCnt As Integer = 0
            Dim intMoveCnt As Integer = 0
            Dim intCnt As Integer

            '空きの位置リストの生成
            With destList
                ' Nothing is moved and 0 is returned unless intStartIndex is at most Count - 1. For
                ' example, with Count 5 and intStartIndex 5 the whole block is skipped.
                If intStartIndex <= .Count - 1 Then
                    For intCnt = intStartIndex To .Count - 1
                        ' Only Appended or Modified entries are reused as targets; entries with
                        ' any other flag are kept as they are.
                        Select Case .Item(intCnt).EditFlag
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intDestIndexList(intSourceCnt)
                                intDestIndexList(intSourceCnt) = intCnt
                                intSourceCnt += 1
                        End Select
                    Next

                    'データの移行
                    If intSourceCnt > 0 Then
                        ' Source items fill the collected slots in order. For example, if slots 3
                        ' and 5 qualify and three source items qualify, the first two go to
                        ' indexes 3 and 5, the third ends the loop at the count check, and 2 is
                        ' returned.
                        For Each oItem As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                            ' Source items with any other edit flag are skipped and use up no
                            ' destination slot.
                            Select Case oItem.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified

                                    If intMoveCnt >= intSourceCnt Then
                                        Exit For
                                    End If
                                    ' The return value is dropped because ConvertItem writes
                                    ' straight into the destination object passed to it, so the
                                    ' entry in destList is updated in place.
                                    ConvertItem(oItem, .Item(intDestIndexList(intMoveCnt)), oAppOption)
                                    intMoveCnt += 1

                            End Select
                        Next
                    End If
                End If
            End With

            ' This equals the smaller of the number of qualifying source items and the number of
            ' qualifying destination slots.
            Return intMoveCnt

        End Function

        ''' <summary>
        ''' ユーザー認証情報の生成
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">運用でカスタマイズする項目情報群</param>
        ''' <returns>ユーザー認証情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo, _
            ByVal dest As CUserInfo, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
         ) As CUserInfo

            ' CreateCollection relies on this case: a Nothing source item becomes a Nothing entry
            ' in its result.
            If source Is Nothing Then
                Return Nothing
            End If

            ' MoveCollection passes an existing entry here, so every assignment below changes that
            ' entry directly.
            If dest Is Nothing Then
                dest = New CUserInfo()
            End If

            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' Passing Nothing makes ConvertAuthUserSetting build a new settings object.
                    ' Any settings already on a reused destination are replaced, not merged.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData

                        ' For biometric authentication nothing is copied here: the destination
                        ' UserAuthData keeps its current values and the card authentication data
                        ' is not carried over.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            'カード認証情報
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo 'ユーザー認証.ユーザーリストはAuthNoと1対1
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            '「認証用カード情報」
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' The counters are always replaced by a new object, so counter lists on a
                    ' reused destination are never merged with the source lists.
                    .AuthCounter = New CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intCnt As Integer = 0

                        .TotalCounterList = New CTypeCounterCollection()
                        ' Each of the five lists is copied element by element in source order.
                        ' Each element is a new object made by passing Nothing, and an empty
                        ' source list gives an empty list.
                        For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCnt), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection()
                        For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCnt), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection()
                        For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCnt), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCnt), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCnt), Nothing))
                        Next

                    End With
                End If

                '(4)利用可能レベル設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The level settings are copied even when the destination settings were not
                    ' rebuilt above, so they land on whatever AuthUserSetting the destination
                    ' already holds.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '7.(2)利用可能グループリスト(ユーザー権限)
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oReferGroup As CUserReferLicenceGroup
                    ' Twenty groups numbered "1" to "20" as strings are added without reading any
                    ' source value. They are appended, so they follow any entries the list already
                    ' holds.
                    For intCnt As Integer = 1 To 20
                        oReferGroup = New CUserReferLicenceGroup()
                        oReferGroup.ReferGroupNo = intCnt.ToString()
                        .ReferGroupList.Add(oReferGroup)
                    Next
                End With

                ' This overwrites the flag that made a destination slot eligible in
                ' MoveCollection, so the slot then carries the source record's mapped flag.
                .EditFlag = DataConvertV74.UnityToUnity.V31toV74.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' ユーザー認証設定の生成
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">運用でカスタマイズする項目情報群</param>
        ''' <returns>ユーザー認証設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As CAuthUserSetting, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        ) As CAuthUserSetting

            ' dest is ByRef, so a caller passing a variable gets the new object in it. ConvertItem
            ' passes a literal Nothing and uses only the return value.
            If dest Is Nothing Then
                dest = New CAuthUserSetting()
            End If
            With dest
                ' source must not be Nothing; ConvertItem calls this only after checking
                ' source.AuthUserSetting.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                ' The value comes from the TrackName just copied. For example, Nothing or "" gives
                ' "Off" and any other text gives "On".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '4.1.4.アカウント登録 (1)機能制限設定の生成
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    ' The box permission is copied only as a Boolean and gets no derived text
                    ' value, unlike the five functions below.
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' The same rule is used for print, print send, scan, copy and fax send. A
                    ' disabled function gives "Off". An enabled one gives "All" when
                    ' BulkFunctionConvertTrueIsColor is True and "BlackOnly" otherwise. For
                    ' example, IsEnablePrint True with the option False gives EnablePrint2 =
                    ' "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                ' パラメータ制限設定
                With .TotalPrint
                    ' The limit groups are copied field by field into the objects the destination
                    ' already holds; none of them is created here.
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
                ' Only the send permission is copied for colour sending.
                .ColorSend.IsSend = source.ColorSend.IsSend

                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied,
                    ' and neither is derived from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 用紙1枚あたりが消費する時のカウントの生成
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>用紙1枚あたりが消費する時のカウントの生成</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As CTypeCounter _
        ) As CTypeCounter

            ' As with the other converters, a Nothing destination gets a new object. ConvertItem
            ' always passes Nothing, so each counter in the converted lists is a separate new
            ' instance.
            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If

            With dest
                ' Only the counter type and its count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' カウントの生成
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>カウントの生成</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As CSizeCounter _
        ) As CSizeCounter

            ' Same pattern as ConvertTypeCounter: a Nothing destination is created, and the ByRef
            ' parameter hands the new object back to a caller that passes a variable.
            If dest Is Nothing Then
                dest = New CSizeCounter()
            End If

            With dest
                ' The size code and count are copied unchanged; no size mapping is done.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
