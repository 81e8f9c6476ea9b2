' Converts user-authentication records from the V521 data objects into their V5211 counterparts.
' CreateCollection builds a new list, and MoveCollection writes source items into reusable slots
' of an existing list. Both hand each record to ConvertItem, which fills one CUserInfo from its
' setting, card data, counters and edit flag through the three helper converters below it. The
' IsMonochrome flag travels down to ConvertAuthUserSetting, where it changes how copy and print
' limits are carried over.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V521toV5211.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports SrcEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Namespace V521toV5211.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Keeps source order and converts each item into a freshly created CUserInfo, because
        ''' ConvertItem receives Nothing as its destination. A source entry that is Nothing yields
        ''' Nothing, which is still added, so the counts of both lists match.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
            Dim destList As CUserInfoCollection = New CUserInfoCollection()

            For Each source As SrcUserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many source items were written. Example: destination flags [Registered,
        ''' other, Deleted, Registered] with intStartIndex 1 give free slots 2 and 3. Source flags
        ''' [Appended, other, Registered] then fill slot 2 with the first item, skip the second,
        ''' fill slot 3 with the third and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim index As Integer
            Dim nIndex As Integer
            Dim newIndex As Integer()
            Dim oldIndex As Integer

            ' destHolder refers to the same collection as destList, so ConvertItem changes the
            ' existing slot objects in place. Its return value is therefore not stored.
            Dim destHolder As CUserInfoCollection

            ' Set destHolder
            destHolder = destList

            ' oldIndex counts the free slots found. If intStartIndex is past the last index, or no
            ' slot is free, nothing is written and 0 is returned.
            oldIndex = 0
            newIndex = Nothing

            ' Get Index
            If intStartIndex <= (destList.Count - 1) Then
                For index = intStartIndex To destList.Count - 1
                    ' Only slots flagged Deleted or Registered count as reusable; any other flag
                    ' skips the slot.
                    Select Case destList.Item(index).EditFlag
                        Case EEditFlag.Deleted, EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one element for each reusable slot, so newIndex holds
                    ' slot positions in ascending order.
                    ReDim Preserve newIndex(oldIndex)
                    newIndex(oldIndex) = index
                    oldIndex = oldIndex + 1
                Next

                If oldIndex > 0 Then
                    nIndex = 0
                    For Each source As SrcUserAuth.CUserInfo In sourceList
                        ' Once every reusable slot has been filled, the remaining source items are
                        ' left unwritten; the caller can compare the return value with the source
                        ' count.
                        If nIndex >= oldIndex Then
                            Exit For
                        End If
                        ' Source items with any other edit flag are skipped and do not use up a
                        ' slot.
                        Select Case source.EditFlag
                            Case SrcEnumDefine.EEditFlag.Registered, SrcEnumDefine.EEditFlag.Deleted, SrcEnumDefine.EEditFlag.Appended
                                ConvertItem(source, destHolder(newIndex(nIndex)), oAppOption, IsMonochrome)
                                nIndex = nIndex + 1
                        End Select
                    Next
                End If
            End If

            ' Release destHolder
            destHolder = Nothing

            ' nIndex is never assigned on the paths where no slot is found, so it keeps its
            ' Integer default and 0 is returned.
            Return nIndex
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new CUserInfo when dest
        ''' is Nothing, and returns that object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfo
            Dim index As Integer

            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CUserInfo()
            End If

            With dest
                ' AuthUserSetting
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                ' UserAuthData
                If Not (source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        ' Card-authentication data is the only kind copied; for any other method
                        ' the destination's existing UserAuthData values stay as they were,
                        ' including values left in a reused slot.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If
                ' AuthCounter
                If Not (source.AuthCounter Is Nothing) Then
                    ' A new counter object replaces any existing one, so counters in a reused slot
                    ' are discarded rather than merged. When the source has no counter, the
                    ' destination keeps what it already had.
                    .AuthCounter = New CAuthCounter()
                    With .AuthCounter
                        ' AuthNo
                        .AuthNo = source.AuthCounter.AuthNo
                        ' UserType
                        .UserType = source.AuthCounter.UserType
                        ' TotalCounterList
                        index = 0
                        .TotalCounterList = New CTypeCounterCollection()
                        ' Each counter list is rebuilt element by element in source order, through
                        ' ConvertTypeCounter or ConvertSizeCounter.
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next
                        ' CopyCounterList
                        .CopyCounterList = New CTypeCounterCollection()
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next
                        ' PrintCounterList
                        .PrintCounterList = New CTypeCounterCollection()
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next
                        ' ScanFaxCounterList
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        ' TotalSizeCounterList
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If
                ' EditFlag
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' IsExecuteCounterClear
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' source is read without a Nothing check, so callers must pass a value. Because dest is
        ''' ByRef, an object created here is also written back to the caller's variable; ConvertItem
        ''' passes Nothing, so it always gets a new setting object.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CAuthUserSetting
            If dest Is Nothing Then
                dest = New CAuthUserSetting()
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
                ' ColorSend
                With .ColorSend
                    ' Only IsSend is carried over from the colour-send settings.
                    .IsSend = source.ColorSend.IsSend
                End With
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' For colour conversions both limits are copied unchanged. For monochrome,
                    ' "BlackOnly" is rewritten to "All": a source EnableCopy2 of "BlackOnly"
                    ' becomes "All", while any other value passes through as is.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    Else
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
                    End If
                    ' Scan and fax-send limits are copied unchanged whatever the IsMonochrome
                    ' value.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and its count into dest, creating dest when it is Nothing and
        ''' returning it.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter but for per-size counters, copying the size code and
        ''' count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
