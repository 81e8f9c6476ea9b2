' Copies user entries, with their authentication settings, card data and usage counters, from
' source objects into new or reused objects of the same classes, turning the text function limits
' into on/off flags. CreateCollection converts every source entry into a fresh list, while
' MoveCollection writes qualifying entries into Deleted or NotRegistered slots of an existing
' list. ConvertItem passes settings to ConvertAuthUserSetting and counters to ConvertTypeCounter
' and ConvertSizeCounter. The CAppOption given at the top is passed down unchanged and decides
' only how a "BlackOnly" limit becomes a flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V52toV511s.UserAuth


    Public Class CUser

        ''' <summary>
        ''' Produces one converted entry per source entry, in order, and Nothing entries stay
        ''' Nothing. oAppOption goes to every conversion unchanged.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As CUserInfoCollection
            Dim destList As CUserInfoCollection = New CUserInfoCollection()

            For Each source As CUserInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next

            Return destList
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption  _
           ) As Integer
            Dim intCnt As Integer
            Dim intIdxCnt As Integer
            Dim intIdxList() As Integer = Nothing
            Dim moveCnt As Integer
            intIdxCnt = 0
            moveCnt = 0
            With destList
                ' Nothing is moved unless intStartIndex is at most Count - 1. With Count 5, the
                ' start must be 0 to 4.
                If intStartIndex <= .Count - 1 Then
                    ' Collects the indices of free slots, which are entries flagged Deleted or
                    ' NotRegistered. For example, with free slots at 1 and 7 and three qualifying
                    ' sources, the first two sources fill slots 1 and 7, the third is left out,
                    ' and 2 is returned.
                    For intCnt = intStartIndex To .Count - 1
                        Select Case .Item(intCnt).EditFlag
                            Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intIdxList(intIdxCnt)
                        intIdxList(intIdxCnt) = intCnt
                        intIdxCnt = intIdxCnt + 1
                    Next

                    If intIdxCnt > 0 Then
                        For Each source As CUserInfo In sourceList
                            Select Case source.EditFlag
                                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                    ' Leaving the loop when the slots run out keeps intIdxList
                                    ' from being indexed past its last element.
                                    If moveCnt >= intIdxCnt Then Exit For
                                    ' Writes in place into the existing list entry, so the
                                    ' returned reference is not needed.
                                    ConvertItem(source, .Item(intIdxList(moveCnt)), oAppOption)
                                    moveCnt = moveCnt + 1
                                Case Else
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With
            Return moveCnt
        End Function

        ''' <summary>
        ''' Copies source into dest, which is created when Nothing. AuthUserSetting is always
        ''' rebuilt, while AuthCounter is replaced only when source has one and is otherwise left as
        ''' dest had it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As AppOption.CAppOption) As CUserInfo
            Dim intIdx As Integer
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CUserInfo()
            With dest
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                ' Card data is written into the UserAuthData object dest already holds, and only
                ' when the source method is "CardAuth". For any other method dest keeps its
                ' earlier values, and no new UserAuthData object is created here.
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If

                ' User counter
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        intIdx = 0
                        ' Every counter list is recreated and filled with per-item copies, so no
                        ' counter objects are shared with source.
                        .TotalCounterList = New CTypeCounterCollection()
                        For intIdx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIdx), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection()
                        For intIdx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIdx), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection()
                        For intIdx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIdx), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For intIdx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIdx), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For intIdx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIdx), Nothing))
                        Next
                    End With
                End If
                ' EditFlag is mapped by CCommon.GetEditFlag instead of being copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the user setting into dest, which is created when Nothing, returned, and handed
        ''' back through ByRef. source must not be Nothing. oAppOption is read only when one of the
        ''' four text limits equals "BlackOnly", so it may be Nothing otherwise.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption) As CAuthUserSetting
            If dest Is Nothing Then dest = New CAuthUserSetting()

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
                ' Color send
                With .ColorSend
                    ' This copied value does not last, because the method ends by setting
                    ' ColorSend.IsSend to True for every user.
                    .IsSend = source.ColorSend.IsSend
                End With

                With .FunctionLimit
                    ' All six flags are copied first. IsEnablePrintSend and IsEnableScanToUsb keep
                    ' these copied values, while print, scan, copy and fax send are overwritten
                    ' below.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With

                With source.FunctionLimit
                    ' Each of print, copy, scan and fax send is set from its text field. "All"
                    ' gives True, "BlackOnly" gives the option's
                    ' BulkFunctionConvertBluckOnlyIsTrue value, and any other value, including
                    ' Nothing, gives False. Example: EnablePrint2 "BlackOnly" with that option
                    ' False makes IsEnablePrint False even when source.FunctionLimit.IsEnablePrint
                    ' was True.
                    If .EnablePrint2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If
                    If .EnableCopy2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf .EnableCopy2 = "All" Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If
                    If .EnableScan2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If
                    If .EnableFaxSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf .EnableFaxSend2 = "All" Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If
                End With
                ' All send
                dest.ColorSend.IsSend = True
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Copies the counter type and count. Because dest is ByRef, a Nothing variable passed in
        ''' receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then dest = New CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies a size code and its count in the same way, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then dest = New CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
