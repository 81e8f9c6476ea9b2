' Converts user authentication records from the V32 data objects into the V66 data objects.
' CreateCollection builds a new destination collection by passing each source item to ConvertItem.
' MoveCollection instead writes converted values into existing destination items flagged Appended
' or Deleted, pairing them in order with source items flagged Registered, Modified or Deleted.
' ConvertItem fills one user record, handing the authentication settings to ConvertAuthUserSetting
' and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Each converter creates its
' destination when given Nothing and returns it, and all members are Shared, with no state kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V32toV66.Common


Namespace V32toV66.UserAuth

''' <summary>
''' DataConvert Class
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection

        ' 変換後のコレクションを生成
        Dim ret As New CUserInfoCollection

        ' コレクション変換
        For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem create a new item. A Nothing
            ' source item makes ConvertItem return Nothing, and that Nothing is added to the
            ' result as it is.
            ret.Add(ConvertItem(item, Nothing, oAppOption))
        Next

        ' The result holds one entry per source item, in source order.
        Return ret

    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption) As Integer

        ' intNoresIndex lists the destination positions still waiting for a converted value, and
        ' intNoresCount is its length. intResponseIndex counts how many of those positions have
        ' been filled and is also the return value.
        Dim intNoresIndex() As Integer = Nothing
        Dim intNoresCount As Integer = 0
        Dim intResponseIndex As Integer = 0

        With destList

            ' 先頭から今回の取得範囲(RES_NORES)に達するまでの項目を対象とする
            If intStartIndex <= .Count - 1 Then
                ' Only positions from intStartIndex to the end are scanned. A start index past the
                ' last item leaves the list empty.
                For intCounter As Integer = intStartIndex To .Count - 1
                    ' Only Appended or Deleted destination items take part; every other item is
                    ' skipped and keeps its values.
                    If Not (.Item(intCounter).EditFlag = EEditFlag.Appended) AndAlso _
                       Not (.Item(intCounter).EditFlag = EEditFlag.Deleted) Then
                        Continue For
                    End If

                    ' The array grows by one slot per match and keeps earlier entries. For
                    ' example, matches at positions 3 and 5 give {3, 5}.
                    ReDim Preserve intNoresIndex(0 To intNoresCount)
                    intNoresIndex(intNoresCount) = intCounter
                    intNoresCount += 1
                Next
            End If

            ' With no waiting positions, the source is never read and 0 is returned.
            If intNoresCount > 0 Then
                For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                    ' Source items with any other flag are skipped and do not use up a waiting
                    ' position.
                    If item.EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered OrElse _
                       item.EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified OrElse _
                       item.EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                        ' Stops once every waiting position is filled, so extra qualifying source
                        ' items are ignored.
                        If intResponseIndex >= intNoresCount Then Exit For
                        ' The existing destination object is filled in place, so the returned
                        ' reference is not needed. For example, with waiting positions {3, 5} and
                        ' source flags [Registered, other, Modified], the first item fills
                        ' position 3 and the third fills position 5, and 2 is returned.
                        ConvertItem(item, .Item(intNoresIndex(intResponseIndex)), oAppOption)
                        intResponseIndex += 1
                    End If
                Next
            End If

        End With

        ' Returns the number of destination items filled, which is never more than intNoresCount.
        Return intResponseIndex

    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, _
                                     ByVal dest As CUserInfo, _
                                     ByVal oAppOption As CAppOption) As CUserInfo

        ' コピー元情報が存在しない場合は変換せず処理を抜ける
        If source Is Nothing Then
            ' A missing source gives Nothing, and the destination is left untouched.
            Return Nothing
        End If
        ' コピー先情報が存在しない場合は新規作成する
        If dest Is Nothing Then
            ' dest is passed ByVal, so a caller that passed Nothing gets this new object only
            ' through the return value.
            dest = New CUserInfo
        End If

        With dest
            ' AuthUserSetting（認証ユーザ情報）
            If source.AuthUserSetting IsNot Nothing Then
                ' ConvertAuthUserSetting is given Nothing, so it builds a fresh setting that
                ' replaces any setting the destination already had instead of merging into it.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If

            If source.UserAuthData IsNot Nothing Then
                ' 20150325 ADD --From
                'Device UserAuth:UserAuthData.DeviceAuthMethodをBiometricAuthに設定する場合は、無視する
                With .UserAuthData
                    ' When the source method is "BiometricAuth", this whole block is skipped. The
                    ' destination's UserAuthData and CardAuthData then keep whatever values they
                    ' already had.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then

                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
                ' 20150325 ADD --To

            End If


            If source.AuthCounter IsNot Nothing Then

                ' A new counter object replaces any existing one, so all five lists below are
                ' rebuilt from scratch.
                .AuthCounter = New CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim intCounter As Integer

                    ' TotalCounterList
                    .TotalCounterList = New CTypeCounterCollection
                    ' Each list is converted element by element in source order. An empty source
                    ' list yields an empty destination list.
                    For intCounter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCounter), Nothing))
                    Next

                    ' CopyCounterList
                    .CopyCounterList = New CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCounter), Nothing))
                    Next

                    ' PrintCounterList
                    .PrintCounterList = New CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCounter), Nothing))
                    Next

                    ' ScanFaxCounterList
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCounter), Nothing))
                    Next

                    ' TotalSizeCounterList
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For intCounter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters go through ConvertSizeCounter, which copies the size code
                        ' instead of the counter type.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCounter), Nothing))
                    Next

                End With

            End If


            ' AuthUserSetting（外部デバイスユーザ情報）
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With


            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim grp As CUserReferLicenceGroup
                Dim cnt As Integer
                ' Appends exactly 20 groups to ReferGroupList. Each group carries only its number;
                ' nothing is copied from source groups.
                For cnt = 1 To 20

                    grp = New CUserReferLicenceGroup
                    ' The group number is stored as a decimal string, so 7 becomes "7".
                    grp.ReferGroupNo = cnt.ToString()

                    .ReferGroupList.Add(grp)

                Next
            End With

            ' v1.5 Added
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' EL対応 Add by 13/03/11
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' Returns the filled object, which is the caller's object when one was passed in.
        Return dest

    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As CAuthUserSetting

        ' dest is ByRef, so a setting created here is also placed in the caller's variable.
        If dest Is Nothing Then
            dest = New CAuthUserSetting
        End If

        With dest
            '-- User Setting Page Data --
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName

            ' SynchronizedTrack
            If Not String.IsNullOrEmpty(.TrackName) Then
                ' SynchronizedTrack is derived from TrackName: any non-empty name gives "On", and
                ' Nothing or "" gives "Off".
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            ' 機能制限
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint                     ' プリント機能の使用
                .IsEnableScan = source.FunctionLimit.IsEnableScan                       ' スキャン機能の使用
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend             ' プリント機能内「送る」の使用
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy                       ' コピー機能機能の使用
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend                 ' FAX機能の使用
                .IsEnableBox = source.FunctionLimit.IsEnableBox                         ' ボックス機能の使用
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb             ' メディアの使用

                ' v4.0.1.6 Modified by 11/11/08
                '  綴じ込み FAXの印刷オプション(白黒印刷指定)をカラー無にする（次期SLとV3.4をカラー連動）
                If source.FunctionLimit.IsEnablePrint Then
                    ' When printing is enabled, a true BulkFunctionConvertTrueIsColor gives "All".
                    ' Otherwise the value is "BlackOnly", but only if the source BwPrint.IsPrint
                    ' is True. If that is False, EnablePrint2 keeps its existing value.
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        If source.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                ' Print-send follows the same rule as print, including leaving the value unchanged
                ' when BwPrint.IsPrint is False.
                If source.FunctionLimit.IsEnablePrintSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        If source.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                ' Scan does not consult BwPrint: when enabled, the option alone chooses "All" or
                ' "BlackOnly".
                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                ' Copy follows the print rule and depends on the source BwPrint.IsPrint when the
                ' colour option is off.
                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        If source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                ' Fax send follows the scan rule, so when enabled it always gets either "All" or
                ' "BlackOnly".
                If source.FunctionLimit.IsEnableFaxSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' 総印刷枚数制限
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' 白黒印刷制限
            With .BwPrint
                ' The checks above read BwPrint from the source, not the destination, so copying
                ' it only after them does not change their outcome.
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' カラー印刷制限
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' ユーザー転送制限
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'ボックス登録数制限
            '会議室宛を追加   v4.0.3.1 Modify by 2012/05/14
            With .BoxNumberLimit
                ' Both the older IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As CTypeCounter) As CTypeCounter

        ' dest is ByRef, so a counter created here is also placed in the caller's variable.
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If

        With dest
            ' Only the counter type and its count are carried over.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As CSizeCounter) As CSizeCounter

        ' Same pattern as ConvertTypeCounter: a destination passed as Nothing is created here and
        ' also placed in the caller's variable.
        If dest Is Nothing Then
            dest = New CSizeCounter
        End If

        With dest
            ' Only the size code and its count are carried over.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function


End Class

End Namespace
