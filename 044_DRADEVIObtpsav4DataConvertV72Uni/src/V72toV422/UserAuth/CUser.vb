' Converts user-authentication records from the V72 data-object model into the V422 model.
' CreateCollection builds a new collection by running each source entry through ConvertItem with
' no target, while MoveCollection writes source entries into existing target entries chosen by
' their edit flags. ConvertItem is the per-user step: it rebuilds the authentication settings
' through ConvertAuthUserSetting, copies card-auth data and the counter lists through
' ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag. No state is kept between
' calls; each method reads its source and writes only the target it is given or creates.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV422.Common

Namespace V72toV422.UserAuth
''' <summary>
''' Has only Shared functions, so callers use it without creating an instance.
''' </summary>
Public Class CUser
    ''' <summary>
    ''' CUserInfoコレクションクラスの生成と全件移動
    ''' </summary>
    ''' <param name="sourceList">移動元データ配列</param>
    ''' <returns>移動データ配列</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection
        ' A fresh collection is returned, so the caller's source list is never changed.
        Dim oDest As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection

        ' Passing Nothing as the target makes ConvertItem create a new V422 object for each entry.
        ' A Nothing entry in the source comes back as Nothing and is added as it is.
        For Each oSource As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo In sourceList
            ' ADD START 2019/12/10 LANDISK連番対応
            oDest.Add(ConvertItem(oSource, Nothing, oAppOption))
            ' ADD END 2019/12/10 LANDISK連番対応
        Next

        Return oDest
    End Function

    ''' <summary>
    ''' 部分的な移動を行うサブルーチン
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        ' Holds the target positions that may be overwritten. It grows one element at a time and
        ' stays Nothing when no target qualifies, which is why the move step is guarded by
        ' intAryIndex > 0.
        Dim aryIndex() As Integer = Nothing
        Dim intAryIndex As Integer = 0 'コレクションDestのインデックス配列用
        Dim intIndex As Integer = 0 'コレクションSourceの個数確認用
        Dim intDestIndex As Integer  'コレクションDestのインデックス用
        With destList
            ' If the start index is past the last target entry, nothing is scanned or moved and
            ' the function returns 0.
            If intStartIndex <= (.Count - 1) Then
                ' 更新状態に応じてDestのインデックスを処理する
                For intDestIndex = intStartIndex To .Count - 1
                    Select Case .Item(intDestIndex).EditFlag
                        ' Only target entries flagged Modified or Deleted are treated as reusable
                        ' slots. Entries with any other flag keep their data.
                        Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' 更新対象の場合、インデックス配列を作成
                            ReDim Preserve aryIndex(intAryIndex)
                            aryIndex(intAryIndex) = intDestIndex
                            ' 配列カウンタ更新
                            intAryIndex += 1
                        Case Else
                            ' 更新対象外の場合は処理なし
                    End Select
                Next
                ' インデックス配列が存在する場合のみ移動処理を行う
                If intAryIndex > 0 Then
                    ' Source entries fill the collected slots in order. Because ConvertItem gets
                    ' an existing target here, the V422 objects already in destList are updated in
                    ' place and the list itself is not replaced.
                    For Each oSource As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo _
                    In sourceList
                        Select Case oSource.EditFlag
                            ' Only source entries flagged Appended or Modified use up a slot.
                            ' Other source entries are skipped and do not advance intIndex.
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every slot is filled. For example, with five targets,
                                ' start index 2 and flags Modified, Unchanged, Deleted at 2 to 4,
                                ' aryIndex is {2, 4}. Source entries Appended, other, Modified,
                                ' Appended then go to targets 2 and 4, and the last Appended entry
                                ' ends the loop.
                                If intIndex >= intAryIndex Then Exit For
                                ' ADD START 2016/06/13 LANDISK連番対応
                                ConvertItem(oSource, .Item(aryIndex(intIndex)), oAppOption)
                                ' ADD END 2016/06/13 LANDISK連番対応
                                ' インデックスカウンタ更新
                                intIndex += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With
        ' Returns the number of source entries written, which can be less than the number of slots
        ' when the source runs out first.
        Return intIndex
    End Function

    ''' <summary>
    ''' CUserInfoオブジェクトの移動
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, _
                ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo
        Dim intLoopIndex As Integer

        ' A missing source gives Nothing and leaves any given target untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo
        End If

        With dest
            ' The target's settings object is always replaced by a newly built one because Nothing
            ' is passed here. The card, refer-level and refer-group steps below write into this
            ' new object, so they must come after this line.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            ' For CardAuth 2014/11/21
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If
            ' For CardAuth 2014/11/21
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object replaces any old one, so counts never build up from an
                ' earlier conversion. When the source has no counter object, the target's existing
                ' AuthCounter is kept.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim i As Integer = 0
                    ' Each list is rebuilt entry by entry, and ConvertTypeCounter creates a new
                    ' V422 counter for every element. Every source list must be non-null, because
                    ' Count is read without a check.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    ' Modify start 2017/12/16
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    'Modify end 2017/12/16
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters follow the same pattern through ConvertSizeCounter.
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' ADD START 2014/01/22 MAP-C連携総合設定参照レベル対応
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Only the level switch and value are carried over from the source refer-level
                ' settings.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting

                ' No group data is copied from the source. The new settings object gets twenty
                ' groups numbered "1" to "20" as strings, and each call to ConvertItem adds them
                ' to the freshly built AuthUserSetting.
                For intLoopIndex = 1 To 20
                    Dim oUserReferLicenceGroup As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oUserReferLicenceGroup.ReferGroupNo = intLoopIndex.ToString
                    .ReferGroupList.Add(oUserReferLicenceGroup)
                Next
            End With

            ' 2014/01/22 MAP-C連携総合設定参照レベル対応
            ' MOD START 2016/05/17 KMWV19A1-10 ユーザー削除対応
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV422.Common.CCommon.GetEditFlag(source.EditFlag)
            ' MOD END 2016/05/17 KMWV19A1-10 ユーザー削除対応
            'ADD Start 2012/04/17
            ' カウンタクリア設定
            .IsExecuteCounterClear = source.IsExecuteCounterClear
            'ADD End 2012/04/17
        End With

        Return dest

    End Function

    ''' <summary>
    ''' AuthUserSettingデータのコピー
    ''' </summary>
    ''' <param name="source">コピー元データ</param>
    ''' <param name="dest">コピー先データ</param>
    ''' <returns>コピー後データ</returns>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting

        ' Because dest is ByRef, a newly created object also reaches the caller's variable. The
        ' source itself is not checked for Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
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
            ' The nested objects of dest, such as TotalPrint, BwPrint and FunctionLimit, are
            ' written without being created here, so they must already exist.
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
            .ColorSend.IsSend = source.ColorSend.IsSend
            ' These copies are partly overridden below: five of the flags and the print and send
            ' permissions are set again from other source fields.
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
            End With
            ' Modify start 2017/12/16
            With source.FunctionLimit
                ' The string fields decide the final value. Only the exact text "Off" disables a
                ' function, and any other value, including Nothing (which VB compares as an empty
                ' string), enables it.
                If .EnablePrint2 = "Off" Then
                    dest.FunctionLimit.IsEnablePrint = False
                Else
                    dest.FunctionLimit.IsEnablePrint = True

                End If
                If .EnablePrintSend2 = "Off" Then
                    dest.FunctionLimit.IsEnablePrintSend = False
                Else
                    dest.FunctionLimit.IsEnablePrintSend = True

                End If
                If .EnableCopy2 = "Off" Then
                    dest.FunctionLimit.IsEnableCopy = False
                Else
                    dest.FunctionLimit.IsEnableCopy = True
                End If
                If .EnableScan2 = "Off" Then
                    dest.FunctionLimit.IsEnableScan = False
                Else
                    dest.FunctionLimit.IsEnableScan = True
                End If
                If .EnableFaxSend2 = "Off" Then
                    dest.FunctionLimit.IsEnableFaxSend = False
                Else
                    dest.FunctionLimit.IsEnableFaxSend = True
                End If
                ' Colour sending and colour and black-and-white printing always end up allowed,
                ' whatever values were copied above.
                dest.ColorSend.IsSend = True
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True

            End With
            ' Modify end 2017/12/16
            With .BoxNumberLimit
                ' Both the flag and value pairs of the box-number limit are copied unchanged.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' CTypeCounterオブジェクトの移動
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter _
                 ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
        ' As with ConvertAuthUserSetting, a missing target is created and returned through the
        ' ByRef parameter. The source must not be Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            ' Only the counter type and its count are carried over.
            .Count = source.Count
        End With
        Return dest

    End Function

    ''' <summary>
    ''' CSizeCounterオブジェクトの移動
    ''' </summary>
    ''' <param name="source">移送元データ</param>
    ''' <param name="dest">移送後データ</param>
    ''' <returns>移送後データ</returns>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter _
           ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
        ' A missing target is created and passed back through dest. The source is read without a
        ' null check.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            ' Only the size code and its count are carried over.
            .Count = source.Count
        End With
        Return dest

    End Function

End Class
End Namespace
