' Converts user authentication records from the V72 data objects into their V31 counterparts.
' CreateCollection builds a fresh V31 collection with one converted entry per source user.
' MoveCollection instead writes converted users into existing destination entries whose edit flag
' is Appended, starting from a given index. Both paths go through ConvertItem, which rebuilds the
' auth setting with ConvertAuthUserSetting, copies card data for Felica and Mifare cards only,
' rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter, and fills a fixed
' reference-group list. Every member is Shared and keeps no state between calls, and the
' CAppOption only changes how "BlackOnly" function limits are turned into booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV31.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV31.UserAuth

    ''' <summary>
    ''' Convert of User data
    ''' </summary>
    Public Class CUser

#Region "User Convert"
        ''' <summary>
        ''' Create a collection of destinations
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection
            Dim oSourceData As v4.DataObjectV72.Device.UserAuth.CUserInfo
            ' The result is always a new collection, and the entries of sourceList are only read,
            ' never assigned.
            Dim oDestData As New v3.DataObjectV31.Device.UserAuth.CUserInfoCollection

            For Each oSourceData In sourceList
                ' Each item is converted with a Nothing destination, so ConvertItem allocates a
                ' new V31 user for it; a Nothing source item makes ConvertItem return Nothing,
                ' which is passed to Add as it is.
                oDestData.Add(ConvertItem(oSourceData, Nothing, oAppOption))
            Next
            Return oDestData
        End Function

        ''' <summary>
        ''' Movement between the collection.
        ''' </summary>
        ''' <param name="sourceList">Movement source(unity)</param>
        ''' <param name="destList">Movement destination(classic)</param>
        ''' <param name="intStartIndex">List Number to start the movement destination</param>
        ''' <param name="oAppOption">appOption</param>
        ''' <returns>Number of movement data</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

            Dim oSourceData As v4.DataObjectV72.Device.UserAuth.CUserInfo
            ' Holds the destination indexes of the usable slots in the order they are found; it
            ' stays Nothing when no slot qualifies, which the count check below guards against.
            Dim intMoveIndex() As Integer = Nothing
            Dim count As Integer = 0
            Dim i As Integer = 0
            ' Left at its default of zero; it is both the next position to use in intMoveIndex
            ' and, at the end, the number of source users written.
            Dim index As Integer

            With destList
                ' Slots are scanned only when intStartIndex is not past the last index. With Count =
                ' 5 and intStartIndex = 5 (or more), nothing is moved and 0 is returned.
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination items flagged Appended are treated as free slots, and
                        ' items with any other flag are left as they are. For example, with flags
                        ' Registered, Appended, Modified, Appended and a start index of 0, the
                        ' slots are 1 and 3.
                        Select Case .Item(i).EditFlag
                            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' The array grows by one element per slot found and keeps the
                                ' earlier indexes, so it always has exactly count elements.
                                ReDim Preserve intMoveIndex(count)
                                intMoveIndex(count) = i
                                count += 1
                            Case Else
                                'NOP
                        End Select
                    Next

                    ' 編集対象アイテムの存在確認
                    If count > 0 Then
                        For Each oSourceData In sourceList
                            ' Only source users flagged Registered, Appended or Modified are
                            ' carried over; any others are skipped without using up a slot.
                            Select Case oSourceData.EditFlag
                                Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Each source item is written into the existing destination
                                    ' item in place, taking the slots in ascending order. Sources
                                    ' left over once the slots run out are not written.
                                    If index >= count Then Exit For
                                    ' The existing destination object is passed as dest, so
                                    ' ConvertItem fills it instead of allocating a new one. Its
                                    ' AuthUserSetting is still replaced by a newly built one, and
                                    ' its AuthCounter is replaced only when the source has
                                    ' counters. Continuing the example, the first qualifying
                                    ' source user goes to slot 1 and the second to slot 3.
                                    Call ConvertItem(oSourceData, .Item(intMoveIndex(index)), oAppOption)
                                    index += 1
                                Case Else
                                    'NOP
                            End Select
                        Next
                    End If
                End If
            End With
            ' Zero is returned when intStartIndex is past the end, when no slot is flagged
            ' Appended, or when no source user qualifies.
            Return index
        End Function

        ''' <summary>
        ''' User
        ''' </summary>
        ''' <param name="source">Structure(unity)</param>
        ''' <param name="dest">Structure(classic)</param>
        ''' <param name="oAppOption">appOption</param>
        ''' <returns>Structure(classic)</returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV72.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v3.DataObjectV31.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) _
                                           As v3.DataObjectV31.Device.UserAuth.CUserInfo
            With source

                ' A Nothing source returns Nothing before dest is looked at, so a destination that
                ' was passed in is left untouched.
                If source Is Nothing Then
                    Return Nothing
                End If

                ' CreateCollection passes Nothing here to get a new object, while MoveCollection
                ' passes an existing item to be overwritten.
                If dest Is Nothing Then
                    dest = New v3.DataObjectV31.Device.UserAuth.CUserInfo
                End If

                With dest

                    ' A Nothing destination is passed, so the auth setting is always built fresh
                    ' and any setting the destination already held is discarded. This step must
                    ' come before the card branch below, which writes CardAuthData into this new
                    ' setting.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, CType(Nothing, v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting), oAppOption)

                    If Not source.UserAuthData Is Nothing Then

                        With .UserAuthData
                            '2)	Authentication Module Type
                            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                                Select Case source.UserAuthData.CardType
                                    Case "Felica", "Mifare"
                                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                        .AuthNo = source.UserAuthData.AuthNo
                                        .AuthDataSize = source.UserAuthData.AuthDataSize
                                        .AuthData = source.UserAuthData.AuthData
                                        .CardType = source.UserAuthData.CardType
                                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                                    Case Else
                                        Exit Select
                                End Select
                            End If
                        End With
                    End If

                    ' Counter
                    If Not source.AuthCounter Is Nothing Then

                        ' A new counter object replaces any existing one, so counters are never
                        ' merged; when the source has no counters, the destination's counter
                        ' object is left unchanged.
                        .AuthCounter = New v3.DataObjectV31.Device.UserAuth.Parameter.CAuthCounter

                        With .AuthCounter
                            .AuthNo = source.AuthCounter.AuthNo
                            .UserType = source.AuthCounter.UserType

                            Dim i As Integer = 0

                            '3)	Total Counter of each paper size
                            .TotalCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                            ' Each list is copied element by element, in source order, into a new
                            ' collection. An empty source list gives an empty destination list,
                            ' because a loop from 0 to -1 does not run.
                            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                            Next

                            '4)	Copy Counter of each paper size
                            .CopyCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                            Next

                            '5)	Print Counter of each paper size
                            .PrintCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                            Next

                            '6)	Scan and FAX Counter of each paper size
                            .ScanFaxCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                            Next

                            '7)	Total page of each paper size
                            .TotalSizeCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounterCollection
                            ' Size counters go through ConvertSizeCounter, which carries a size
                            ' code in place of the counter type used by the other four lists.
                            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                            Next

                        End With
                    End If

                    'Refer Licence
                    With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                        ' Only the level settings are copied from the source; the group list below
                        ' is not taken from the source.
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With

                    With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim i As Integer
                        Dim oItem As v3.DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ' Appends twenty groups whose ReferGroupNo values are the strings "1"
                        ' through "20", one per pass; no other field of each group is set from the
                        ' source.
                        For i = 1 To 20
                            oItem = New v3.DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            oItem.ReferGroupNo = i.ToString
                            .ReferGroupList.Add(oItem)
                        Next
                    End With

                    ' The V72 edit flag is mapped to the V31 enumeration by CCommon.GetEditFlag
                    ' rather than assigned directly, as the two enumerations are different types.
                    .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                    .IsExecuteCounterClear = source.IsExecuteCounterClear

                End With

                ' When a destination was given, this is the same object that came in as dest,
                ' which is why MoveCollection can ignore the result.
                Return dest

            End With
        End Function

        ''' <summary>
        ''' User Setting
        ''' </summary>
        ''' <param name="source">Structure(unity)</param>
        ''' <param name="dest">Structure(classic)</param>
        ''' <param name="oAppOption">appOption</param>
        ''' <returns>Structure(classic)</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) _
                                                      As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller passing a variable has that variable set to the new
            ' object. ConvertItem passes a converted Nothing expression instead, so only the
            ' returned value reaches it.
            If dest Is Nothing Then
                dest = New v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            With dest
                ' source must not be Nothing, since its members and nested objects are read
                ' without a check.
                .AuthNo = source.AuthNo

                ' 1）	User Type
                .UserType = source.UserType

                ' 2）	Address
                .Address = source.Address

                ' 3）	User Name
                .UserName = source.UserName

                ' 4）	Overwrite Password
                .OverWritePassword = source.OverWritePassword

                ' 5）	Password
                .Password = source.Password

                '----------------------------------------------------------------------------
                ' ICカードタイプに関する項目を追加(R3.0でのマージ）
                '
                ' 6) TargetTrackType
                .TargetTrackType = source.TargetTrackType
                ' 7) TrackID
                .TrackID = source.TrackID
                ' 8) TrackName
                .TrackName = source.TrackName
                '----------------------------------------------------------------------------

                With .TotalPrint
                    ' 8）	Total Page Limit
                    .Limit = source.TotalPrint.Limit

                    ' 9）	Total Page Limit ON/OFF
                    .IsLimitOn = source.TotalPrint.IsLimitOn

                End With


                With .BwPrint
                    ' 12）	BW Print Limit ON/OFF
                    .IsLimitOn = source.BwPrint.IsLimitOn

                    ' 10）	Enable BW Printing
                    .IsPrint = source.BwPrint.IsPrint

                    ' 11）	Maximum BW Print
                    .Limit = source.BwPrint.Limit
                End With

                With .ColorPrint
                    ' 15）	Color Print Limit ON/OFF
                    .IsLimitOn = source.ColorPrint.IsLimitOn

                    ' 13）	Enable Color Printing
                    .IsPrint = source.ColorPrint.IsPrint

                    ' 14）	Maximum Color Print
                    .Limit = source.ColorPrint.Limit
                End With

                ' 16）	Enable Color Sending
                .ColorSend.IsSend = source.ColorSend.IsSend


                ' 19）	Functions
                With .FunctionLimit
                    ' 17）	Enable Printing
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint

                    ' 18）	Enable Scanning
                    .IsEnableScan = source.FunctionLimit.IsEnableScan

                    ' 26）	Enable Print Sending
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend

                    ' 20）	Enable Copying
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy

                    ' 21）	Enable Faxing
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                    ' 22）	Enable Storing to Box
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                End With

                ' The five function flags copied just above are replaced here from the string
                ' settings. "All" gives True, "BlackOnly" gives the value of
                ' BulkFunctionConvertBluckOnlyIsTrue, and any other value gives False. For
                ' example, EnableCopy2 = "BlackOnly" with that option off makes IsEnableCopy
                ' False. oAppOption is read only when a value is "BlackOnly". IsEnableBox is not
                ' part of this mapping and keeps its copied value.
                With source.FunctionLimit
                    '機能制限(Unity(List3) -> Classic(List2))
                    If .EnablePrint2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If

                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If

                    If .EnablePrintSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If

                    ElseIf .EnablePrintSend2 = "All" Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If

                    If .EnableCopy2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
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
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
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
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If

                    ElseIf .EnableFaxSend2 = "All" Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If

                    ' These three flags are set to True for every user after the copies above, so
                    ' the source's IsSend value and both IsPrint values do not reach the
                    ' destination.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                End With


                ' All four box-limit fields are copied unchanged, with no mapping between the two
                ' models.
                With .BoxNumberLimit
                    ' 27）	Enable Number of Boxs to register
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    ' 28）	Maximum Size of Box
                    .Limit = source.BoxNumberLimit.Limit
                    ' 29）	Box Limit ON/OFF
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    ' 30）	Box Limit Value
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count of one counter into dest, creating dest when it is
        ''' Nothing. ConvertItem passes Nothing, so each of those calls returns a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter for per-size counters, copying the size
        ''' code and the count; source must not be Nothing, as its members are read without a check.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
