' Converts V30 user-authentication records into their V65 form. It can build a new V65 collection,
' or it can write converted data into chosen entries of an existing one. CreateCollection and
' MoveCollection both call ConvertItem for each user. ConvertItem uses ConvertAuthUserSetting for
' the per-user settings, and ConvertTypeCounter and ConvertSizeCounter to rebuild each counter
' list. MoveCollection pairs source and destination by order alone: the n-th qualifying source
' user goes into the n-th destination slot flagged Modified or Deleted at or after the start
' index. Edit flags are translated through CCommon.GetEditFlag, and the passed CAppOption decides
' between color and black-only function limits.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports CAuthSetting30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
Imports CAuthSetting65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting
Imports CAuthUserSetting30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
Imports CUserInfo30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
Imports CUserInfoCollection30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
Imports CAuthUserSetting65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting
Imports CUserInfo65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo
Imports CUserInfoCollection65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection
Imports CTypeCounter30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
Imports CTypeCounter65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
Imports CSizeCounter30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
Imports CSizeCounter65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
Imports EEditFlag30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
Imports EEditFlag65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.Common

Namespace V30toV65.UserAuth
''' <summary>
''' Every member is Shared and the class holds no state, so its conversions can be called
''' independently and in any order.
''' </summary>
Public Class CUser
    ''' <summary>
    ''' User情報のリスト更新処理
    ''' </summary>
    ''' <param name="sourceList">コピー元リスト</param>
    ''' <param name="destList">コピー先リスト</param>
    ''' <param name="intStartIndex">IsDefault=0のインデックス番号</param>
    ''' <returns name=""></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection30, ByRef destList As CUserInfoCollection65, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

        Dim i As Integer
        ' Holds the destination indices that may receive data, grown one element at a time with
        ' ReDim Preserve; it stays Nothing when no slot qualifies, and the iEditCount check keeps
        ' it from being read then.
        Dim iArray() As Integer = Nothing
        ' iEditCount counts the eligible destination slots found; iSetCount counts the slots
        ' actually filled and becomes the return value.
        Dim iEditCount, iSetCount As Integer
        Dim tmpInfo As CUserInfo
        
        'Check EditFlag(2,4)
        iEditCount = 0
        iSetCount = 0
        With destList
            ' Nothing is converted and 0 is returned unless intStartIndex is at most Count - 1; e.g.
            ' with Count = 5 the start index must be 4 or less.
            If intStartIndex <= .Count - 1 Then
                ' Only slots from intStartIndex onward are scanned; entries before it are never
                ' touched.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case EEditFlag65.Modified, EEditFlag65.Deleted
                            ' Example: if items 4 and 7 are Modified and item 5 is Deleted, iArray
                            ' ends as {4, 5, 7} and iEditCount as 3.
                            ReDim Preserve iArray(iEditCount)
                            iArray(iEditCount) = i
                            iEditCount = iEditCount + 1
                        Case Else
                    End Select
                Next
                ' With no eligible slot, the source list is not walked at all and 0 is returned.
                If iEditCount > 0 Then

                    ' Source order decides the pairing: the first qualifying source user fills
                    ' iArray(0), the next fills iArray(1), and so on; source entries with any
                    ' other edit flag are skipped without using up a slot.
                    For Each tmpInfo In sourceList
                        Select Case tmpInfo.EditFlag
                            Case EEditFlag30.Registered, EEditFlag30.Appended, EEditFlag30.Deleted
                                'If EditFlag = 3:[None] or 0:[Append] or 1:[DeleteAppend] then convert 
                                If iSetCount >= iEditCount Then Exit For
                                ' The existing destination object is passed as the target, so
                                ' ConvertItem updates it in place. Once every slot is filled the
                                ' loop exits, so surplus users are dropped: with 3 slots and 5
                                ' qualifying users, only the first 3 are written.
                                ConvertItem(tmpInfo, .Item(iArray(iSetCount)), oAppOption)
                                iSetCount = iSetCount + 1
                            Case Else
                        End Select
                    Next

                End If
            End If
        End With

        ' The result can be smaller than the number of slots found: with 3 slots and only 2
        ' qualifying users it returns 2, and the third slot keeps its old data.
        Return iSetCount

    End Function

#Region "ToV65"
    ''' <summary>
    ''' Create User 情報
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection30 _
                                      , ByVal oAppOption As CAppOption) As CUserInfoCollection65
        Dim ret As New CUserInfoCollection65
        For Each value As CUserInfo30 In sourceList
            ' Passing Nothing as the target makes ConvertItem create a new V65 user for each
            ' entry; for a Nothing source entry, ConvertItem's Nothing result is handed to Add as
            ' is.
            ret.Add(ConvertItem(value, Nothing, oAppOption))
        Next
        Return ret
    End Function

    ''' <summary>
    ''' User 情報の変換
    ''' </summary>
    ''' <param name="source">変換元情報</param>
    ''' <param name="dest">変換先情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CUserInfo30 _
                                    , ByVal dest As CUserInfo65 _
                                    , ByVal oAppOption As CAppOption) As CUserInfo65

        Dim i, j As Integer
        Dim objLicence As CUserReferLicenceGroup

        ' A missing source returns Nothing without creating or changing any target.
        If source Is Nothing Then Return Nothing
        ' A supplied target is changed in place and also returned; otherwise a new V65 user is
        ' created.
        If dest Is Nothing Then dest = New CUserInfo65

        With dest
            If Not source.AuthUserSetting Is Nothing Then
                ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, so any
                ' settings already on the target are replaced rather than merged.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If
            If Not source.AuthCounter Is Nothing Then

                ' The counter block is rebuilt from scratch: a new AuthCounter and new lists
                ' replace whatever the target held, so each V65 list ends with the same entries,
                ' in the same order, as its V30 list.
                .AuthCounter = New CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType


                    i = 0
                    .TotalCounterList = New CTypeCounterCollection
                    For i = 0 To (source.AuthCounter.TotalCounterList.Count - 1)
                        ' Passing Nothing as the target gives each copied counter a new V65
                        ' object, so no counter is shared with the source.
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To (source.AuthCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To (source.AuthCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To (source.AuthCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To (source.AuthCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If
            ' The refer-level values are written onto the settings object that
            ' ConvertAuthUserSetting just created.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty refer groups are appended, numbered "1" through "20" as strings; no
                ' source group data is read for them.
                For j = 1 To 20
                    objLicence = New CUserReferLicenceGroup
                    objLicence.ReferGroupNo = j.ToString
                    .ReferGroupList.Add(objLicence)
                Next
            End With
            ' The V30 edit flag is translated to the V65 enum by CCommon.GetEditFlag, so slots
            ' filled by MoveCollection carry the translated flag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' User 情報の変換
    ''' </summary>
    ''' <param name="source">変換元情報</param>
    ''' <param name="dest">変換先情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting30 _
                                    , ByRef dest As CAuthUserSetting65 _
                                    , ByVal oAppOption As CAppOption) As CAuthUserSetting65

        ' Because dest is ByRef, a Nothing argument is replaced by a new object that the caller's
        ' variable also receives, in addition to the return value.
        If dest Is Nothing Then dest = New CAuthUserSetting65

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
            ' SynchronizedTrack is derived rather than copied: "On" whenever a track name is
            ' present, "Off" for Nothing or an empty string.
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
                ' Each enabled V30 function becomes "All" when BulkFunctionConvertTrueIsColor is
                ' set and "BlackOnly" otherwise, and a disabled one becomes "Off". Example: print
                ' enabled with the option off gives EnablePrint2 = "BlackOnly", while print
                ' disabled gives "Off" whatever the option says.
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
            ' The remaining limit groups are copied field by field with no translation of values.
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
    ''' User TypeのCounter情報の変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter30 _
                                    , ByRef dest As CTypeCounter65) As CTypeCounter65

        ' As in the other converters, a Nothing target is replaced by a new counter, which the
        ' ByRef caller variable also receives.
        If dest Is Nothing Then dest = New CTypeCounter65

        With dest
            ' The counter type and count carry over unchanged.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' User SizeのCounter情報の変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter30 _
                                    , ByRef dest As CSizeCounter65) As CSizeCounter65

        If dest Is Nothing Then dest = New CSizeCounter65

        With dest
            ' The size code and count carry over unchanged.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function
#End Region
End Class
End Namespace
