' Converts V3.0 user records, with their authorization settings and usage counters, into the
' V3.2.2 user objects of v4.DataObjectV322. CreateCollection builds a new list, and MoveCollection
' refills chosen items of an existing one. Both run each source item through ConvertItem, which
' hands the nested parts to ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter.
' Each of these four builds a new destination object when given Nothing, and otherwise writes into
' the one passed in. Nothing is kept between calls, so the methods can be called in any order.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V30toV322.Common

Namespace V30toV322.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Builds a new collection with one item per source item, in source order. ConvertItem gets
        ''' Nothing as dest, so every item is a new object, and a Nothing source item adds the
        ''' Nothing that ConvertItem returns for it. A Nothing sourceList makes the For Each throw.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Dim destList As New CUserInfoCollection
            For Each sourceItem As v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Refills existing destination items in place instead of adding new ones. From
        ''' intStartIndex on, the items flagged EDIT_ADD or EDIT_UPDATE are the slots, used in list
        ''' order. Returns how many slots were filled, and 0 when intStartIndex is past Count - 1.
        ''' </summary>
        Public Overloads Shared Function MoveCollection( _
                    ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection _
                    , ByRef destList As CUserInfoCollection _
                    , ByVal intStartIndex As Integer) As Integer
            'Check destList

            Dim intDestList() As Integer = Nothing
            ' intDestList holds the indices of the destination slots found, and intDestListCount
            ' holds their number. The array grows by one element per slot through ReDim Preserve.
            Dim intDestListCount As Integer = 0

            Dim i As Integer = 0
            ' intCurrentIndex points at the next unused slot and also counts the items filled,
            ' which is the value the method returns.
            Dim intCurrentIndex As Integer = 0

            With destList
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Example: with intStartIndex 2 and items 2 to 5 flagged Appended,
                        ' Registered, Modified, Appended, the slots are {2, 4, 5}, and item 3 is
                        ' left alone.
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                'SetImformation

                                ReDim Preserve intDestList(intDestListCount)
                                intDestList(intDestListCount) = i

                                intDestListCount += 1
                        End Select
                    Next

                    ' With no slots, sourceList is never read and 0 is returned.
                    If intDestListCount > 0 Then
                        'Convert data
                        For Each sourceItem As v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                ' Source items with any other flag are skipped and use no slot.
                                ' The move stops once intDestListCount slots are used.
                                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered _
                                        , v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended _
                                        , v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Example: five eligible source items and slots {2, 4, 5} fill
                                    ' items 2, 4 and 5 from the first three and return 3. With
                                    ' only two eligible items, item 5 keeps its old data and 2 is
                                    ' returned.
                                    If intCurrentIndex >= intDestListCount Then Exit For
                                    ' ConvertItem writes into the existing item object, so its
                                    ' return value is not needed here. The item's EditFlag is
                                    ' overwritten with the source item's mapped flag.
                                    ConvertItem(sourceItem, .Item(intDestList(intCurrentIndex)))
                                    intCurrentIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intCurrentIndex
        End Function

        ''' <summary>
        ''' Unlike the helpers below, dest is ByVal here. A new object created for a Nothing dest
        ''' reaches the caller only through the return value.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo _
                        , ByVal dest As CUserInfo) As CUserInfo
            Dim result As CUserInfo = Nothing
            ' A Nothing source returns Nothing and leaves dest unchanged.
            If source Is Nothing Then Return result

            'Check dest
            If dest Is Nothing Then dest = New v4.DataObjectV322.Device.UserAuth.CUserInfo
            Dim i, j As Integer

            With dest
                ' ConvertAuthUserSetting gets Nothing as dest, so dest's previous AuthUserSetting
                ' is replaced by a new one rather than updated.
                If Not source.AuthUserSetting Is Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' The counter block is rebuilt from scratch: a new AuthCounter and five new
                    ' lists, each holding one converted entry per source entry in the same order.
                    ' When source has no AuthCounter, dest keeps the one it had.
                    .AuthCounter = New v4.DataObjectV322.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' TotalSizeCounterList holds size counters, so it goes through
                        ' ConvertSizeCounter, while the four lists above use ConvertTypeCounter.
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If


                ' ConvertAuthUserSetting copies nothing from ReferLicence, so the refer level
                ' switch and value are carried across here, into the setting built above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'BUG #311 Keep consistency from Value HeaderGroup and Data List
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds 20 groups numbered "1" to "20" as strings (j = 7 gives "7"), with only
                    ' ReferGroupNo set. Nothing comes from source, and the groups are appended to
                    ' whatever the list already holds.
                    For j = 1 To 20
                        Dim objReferLicGr As New CUserReferLicenceGroup
                        objReferLicGr.ReferGroupNo = j.ToString
                        .ReferGroupList.Add(objReferLicGr)
                    Next
                End With

                ' The flag is mapped to the V3.2.2 enum by GetEditFlag of the V30toV322 CCommon.
                ' This is the flag MoveCollection tests when it picks slots.
                .EditFlag = v4.DataConvertV322.UnityToUnity.V30toV322.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            result = dest
            Return result
        End Function

        ''' <summary>
        ''' source is read without a Nothing check, so callers must pass a real object, as
        ''' ConvertItem does. dest is ByRef, so a new object created for Nothing is also written
        ''' back to the caller's variable.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _
                                            , ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

            'Check dest
            If dest Is Nothing Then dest = New v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password

                '#546 TrackType bug is returned from ctsmapp
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                ' Values are written into the FunctionLimit, print limit, ColorSend and
                ' BoxNumberLimit objects that dest already holds; none of them is created here.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                End With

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

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, each
                ' from its own source field.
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. source
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
                                        , ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            'Check dest
            If dest Is Nothing Then dest = New v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by SizeCode instead of CounterType.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
                                        , ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            'Check dest
            If dest Is Nothing Then dest = New v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
