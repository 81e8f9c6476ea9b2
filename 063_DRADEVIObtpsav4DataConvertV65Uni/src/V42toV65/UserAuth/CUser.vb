' Converts V42 user-authentication records into V65 ones, either into a new collection or by
' overwriting existing V65 entries in place. CreateCollection and MoveCollection both hand each
' record to ConvertItem, which builds or refills one V65 user from its V42 counterpart.
' ConvertItem in turn uses ConvertAuthUserSetting for the settings block, and ConvertTypeCounter
' and ConvertSizeCounter for each counter entry. The application option object is passed down the
' whole chain but is read only by ConvertAuthUserSetting, where it decides whether enabled print,
' send, scan, copy and fax functions become colour or black-only.
Namespace V42toV65.UserAuth
Public Class CUser

#Region "Publicメソッド"

    ''' <summary>
    ''' 新しいコレクションのデータを作成します。
    ''' </summary>
    ''' <param name="sourceList">コピー元リスト情報</param>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV65.Device.UserAuth.CUserInfoCollection
        ' Builds a fresh V65 collection; items are added in the order sourceList enumerates them,
        ' so each result entry comes from the source entry at the same position.
        Dim destList As New DataObjectV65.Device.UserAuth.CUserInfoCollection()

        For Each userinfo As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as the target makes ConvertItem allocate a new V65 user for every
            ' item; a Nothing entry in sourceList makes ConvertItem return Nothing, and that
            ' Nothing is what gets passed to Add.
            destList.Add(ConvertItem(userinfo, Nothing, oAppOption))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' コレクション情報を移送します。 
    ''' </summary>
    ''' <param name="sourceList">移送元リスト情報</param>
    ''' <param name="destList">移送先リスト情報</param>
    ''' <param name="intStartIndex">移送元リスト開始インデックス</param>
    ''' <returns>次に移送するインデックス番号</returns>
    ''' <remarks>この関数は、新規移送と移送元と先の合成を行います</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV65.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim i As Integer

        ' Holds the indices of destination items that may be overwritten; pointerCnt is its
        ' length, and itemCnt counts the slots already filled, which is also the return value.
        Dim pointerlist As Integer() = Nothing
        Dim pointerCnt As Integer = 0
        Dim itemCnt As Integer = 0

        Dim sourceItem As DataObjectV42.Device.UserAuth.CUserInfo

        With destList
            ' The merge runs only when intStartIndex is below .Count. Otherwise nothing is
            ' written and 0 is returned.
            If intStartIndex < .Count Then
                ' First pass: scan destination entries from intStartIndex to the end and record
                ' the index of each one whose EditFlag is Registered; entries before intStartIndex
                ' are never touched.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' ReDim Preserve keeps the earlier indices while extending the array
                            ' to pointerCnt + 1 elements, so pointerlist stays dense from 0 to
                            ' pointerCnt - 1.
                            ReDim Preserve pointerlist(pointerCnt)
                            pointerlist(pointerCnt) = i
                            pointerCnt += 1
                    End Select
                Next

                ' With no Registered slots there is nowhere to write, so the source is not read
                ' and 0 is returned.
                If pointerCnt > 0 Then
                    ' Second pass: source items flagged Appended, Registered or Modified are
                    ' paired in order with the recorded slots; items with any other flag are
                    ' skipped and consume no slot. Example: dest.Count 5, intStartIndex 2 and
                    ' Registered items at 2 and 4 give pointerlist {2, 4}. With three qualifying
                    ' source items, the first two are written into dest(2) and dest(4), the third
                    ' hits the limit, and 2 is returned.
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every recorded slot is filled, leaving the remaining
                                ' qualifying source items unconverted.
                                If itemCnt >= pointerCnt Then Exit For
                                ' Passing the existing destination item makes ConvertItem
                                ' overwrite its fields in place rather than allocate, so the
                                ' return value is not needed; the object inside destList is the
                                ' one modified.
                                ConvertItem(sourceItem, .Item(pointerlist(itemCnt)), oAppOption)
                                itemCnt += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' This is the count of source items written into destination slots, between 0 and
        ' pointerCnt.
        Return itemCnt

    End Function

    ''' <param name="dest">コピー先情報</param>
    ''' <param name="source">コピー元情報</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV65.Device.UserAuth.CUserInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV65.Device.UserAuth.CUserInfo
        ' A Nothing source yields Nothing without creating or touching dest.
        If source Is Nothing Then Return Nothing
        ' When dest is supplied, its existing object is updated; this is how MoveCollection
        ' refills collection items.
        If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.CUserInfo()

        With dest
            ' AuthUserSetting is always replaced by a newly built object, so any previous settings
            ' on dest are discarded. This must run before the card branch and the ReferLicence
            ' blocks below, which write into this new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            'UserAuthData情報を設定する
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Only CardAuth pairing data is copied; for any other method the fields of
                    ' dest.UserAuthData are left as they were.
                    Select Case source.UserAuthData.DeviceAuthMethod
                        Case "CardAuth"
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data on the settings object is copied only in this branch,
                            ' because ConvertAuthUserSetting does not copy CardAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        Case Else
                            ' V42_V20 V20ではカードではない情報は取得してないのでペアリングデータとして送信しない
                    End Select
                End With
            End If
            'AuthCounter情報を設定する
            If source.AuthCounter IsNot Nothing Then
                ' A new counter object is created each time, so counters on an existing dest are
                ' replaced rather than merged; when source.AuthCounter is Nothing, dest's counters
                ' are left as they were.
                .AuthCounter = New DataObjectV65.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim i As Integer = 0

                    .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each of the five counter lists is rebuilt as a new collection holding one
                    ' converted entry per source entry, in the same index order.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level is carried
            ' over here onto the new settings object.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim referlicencegroup As DataObjectV65.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Appends 20 group entries numbered "1" to "20" as strings; no group data is read
                ' from the source, and only the group number is set on each entry.
                For groupNo As Integer = 1 To 20
                    referlicencegroup = New DataObjectV65.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    referlicencegroup.ReferGroupNo = groupNo.ToString

                    .ReferGroupList.Add(referlicencegroup)
                Next
            End With

            ' The edit flag is mapped by Common.CCommon.GetEditFlag rather than assigned directly,
            ' since the V42 and V65 flags belong to separate enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' AuthUserSetting情報を個別に移送します。
    ''' </summary>
    ''' <param name="dest">コピー先情報</param>
    ''' <param name="source">コピー元情報</param>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a caller that passes a Nothing variable receives the newly created
        ' settings object both in that variable and as the return value.
        If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting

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

            ' SynchronizedTrack is derived from the TrackName just copied: "On" for any non-empty
            ' name, "Off" for Nothing or an empty string.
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
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                ' Each of the five enable flags for print, print-send, scan, copy and fax-send
                ' also yields a string setting. The string is "Off" when the flag is False;
                ' otherwise it is "All" if BulkFunctionConvertTrueIsColor is set and "BlackOnly"
                ' if not. Example: IsEnableCopy True with the option False gives EnableCopy2 =
                ' "BlackOnly".
                If source.FunctionLimit.IsEnablePrint Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If
                If source.FunctionLimit.IsEnablePrintSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If
                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If
                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If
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

            ' The limit groups below are copied field by field into the sub-objects already held
            ' by dest; no value is clamped or checked.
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
    ''' TypeCounter情報を個別に移送します。
    ''' </summary>
    ''' <param name="dest">コピー先情報</param>
    ''' <param name="source">コピー元情報</param>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        ' A Nothing dest is replaced by a new counter that the caller's variable also receives; an
        ' existing dest has its counter type and count overwritten in place.
        If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' SizeCounter情報を個別に移送します。
    ''' </summary>
    ''' <param name="dest">コピー先情報</param>
    ''' <param name="source">コピー元情報</param>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
        ' Follows the same rule as ConvertTypeCounter: a new object is created only when dest is
        ' Nothing, and the size code and count are overwritten in place.
        If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region

End Class
End Namespace
