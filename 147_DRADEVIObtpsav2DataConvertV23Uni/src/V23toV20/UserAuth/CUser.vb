' Converts user-authentication data from the DataObjectV23 model into the DataObject model.
' CreateCollection builds a fresh target collection with one converted entry per source user.
' MoveCollection instead writes qualifying source users over existing target entries flagged
' Modified or Deleted. Both go through ConvertItem, which builds or fills a target user and hands
' the settings, type counters and size counters to ConvertAuthUserSetting, ConvertTypeCounter and
' ConvertSizeCounter. Every member is Shared and the class has no fields, so calls need no
' particular order.
Namespace V23toV20.UserAuth
Public Class CUser
    'ICC2.3->ICC2.0ìÆìIèÓïÒ(ÉâÉWÉIÉ{É^ÉìÅAÉïÅ[ÉèÅ[Éh)ï€éùÉpÉâÉÅÅ[É^ÉNÉâÉXÇÃî‘ÇËílÇÕèÊÇª
    ''' <summary>
    ''' Convert¶¨
    ''' </summary>
    ''' <param name="objV23UserCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal objV23UserCollection As DataObjectV23.Device.UserAuth.CUserInfoCollection) As DataObject.Device.UserAuth.CUserInfoCollection
        ' The result is always a new collection. The source is only read, and entries are added in
        ' source order.
        Dim objV20UserCollection As New DataObject.Device.UserAuth.CUserInfoCollection

        For Each objV23User As DataObjectV23.Device.UserAuth.CUserInfo In objV23UserCollection
            ' Passing Nothing makes ConvertItem create a new target user for each entry. A Nothing
            ' source entry makes ConvertItem return Nothing, and that result is what gets passed
            ' to Add.
            objV20UserCollection.Add(ConvertItem(objV23User, Nothing))
        Next

        Return objV20UserCollection
    End Function

    ''' <summary>
    ''' ICC2.3->ICC2.0ìﬂÇ´íAÇ¶
    ''' </summary>
    ''' <param name="objV23UserCollection"></param>
    ''' <param name="objV20UserCollection"></param>
    ''' <param name="intStartIndex"></param>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal objV23UserCollection As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                          ByRef objV20UserCollection As DataObject.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim intLoopCounter1 As Integer
        Dim intCount As Integer
        ' Holds the indices of target entries that may be overwritten. ReDim Preserve grows it one
        ' slot at a time, so it stays Nothing when none are found.
        Dim intTmp() As Integer = Nothing

        intCount = 0

        ' Counts the source users written so far. It is also the next position to read in intTmp
        ' and the function's return value.
        Dim intNum As Integer = 0
        With objV20UserCollection
            ' Returns 0 and leaves the target untouched unless intStartIndex is at most Count - 1.
            If intStartIndex <= .Count - 1 Then
                ' First pass: collect, in ascending order, the indices from intStartIndex onward
                ' whose entries are flagged Modified or Deleted. For example, with five entries,
                ' intStartIndex 1 and entries 2 and 4 flagged, intTmp becomes {2, 4} and intCount
                ' becomes 2.
                For intLoopCounter1 = intStartIndex To .Count - 1
                    Select Case .Item(intLoopCounter1).EditFlag
                        Case DataObject.Device.Common.CEnumDefine.EEditFlag.Modified, DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ReDim Preserve intTmp(intCount)
                            intTmp(intCount) = intLoopCounter1
                            intCount = intCount + 1

                    End Select
                Next

                ' With no collected slots the source is never scanned, and 0 is returned.
                If intCount > 0 Then

                    ' çXêVã@éÌécâªÅAÇ‹ÇΩÇÕçÌèúã@éÌécâªÇ≤Ç∆ÇÃèdï°ÇÃâ”èäÇ™ë∂ç›Ç∑ÇÈ
                    For Each objV23User As DataObjectV23.Device.UserAuth.CUserInfo In objV23UserCollection
                        Select Case objV23User.EditFlag
                            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Qualifying source users beyond the collected slots are not moved.
                                If intNum >= intCount Then Exit For
                                ' ConvertItem fills the existing target object in place, so its
                                ' return value is not needed. The slot keeps its position but
                                ' takes its contents and EditFlag from the source user.
                                ConvertItem(objV23User, .Item(intTmp(intNum)))
                                intNum = intNum + 1
                            Case Else
                        End Select
                    Next
                End If
            End If

        End With

        ' Returns how many target slots were overwritten, which is never more than intCount.
        Return intNum
    End Function

    '=========================
    'äeÉçÅ[áÎâûïî
    '==============
    ''' <summary>
    ''' Convert¶¨
    ''' </summary>
    ''' <param name="objV23User"></param>
    ''' <param name="objV20User"></param>
    ''' <returns>ESERVERÉÅÉàÉäóp</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal objV23User As DataObjectV23.Device.UserAuth.CUserInfo, ByVal objV20User As DataObject.Device.UserAuth.CUserInfo) As DataObject.Device.UserAuth.CUserInfo
        ' A Nothing source returns Nothing and leaves any supplied target untouched.
        If objV23User Is Nothing Then Return Nothing

        ' When a target is supplied, its fields below are overwritten in place rather than copied.
        ' MoveCollection relies on this.
        If objV20User Is Nothing Then objV20User = New DataObject.Device.UserAuth.CUserInfo

        With objV20User
            ' Passing Nothing means a new settings object always replaces the target's previous
            ' one.
            .AuthUserSetting = ConvertAuthUserSetting(objV23User.AuthUserSetting, Nothing)

            ' Without a source counter, the target's AuthCounter is not assigned, so a reused
            ' target keeps its old counter.
            If objV23User.AuthCounter IsNot Nothing Then
                ' Each counter list is rebuilt from scratch with new counter objects, in source
                ' order. The source lists are read directly, so they must not be Nothing.
                .AuthCounter = New DataObject.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = objV23User.AuthCounter.AuthNo
                    .UserType = objV23User.AuthCounter.UserType
                    Dim intLoopCounter2 As Integer

                    .TotalCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoopCounter2 = 0 To objV23User.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(objV23User.AuthCounter.TotalCounterList(intLoopCounter2), Nothing))
                    Next
                    .CopyCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoopCounter2 = 0 To objV23User.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(objV23User.AuthCounter.CopyCounterList(intLoopCounter2), Nothing))
                    Next
                    .PrintCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoopCounter2 = 0 To objV23User.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(objV23User.AuthCounter.PrintCounterList(intLoopCounter2), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoopCounter2 = 0 To objV23User.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(objV23User.AuthCounter.ScanFaxCounterList(intLoopCounter2), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObject.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intLoopCounter2 = 0 To objV23User.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(objV23User.AuthCounter.TotalSizeCounterList(intLoopCounter2), Nothing))
                    Next
                End With
            End If
            ' The edit flag is translated through CCommon.GetEditFlag rather than copied, because
            ' the two models use separate EEditFlag enums.
            .EditFlag = DataConvertV23.UnityToUnity.V23toV20.Common.CCommon.GetEditFlag(objV23User.EditFlag)
            .IsExecuteCounterClear = objV23User.IsExecuteCounterClear
        End With

        Return objV20User

    End Function

    ''' <summary>
    ''' ICC2.3->ICC2.0ìﬂÇ´íAÇ¶
    ''' </summary>
    ''' <param name="objV23AuthUserSetting"></param>
    ''' <param name="objV20AuthUserSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal objV23AuthUserSetting As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByRef objV20AuthUserSetting As DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting

        ' Because the parameter is ByRef, a caller passing a variable set to Nothing gets the new
        ' object back in that variable as well as in the return value. The source must not be
        ' Nothing, since its members are read without a check.
        If objV20AuthUserSetting Is Nothing Then objV20AuthUserSetting = New DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        With objV20AuthUserSetting
            .AuthNo = objV23AuthUserSetting.AuthNo
            .UserType = objV23AuthUserSetting.UserType
            .Address = objV23AuthUserSetting.Address
            .UserName = objV23AuthUserSetting.UserName
            .OverWritePassword = objV23AuthUserSetting.OverWritePassword
            .Password = objV23AuthUserSetting.Password
            .TargetTrackType = objV23AuthUserSetting.TargetTrackType
            .TrackID = objV23AuthUserSetting.TrackID
            .TrackName = objV23AuthUserSetting.TrackName

            ' FunctionLimit, TotalPrint, BwPrint, ColorPrint and ColorSend are not created here.
            ' Their fields are written into the instances the target already holds.
            With .FunctionLimit
                .IsEnablePrint = objV23AuthUserSetting.FunctionLimit.IsEnablePrint               'àÛç›ãÅâ¬î€
                .IsEnableScan = objV23AuthUserSetting.FunctionLimit.IsEnableScan                 'ì«çûã÷â¬î€
                .IsEnablePrintSend = objV23AuthUserSetting.FunctionLimit.IsEnablePrintSend       'ÉvÉäÉìÉgëóêMã÷â¬î€
                .IsEnableCopy = objV23AuthUserSetting.FunctionLimit.IsEnableCopy                 'å¥çbëÄçÏã÷â¬î€
                .IsEnableFaxSend = objV23AuthUserSetting.FunctionLimit.IsEnableFaxSend           'FAXëóêMã÷â¬î€
                .IsEnableBox = objV23AuthUserSetting.FunctionLimit.IsEnableBox                   '(BOXëÄçÏã÷â¬î€)ISDë§ÇÃÇ›
            End With

            ' TotalPrint copies only Limit and IsLimitOn. The black-and-white and colour groups
            ' below also copy IsPrint.
            With .TotalPrint
                .Limit = objV23AuthUserSetting.TotalPrint.Limit
                .IsLimitOn = objV23AuthUserSetting.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                .IsLimitOn = objV23AuthUserSetting.BwPrint.IsLimitOn
                .IsPrint = objV23AuthUserSetting.BwPrint.IsPrint
                .Limit = objV23AuthUserSetting.BwPrint.Limit
            End With

            With .ColorPrint
                .IsLimitOn = objV23AuthUserSetting.ColorPrint.IsLimitOn
                .IsPrint = objV23AuthUserSetting.ColorPrint.IsPrint
                .Limit = objV23AuthUserSetting.ColorPrint.Limit
            End With

            With .ColorSend
                .IsSend = objV23AuthUserSetting.ColorSend.IsSend                                 'ÉJÉâÅ[ëóêMèÍçáã÷â¬
            End With
        End With

        Return objV20AuthUserSetting

    End Function
    ''' <summary>
    ''' ICC2.3->ICC2.0ìﬂÇ´íAÇ¶
    ''' </summary>
    ''' <param name="objV23UserTypeCounter"></param>
    ''' <param name="objV20UserTypeCounter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal objV23UserTypeCounter As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef objV20UserTypeCounter As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter

        ' Copies only CounterType and Count. ConvertItem always passes Nothing, so each of its
        ' calls yields a new counter.
        If objV20UserTypeCounter Is Nothing Then objV20UserTypeCounter = New DataObject.Device.UserAuth.Parameter.CTypeCounter

        With objV20UserTypeCounter
            .CounterType = objV23UserTypeCounter.CounterType
            .Count = objV23UserTypeCounter.Count
        End With

        Return objV20UserTypeCounter

    End Function

    ''' <summary>
    ''' ICC2.3->ICC2.0ìﬂÇ´íAÇ¶
    ''' </summary>
    ''' <param name="objV23UserSizeCounter"></param>
    ''' <param name="objV20UserSizeCounter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal objV23UserSizeCounter As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef objV20UserSizeCounter As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

        ' Follows the same pattern as ConvertTypeCounter but copies SizeCode and Count.
        ' ConvertItem likewise always passes Nothing here.
        If objV20UserSizeCounter Is Nothing Then objV20UserSizeCounter = New DataObject.Device.UserAuth.Parameter.CSizeCounter

        With objV20UserSizeCounter
            .SizeCode = objV23UserSizeCounter.SizeCode
            .Count = objV23UserSizeCounter.Count
        End With

        Return objV20UserSizeCounter

    End Function


End Class
End Namespace
