' Converts V401 user authentication records into V53 ones, either as a new collection or by
' writing into chosen entries of an existing V53 collection. CreateCollection and MoveCollection
' both pass each record through ConvertItem. ConvertItem rebuilds the user setting through
' ConvertAuthUserSetting and the counters through ConvertTypeCounter and ConvertSizeCounter. The
' CAppOption is handed down unchanged to ConvertAuthUserSetting, where it picks colour or
' black-only values for the newer function-limit settings. All members are Shared and keep no
' state between calls.
Imports Old = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports OldParam = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V401toV53.UserAuth
''' <summary>
''' ユーザ認証情報
''' </summary>
''' <remarks></remarks>
Public Class CUser

#Region " 変換処理(コレクション) "

    ''' <summary>
    ''' ユーザ認証情報リスト作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As Old.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
        ' Builds a fresh list in source order, with one ConvertItem call per record and no
        ' existing target; a null record makes ConvertItem return Nothing, and that value is
        ' passed to Add as is.
        Dim destList As New CUserInfoCollection
        For Each source As Old.CUserInfo In sourceList
            destList.Add(ConvertItem(source, Nothing, oAppOption))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' ユーザ認証情報リスト情報取得
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <param name="destList">変換先コレクション</param>
    ''' <param name="intStartIndex">変換開始インデックス</param>
    ''' <returns>変換完了インデックス</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''    2014.04.07 ADD START FOR No.2487
    '''    2015.06.12 Bug #2775 - [PNB][CR][Change_request_#2969] Fix collection in case GetAll for multi-counter
    ''' </history>
    Public Shared Function MoveCollection(ByVal sourceList As Old.CUserInfoCollection, _
                                          ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        Dim intCount As Integer
        Dim iLoop As Integer

        ' Holds the destList indexes, from intStartIndex on, whose V53 edit flag is Modified or
        ' Deleted. Converted source records overwrite these slots, and intCount counts them.
        Dim intDestArr As Integer()
        intDestArr = Nothing
        intCount = 0
        Dim intLoopCount As Integer = 0

        With destList
            ' This runs only when intStartIndex is within the list. Otherwise the function
            ' returns 0 and leaves destList unchanged.
            If intStartIndex <= .Count - 1 Then

                '追加する領域数を求めてバッファに格納
                For iLoop = intStartIndex To .Count - 1

                    ' The Modified and Deleted cases have empty bodies, so they fall out of the
                    ' Select and reach the recording step below; any other flag skips the entry
                    ' through Continue For.
                    Select Case .Item(iLoop).EditFlag

                        '更新、削除の場合
                        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select

                    ' Grows the array by one element for each matching entry, keeping the indexes
                    ' already stored.
                    ReDim Preserve intDestArr(intCount)
                    intDestArr(intCount) = iLoop
                    intCount = intCount + 1

                Next

                'データが存在する場合移動
                If intCount > 0 Then

                    ' Source records flagged None, Add or Delete fill the collected slots in list
                    ' order. Records with any other flag are skipped and use no slot. Records
                    ' beyond the slots are not written.
                    For Each source As Old.CUserInfo In sourceList

                        ' Example: destList has 5 items, intStartIndex is 1, and items 1 to 4 are
                        ' flagged Modified, another flag, Deleted, Modified. This gives intDestArr
                        ' {1, 3, 4} and intCount 3. Sources flagged Registered, Appended, Deleted,
                        ' Registered then fill items 1, 3 and 4 in turn, and the fourth source
                        ' reaches Exit For.
                        Select Case source.EditFlag

                            '無変換、登録、削除の場合
                            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If intLoopCount >= intCount Then Exit For
                                ' ConvertItem is given the existing item, so it updates that
                                ' object in place rather than adding one. destList's count never
                                ' changes, and the ByRef parameter is never reassigned.
                                ConvertItem(source, .Item(intDestArr(intLoopCount)), oAppOption)
                                intLoopCount = intLoopCount + 1
                        End Select

                    Next

                End If

            End If
        End With
        ' Returns the number of source records written, which never exceeds intCount.
        Return intLoopCount
    End Function

#End Region

#Region " 変換処理(アイテム) "
    ''' <summary>
    ''' ユーザ認証情報 変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As Old.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
        ' A null source returns Nothing and leaves any supplied dest untouched.
        If source Is Nothing Then Return Nothing
        ' When dest is supplied, as MoveCollection does, that same object is updated and returned.
        If dest Is Nothing Then dest = New CUserInfo
        Dim iRow As Integer
        Dim intIndex As Integer
        With dest

            ' AuthUserSetting is always replaced by a new object built from the source, so a
            ' reused dest loses its earlier setting. This must run before the card data and
            ' refer-level writes below, which go into the new object. source.AuthUserSetting must
            ' be non-null because ConvertAuthUserSetting reads it directly.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If source.UserAuthData IsNot Nothing Then
                ' This block assumes dest already holds a UserAuthData object, since nothing here
                ' creates one.
                With .UserAuthData
                    ' Only card authentication data is carried over. For any other method string,
                    ' UserAuthData keeps its existing values and CardAuthData is not copied.
                    If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' With no source counter, dest.AuthCounter is left as it was, so a reused dest keeps
            ' its earlier counters.
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    ' Each of the five lists is replaced by a new collection and filled in source
                    ' order with one converted copy per entry. The source lists must therefore be
                    ' non-null.
                    iRow = 0
                    .TotalCounterList = New CTypeCounterCollection
                    For iRow = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        Call .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(iRow), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For iRow = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        Call .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(iRow), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For iRow = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        Call .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(iRow), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For iRow = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        Call .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(iRow), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For iRow = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        Call .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(iRow), Nothing))
                    Next
                End With
            End If

            ' The refer level is copied onto the setting just created by ConvertAuthUserSetting,
            ' which does not copy ReferLicence itself.
            With .AuthUserSetting
                .ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            'ReferLicenceGroup
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim dummyLicence As CUserReferLicenceGroup
                ' Appends twenty groups numbered "1" through "20" as strings. No source group data
                ' is read, and they are added after whatever ReferGroupList the new setting starts
                ' with.
                For intIndex = 1 To 20
                    dummyLicence = New CUserReferLicenceGroup
                    dummyLicence.ReferGroupNo = intIndex.ToString
                    .ReferGroupList.Add(dummyLicence)
                Next
            End With


            ' The edit flag is translated from the V401 enum to the V53 enum by
            ' CCommon.GetEditFlag, which lets MoveCollection's flag handling work on converted
            ' items.
            .EditFlag = v4.DataConvertV55.UnityToUnity.V401toV53.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
#End Region

#Region " 変換処理(子階層) "

    ''' <summary>
    ''' ユーザ認証情報ユーザ情報 変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As OldParam.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting
        ' Because dest is ByRef, a setting created here is also stored in the caller's variable.
        ' source must be non-null, since every field is read from it.
        If dest Is Nothing Then dest = New CAuthUserSetting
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
            ' SynchronizedTrack is derived from the TrackName copied just above, so that copy must
            ' come first. An empty or Nothing name gives "Off".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox

                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                'Convert for V45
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

            ' The print limits are copied field by field into sub-objects that dest must already
            ' hold, because none are created here.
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

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied unchanged.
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
    ''' カウンター情報: 集計カウンター 変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As OldParam.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        ' dest is ByRef and is created when Nothing. ConvertItem always passes Nothing, so each
        ' list entry gets its own new counter.
        If dest Is Nothing Then dest = New CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' カウンター情報: 集計用紙サイズ 変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As OldParam.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        ' This works the same way as ConvertTypeCounter but copies the paper size code instead of
        ' the counter type.
        If dest Is Nothing Then dest = New CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

End Class
End Namespace
