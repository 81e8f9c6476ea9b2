' Converts user-auth user records from the V51 data objects into their V5211 counterparts.
' CreateCollection converts every source user into a new collection, and MoveCollection overwrites
' Appended or Modified entries of an existing V5211 list with eligible source users, matched by
' order. ConvertItem assembles each user from ConvertAuthUserSetting, card authentication data,
' and counter lists rebuilt with ConvertTypeCounter and ConvertSizeCounter. oAppOption and
' IsMonochrome travel down to ConvertAuthUserSetting, where IsMonochrome turns "BlackOnly" copy
' and print limits into "All".
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V51tov5211.UserAuth
Public Class CUser

    ''' <summary>
    ''' Each item comes back from ConvertItem as a new destination object; a Nothing source item
    ''' makes ConvertItem return Nothing, which is then passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CUserInfoCollection
        Dim dataCollection As DataObjectV5211.Device.UserAuth.CUserInfoCollection
        Dim sourceItem As DataObjectV51.Device.UserAuth.CUserInfo

        dataCollection = New DataObjectV5211.Device.UserAuth.CUserInfoCollection()

        For Each sourceItem In sourceList
            dataCollection.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
        Next

        Return dataCollection
    End Function

    ''' <summary>
    ''' Matches by position only: the k-th source user flagged Registered, Appended or Modified
    ''' overwrites the k-th destList entry flagged Appended or Modified at or after intStartIndex.
    ''' Returns how many entries were overwritten, never more than the smaller of those two counts.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

        Dim intIndex As Integer
        Dim intEditCnt As Integer
        Dim intArrIndex() As Integer

        intArrIndex = Nothing
        intEditCnt = 0
        Dim intMergeCnt As Integer = 0

        ' Nothing is merged unless intStartIndex lies at or before the last index of destList. If
        ' it is past the last index, or the list is empty, the result is 0.
        If intStartIndex <= destList.Count - 1 Then
            ' Example: intStartIndex 0 and destList flags Modified, some other flag, Appended give
            ' slots {0, 2}; a source with one eligible user fills slot 0 only, returns 1 and
            ' leaves slot 2 as it was.
            For intIndex = intStartIndex To destList.Count - 1
                Select Case destList.Item(intIndex).EditFlag
                    Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' The array grows one element per slot found and stays Nothing when none
                        ' is found, which is why the intEditCnt test comes before any use of it.
                        ReDim Preserve intArrIndex(intEditCnt)
                        intArrIndex(intEditCnt) = intIndex
                        intEditCnt = intEditCnt + 1
                    Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve intArrIndex(intEditCnt)
                        intArrIndex(intEditCnt) = intIndex
                        intEditCnt = intEditCnt + 1
                End Select
            Next

            If intEditCnt > 0 Then
                Dim sourceItem As DataObjectV51.Device.UserAuth.CUserInfo

                ' Source users with any other flag are skipped and take no slot.
                For Each sourceItem In sourceList
                    Select Case sourceItem.EditFlag
                        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' Exits once all slots are filled; the remaining eligible source users
                            ' are not merged anywhere.
                            If intMergeCnt >= intEditCnt Then Exit For
                            ' The destination user is changed through its reference, so the return
                            ' value is ignored.
                            ConvertItem(sourceItem, destList(intArrIndex(intMergeCnt)), oAppOption, IsMonochrome)
                            intMergeCnt = intMergeCnt + 1
                    End Select
                Next
            End If
        End If

        Return intMergeCnt
    End Function

    ''' <summary>
    ''' Returns dest, or a new user when dest is Nothing; a Nothing source returns Nothing without
    ''' touching dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV5211.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CUserInfo
        Dim intIndex As Integer

        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.CUserInfo()

        With dest
            ' The auth setting is always rebuilt as a new object, so an existing destination
            ' setting is replaced, not merged.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            If Not source.UserAuthData Is Nothing Then
                ' No new UserAuthData is created; values are written into the object dest already
                ' holds.
                With .UserAuthData
                    ' Card data is copied only for "CardAuth"; for any other method every
                    ' destination field, including DeviceAuthMethod, keeps its earlier value.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                    End If
                End With
            End If

            ' Without a source counter, dest keeps its existing AuthCounter.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter()

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    intIndex = 0

                    ' Each list gets a new collection filled in source order, so old destination
                    ' counters are dropped and an empty source list gives an empty collection.
                    .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1 Step 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                    Next intIndex

                    .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1 Step 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                    Next intIndex

                    .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1 Step 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                    Next intIndex

                    .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1 Step 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next intIndex

                    .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1 Step 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next intIndex
                End With
            End If

            ' Mapped through CCommon.GetEditFlag rather than copied raw, replacing the flag
            ' MoveCollection matched on.
            .EditFlag = DataConvertv5211.UnityToUnity.V51tov5211.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the account fields, derives SynchronizedTrack, and writes FunctionLimit and ColorSend
    ''' values into sub-objects dest already holds; none is created here. dest is ByRef, so a
    ''' Nothing variable passed in receives the new object.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting()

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

            ' Reads the TrackName just copied into dest, so it must follow that assignment: a name
            ' such as "Sales" gives "On", while Nothing or an empty string gives "Off".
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
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' Colour models pass the copy and print limits through unchanged.
                If Not IsMonochrome Then

                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2

                Else

                    'モノクロ機対応
                    'Copy（カラー機）=BlackOnlyの場合
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        ' "BlackOnly" becomes "All"; any other value is kept as it is.
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    'Print（カラー機）=BlackOnlyの場合
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                End If
                ' Scan and fax-send limits are copied whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies CounterType and Count, creating dest through ByRef when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies SizeCode and Count, creating dest through ByRef when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
