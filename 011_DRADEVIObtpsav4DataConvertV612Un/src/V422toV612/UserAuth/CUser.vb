' Converts user authentication records from the V422 data model into the V612 model.
' CreateCollection builds a new V612 collection by running each source item through ConvertItem.
' MoveCollection instead writes converted items into the free slots of an existing V612
' collection. ConvertItem hands the user settings to ConvertAuthUserSetting and each counter entry
' to ConvertTypeCounter or ConvertSizeCounter, then fills V612-only fields such as the twenty
' reference groups. The CAppOption passed from either entry point decides how V422 boolean
' function permissions become V612 colour or black-only values.
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V422toV612.UserAuth
''' <summary>
''' ユーザー認証のデータコンバートクラス
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    ''' Every source item is converted into a new V612 object, because Nothing is passed as the
    ''' destination, so the result has as many entries as sourceList and in the same order. A
    ''' Nothing element in sourceList is added as Nothing, because ConvertItem returns Nothing for
    ''' it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V422.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As V612.Device.UserAuth.CUserInfoCollection
        Dim retList As New V612.Device.UserAuth.CUserInfoCollection
        '引数 sourceList のリスト数を取得できるまで繰り返し
        For Each item As V422.Device.UserAuth.CUserInfo In sourceList
            '[sourceList]のコレクションを[retList]にコピー
            retList.Add(ConvertItem(item, Nothing, oAppOption))
        Next
        Return retList

    End Function

    ''' <summary>
    ''' コレクションの移動（空き項目へのコンバート）
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns>移動した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V422.Device.UserAuth.CUserInfoCollection _
                                          , ByRef destList As V612.Device.UserAuth.CUserInfoCollection _
                                          , ByVal intStartIndex As Integer _
                                          , ByVal oAppOption As CAppOption) As Integer
        Dim i As Integer
        Dim intCount As Integer
        Dim intIndexList() As Integer = Nothing
        intCount = 0
        Dim intMoveCount As Integer = 0
        Dim item As V422.Device.UserAuth.CUserInfo

        ' First collects the indexes of reusable slots in destList, then fills them in order with
        ' converted source items that hold live data. Example: destList flags from intStartIndex 1
        ' are Registered, Deleted, NotRegistered, Modified, which gives slots {2, 3}. Source flags
        ' Registered, NotRegistered, Modified, Appended put the first item in slot 2, skip the
        ' second, put the third in slot 3, and then stop at the fourth, so 2 is returned.
        With destList
            ' Free slots are searched only when the start index is at or before the last entry.
            ' Otherwise nothing is moved and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                '移動先となる項目のインデックスを取得
                For i = intStartIndex To .Count - 1
                    ' The empty Deleted and NotRegistered cases leave the Select and record the
                    ' index. Every other flag skips the slot through Continue For.
                    Select Case .Item(i).EditFlag
                        Case V612.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case V612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Case Else
                            Continue For
                    End Select
                    ' The index array grows by one element for each free slot found, so intCount
                    ' always equals its length.
                    ReDim Preserve intIndexList(intCount)
                    intIndexList(intCount) = i
                    intCount += 1
                Next

                If intCount > 0 Then
                    For Each item In sourceList
                        Select Case item.EditFlag
                            Case V422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 V422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 V422.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Converting stops once every free slot is used. Qualifying source
                                ' items left over are not moved, and the caller can tell this from
                                ' the returned count.
                                If intMoveCount >= intCount Then Exit For
                                ' The existing destination object is updated in place, so the
                                ' return value is not needed. Its EditFlag is overwritten with the
                                ' converted source flag, and the slot no longer reads as free.
                                ConvertItem(item, .Item(intIndexList(intMoveCount)), oAppOption)
                                intMoveCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return intMoveCount
    End Function

    ''' <summary>
    ''' 項目のコンバート
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V422.Device.UserAuth.CUserInfo _
                                      , ByVal dest As V612.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As V612.Device.UserAuth.CUserInfo

        ' A Nothing source gives Nothing and leaves any given dest untouched.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then
            dest = New V612.Device.UserAuth.CUserInfo
        End If

        Dim i As Integer
        Dim j As Integer
        Dim oReferLicenceGroup As V612.Device.UserAuth.Parameter.CUserReferLicenceGroup

        With dest

            ' AuthUserSetting is always replaced by a newly built object, because Nothing is
            ' passed as its destination. Any settings already held by a reused dest are discarded
            ' here.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' ユーザー認証データ
            If Not source.UserAuthData Is Nothing Then
                ' Assumes dest already has a UserAuthData object. Only card-authenticated users
                ' have their authentication data copied. For any other method, dest keeps the
                ' UserAuthData it already had.
                With .UserAuthData
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' ConvertAuthUserSetting does not carry CardAuthData. It reaches the new
                        ' AuthUserSetting built above only through this card-auth branch.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            '認証カウンタ
            If Not source.AuthCounter Is Nothing Then
                ' A fresh counter object replaces any existing one, so a reused slot never keeps
                ' old counters. When the source has no counter, dest keeps whatever AuthCounter it
                ' already had.
                .AuthCounter = New V612.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    i = 0
                    .TotalCounterList = New V612.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each of the five counter lists is rebuilt entry by entry in source order.
                    ' Every source list must be non-null, because .Count is read without a check.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New V612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New V612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New V612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New V612.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            '参照権限設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The reference level is read through source.AuthUserSetting.ReferLicence, so both
                ' must be non-null. The target objects come from the setting newly created above.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' 参照権限グループのリスト設定（1-20）
                For j = 1 To 20
                    oReferLicenceGroup = New V612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oReferLicenceGroup.ReferGroupNo = j.ToString()
                    .ReferGroupList.Add(oReferLicenceGroup)
                Next
            End With



            ' The V612 flag is produced from the V422 value by the shared common converter, so
            ' both conversion entry points map flags the same way.
            .EditFlag = UnityToUnity.V422toV612.Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' 認証ユーザー設定のコンバート
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V422.Device.UserAuth.Parameter.CAuthUserSetting _
                                                  , ByRef dest As V612.Device.UserAuth.Parameter.CAuthUserSetting _
                                                  , ByVal oAppOption As CAppOption) As V612.Device.UserAuth.Parameter.CAuthUserSetting
        ' Because dest is ByRef, a caller's Nothing variable also receives the new instance.
        ' Source has no null check and must be non-null, as must each sub-object read below.
        If dest Is Nothing Then
            dest = New V612.Device.UserAuth.Parameter.CAuthUserSetting
        End If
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

            ' SynchronizedTrack is derived rather than copied. A TrackName of "Sales" gives "On",
            ' while Nothing or an empty string gives "Off".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            '機能制限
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

                ' Each V422 boolean becomes a three-state V612 string. True gives "All" when
                ' BulkFunctionConvertTrueIsColor is set and "BlackOnly" when it is not, and False
                ' gives "Off". The option is application-wide, so print, print send, scan, copy
                ' and fax send all follow the same rule for every user.
                If source.FunctionLimit.IsEnablePrint = True Then
                    .EnablePrint2 = "Off"
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnablePrintSend = True Then
                    .EnablePrintSend2 = "Off"
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                ' Scan and fax send apply the same mapping as print, with no preliminary
                ' assignment.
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
                    .EnableCopy2 = "Off"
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

            '合計プリント数
            With .TotalPrint
                ' The remaining limit groups are copied field by field without change. Only the
                ' five functions above gain V612 string values.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            '白黒プリント数
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'カラープリント数
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'ボックス登録制限
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as they
                ' are, and neither is derived from the other.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' 種別カウンタのコンバート
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As V422.Device.UserAuth.Parameter.CTypeCounter _
                                              , ByRef dest As V612.Device.UserAuth.Parameter.CTypeCounter) As V612.Device.UserAuth.Parameter.CTypeCounter

        ' A type counter keeps its counter type and count unchanged. Source must be non-null.
        If dest Is Nothing Then
            dest = New V612.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' サイズカウンタのコンバート
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As V422.Device.UserAuth.Parameter.CSizeCounter _
                                              , ByRef dest As V612.Device.UserAuth.Parameter.CSizeCounter) As V612.Device.UserAuth.Parameter.CSizeCounter
        ' A size counter keeps its size code and count unchanged. When dest is supplied, its
        ' object is updated and returned instead of a new one.
        If dest Is Nothing Then
            dest = New V612.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function


End Class
End Namespace
