' Converts user authentication records from the V511s data model into the V66 data model.
' CreateCollection builds a new V66 collection by converting each source record. MoveCollection
' instead writes converted records into existing destination entries flagged Appended or Modified,
' starting at a given index. Both go through ConvertItem, which passes the settings block to
' ConvertAuthUserSetting, rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter, and adds group access entries that the source does not have. Most fields are
' copied one by one, but some V66 values, such as SynchronizedTrack and the function limits ending
' in 2, are derived from several source fields.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V511stoV66.Common

Namespace V511stoV66.UserAuth
Public Class CUser
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コレクションを新規作成し、コピーする
    ''' </summary>
    ''' <param name="sourceList">コピー元コレクション</param>
    ''' <returns>コピー先コレクション</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2013/12/10 v5.1 new
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Shared Function CreateCollection( _
        ByVal sourceList As v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
    As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection

        ' Every call produces a new collection, and the source list is only read.
        Dim destList As New v4.DataObjectV66.Device.UserAuth.CUserInfoCollection

        For Each source As v4.DataObjectV511s.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem create a new record per item,
            ' so the result has one entry per source item in the same order. A Nothing source item
            ' is added as a Nothing entry.
            destList.Add(ConvertItem(source, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コレクションをコピーする
    ''' </summary>
    ''' <param name="sourceList">コピー元コレクション</param>
    ''' <param name="destList">[IO]コピー先コレクション</param>
    ''' <param name="intStartIndex">コピー先コレクションの開始Index</param>
    ''' <returns>入力された行数</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2013/12/17 v5.1 new
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Shared Function MoveCollection( _
        ByVal sourceList As v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
    As Integer

        Dim i As Integer
        ' Holds the destination indexes that may be overwritten and grows one element at a time.
        ' It stays Nothing when no slot is found, and it is only read when sourceIndex is greater
        ' than 0.
        Dim toMoveIndexes() As Integer = Nothing

        ' Counts the destination slots collected in toMoveIndexes, not source items.
        Dim sourceIndex As Integer = 0
        ' Counts the source items written so far. It is both the position of the next slot to use
        ' and the return value.
        Dim destIndex As Integer = 0

        With destList
            '----------------------------------------------------------------------
            ' 挿入先の行番号を取得
            '----------------------------------------------------------------------
            If (intStartIndex <= .Count - 1) Then
                For i = intStartIndex To .Count - 1

                    ' Only entries flagged Appended or Modified become targets, and all others are
                    ' left untouched. Example: with flags Registered, Appended, Modified,
                    ' Registered, Appended and a start index of 1, toMoveIndexes becomes {1, 2, 4}
                    ' and sourceIndex becomes 3.
                    Select Case .Item(i).EditFlag
                        Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array by one element and keeps the indexes
                            ' already stored, so its length always equals sourceIndex after the
                            ' increment.
                            ReDim Preserve toMoveIndexes(sourceIndex)
                            toMoveIndexes(sourceIndex) = i

                            sourceIndex += 1
                    End Select
                Next
                '----------------------------------------------------------------------
                ' 挿入先が取得できたら設定を行う。
                '----------------------------------------------------------------------
                If sourceIndex > 0 Then
                    ' Source items fill the slots in order. Once every slot is filled, the
                    ' remaining items are not moved.
                    For Each source As v4.DataObjectV511s.Device.UserAuth.CUserInfo In sourceList
                        ' Source items with any flag other than these three are skipped and use no
                        ' slot.
                        Select Case source.EditFlag
                            Case v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' The check comes before the write, so toMoveIndexes is never read
                                ' past its last element. Continuing the example, four eligible
                                ' source items fill slots 1, 2 and 4, the fourth item ends the
                                ' loop, and the function returns 3.
                                If destIndex >= sourceIndex Then Exit For
                                ' The existing destination object is filled in place, so the
                                ' return value can be ignored and the entry keeps its position in
                                ' the collection.
                                ConvertItem(source, .Item(toMoveIndexes(destIndex)), oAppOption)
                                destIndex += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' This is the number of destination entries overwritten. It is at most the number of slots
        ' found, and it is lower when the source has fewer eligible items.
        Return destIndex
    End Function

    '----------------------------------------------------------------------
    ' 各項目の変換(共通で使用するもの)
    '----------------------------------------------------------------------
#Region "各項目の変換(共通で使用するもの)"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトを新規に生成して変換する
    ''' </summary>
    ''' <param name="source">コピー元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2011/09/17 v3.5 new
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Overloads Shared Function ConvertItem( _
        ByVal source As v4.DataObjectV511s.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV66.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
    As v4.DataObjectV66.Device.UserAuth.CUserInfo
        Dim counter As Integer
        Dim groupNum As Integer
        Dim newReferLicenceGroup As v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup

        '----------------------------------------------------------------------
        ' NULLの場合はNOTHINGを返す
        '----------------------------------------------------------------------
        If source Is Nothing Then
            ' CreateCollection adds this Nothing to its result as it is.
            Return Nothing
        End If

        '----------------------------------------------------------------------
        ' コピー先中身が作成されていない場合は作成する
        '----------------------------------------------------------------------
        If dest Is Nothing Then
            ' When a dest object is passed in, as MoveCollection does, that object is updated.
            ' Fields not assigned below keep their previous values.
            dest = New v4.DataObjectV66.Device.UserAuth.CUserInfo()
        End If

        ' ユーザー認証情報に保存されている情報が機種依存故、個別でコピーする
        With dest
            ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, so any
            ' settings already on dest are replaced, not merged. This step must come before the
            ' CardAuthData and ReferLicence steps below, because they write into this new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' カードIDを持っているなら
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Auth data is copied only when the method is "CardAuth". Otherwise
                    ' dest.UserAuthData keeps what it had. This method does not create
                    ' UserAuthData, so it must already exist on dest.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData

                        .CardType = source.UserAuthData.CardType
                        ' dest is named explicitly here because the With block's default object is
                        ' UserAuthData. The line relies on the settings object created above.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' When the source has no counter block, dest.AuthCounter is left as it was.
            If Not source.AuthCounter Is Nothing Then
                ' A new counter block is created every time, so counters already on a reused dest
                ' are discarded, not merged.
                .AuthCounter = New v4.DataObjectV66.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    ' トータルカウンタを取得
                    counter = 0
                    .TotalCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each of the five lists is rebuilt with one converted entry per source entry,
                    ' in the same order. An empty source list gives an empty list, and the source
                    ' lists are read without a Nothing check.
                    For counter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(counter), Nothing))
                    Next counter

                    ' コピーカウンタを取得
                    .CopyCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For counter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(counter), Nothing))
                    Next counter

                    ' プリントカウンタを取得
                    .PrintCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For counter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(counter), Nothing))
                    Next counter

                    ' スキャンFaxカウンタを取得
                    .ScanFaxCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For counter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(counter), Nothing))
                    Next counter

                    ' トータルサイズカウンタを取得
                    .TotalSizeCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection()
                    ' Size counters go through ConvertSizeCounter, which copies a size code
                    ' instead of a counter type.
                    For counter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(counter), Nothing))
                    Next counter
                End With
            End If

            ' アクセスレベル設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' These values are read from source.AuthUserSetting because ConvertAuthUserSetting
                ' does not copy ReferLicence.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            ' グループアクセス権の設定は元データに存在しないため、
            ' すべてfalseのアイテムを追加していく。
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Group numbers are stored as strings, so this loop adds "1" through "20". The
                ' entries are appended after whatever the new settings object already holds in
                ' ReferGroupList.
                For groupNum = 1 To 20
                    newReferLicenceGroup = New v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                    newReferLicenceGroup.ReferGroupNo = groupNum.ToString()
                    .ReferGroupList.Add(newReferLicenceGroup)
                Next
            End With

            ' 共通基底
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' When dest was passed in, this is that same object.
        Return dest
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトを新規に生成して変換する
    ''' </summary>
    ''' <param name="source">コピー元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2011/09/17 v3.5 new
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Overloads Shared Function ConvertAuthUserSetting( _
        ByVal source As v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
    As v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
        '----------------------------------------------------------------------
        ' コピー先中身が作成されていない場合は作成する
        '----------------------------------------------------------------------
        If dest Is Nothing Then
            ' dest is ByRef, so the caller's variable receives the created object. ConvertItem
            ' passes Nothing, so it always gets a new one.
            dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting()
        End If

        With dest
            ' source is dereferenced without a Nothing check, so callers must pass a real settings
            ' object.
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

            ' The test uses the value just copied: a TrackName of Nothing or "" gives "Off", and
            ' any other text gives "On".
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
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                ' 機能制限
                If (source.FunctionLimit.IsEnablePrint = True) Then
                    ' This is the fallback kept when neither colour nor black-and-white printing
                    ' is allowed.
                    .EnablePrint2 = "Off"
                    If (source.ColorPrint.IsPrint = True) Then
                        .EnablePrint2 = "All"
                    ElseIf (source.BwPrint.IsPrint = True) Then
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If (source.FunctionLimit.IsEnablePrintSend = True) Then
                    .EnablePrintSend2 = "Off"
                    If (source.ColorPrint.IsPrint = True) Then
                        .EnablePrintSend2 = "All"
                    ElseIf (source.BwPrint.IsPrint = True) Then
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                ' Scan and fax send look only at ColorSend. Once enabled, they never become "Off"
                ' and fall back to "BlackOnly" when colour sending is not allowed.
                If (source.FunctionLimit.IsEnableScan = True) Then
                    If (source.ColorSend.IsSend = True) Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If (source.FunctionLimit.IsEnableCopy = True) Then
                    .EnableCopy2 = "Off"
                    If (source.ColorPrint.IsPrint = True) Then
                        .EnableCopy2 = "All"
                    ElseIf (source.BwPrint.IsPrint = True) Then
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If (source.FunctionLimit.IsEnableFaxSend = True) Then
                    If (source.ColorSend.IsSend = True) Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' The limit blocks are copied after the derived settings, but their order does not
            ' matter because those settings read the source values.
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
            ' Both pairs of box limit fields are copied as they are, and no relation between the
            ' pairs is enforced here.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトを新規に生成して変換する
    ''' </summary>
    ''' <param name="source">コピー元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2011/09/17 v3.5 new
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Overloads Shared Function ConvertTypeCounter( _
        ByVal source As v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) _
    As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        '----------------------------------------------------------------------
        ' コピー先中身が作成されていない場合は作成する
        '----------------------------------------------------------------------
        If dest Is Nothing Then
            ' Every caller in this class passes Nothing, so each counter entry gets a new object.
            dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            ' source is read without a Nothing check, so a Nothing entry in a counter list would
            ' fail here.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトを新規に生成して変換する
    ''' </summary>
    ''' <param name="source">コピー元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2011/09/17 v3.5 new
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Overloads Shared Function ConvertSizeCounter( _
        ByVal source As v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) _
    As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        '----------------------------------------------------------------------
        ' コピー先中身が作成されていない場合は作成する
        '----------------------------------------------------------------------
        If dest Is Nothing Then
            ' Every caller in this class passes Nothing, so each size counter entry gets a new
            ' object.
            dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            ' source is read without a Nothing check, so callers must not pass a Nothing entry.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
