' Converts user authentication records from the V34 data objects into the V66 data objects.
' CreateCollection builds a new V66 collection by converting every source item, while
' MoveCollection writes flagged source items into already flagged slots of an existing destination
' list. Both go through ConvertItem, which hands the settings block to ConvertAuthUserSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter. The oAppOption value is passed
' down unchanged so ConvertAuthUserSetting can decide how an enabled V34 function maps to a V66
' color level. All members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4
Imports PluginInterface = DRADEVIO.bt.psa.v2.Plugin

Namespace V34toV66.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Converts every source item in order, whatever its edit flag, always passing Nothing as
        ''' the destination so each V66 item is newly created; an empty source gives an empty
        ''' collection, and a Nothing item makes ConvertItem return Nothing, which is passed to Add
        ''' as is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As PluginInterface.InterfaceDefine.AppOption.CAppOption _
                                               ) As DataObjectV66.Device.UserAuth.CUserInfoCollection

            Dim result As New DataObjectV66.Device.UserAuth.CUserInfoCollection()

            For Each source As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                result.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return result
        End Function

        ''' <summary>
        ''' Overwrites existing destination items in place instead of appending, and returns how
        ''' many source items were written; destList is never reassigned here, only its items are
        ''' changed.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection _
                                             , ByRef destList As DataObjectV66.Device.UserAuth.CUserInfoCollection _
                                             , ByVal intStartIndex As Integer _
                                             , ByVal oAppOption As PluginInterface.InterfaceDefine.AppOption.CAppOption _
                                             ) As Integer
            Dim intLoop As Integer
            Dim intCount As Integer
            ' Grows by one slot per match through ReDim Preserve and holds the destination indexes
            ' that may receive a source item, in list order.
            Dim intIndex() As Integer = Nothing

            Dim ret As Integer = 0


            ' Find an item that change the roll
            intCount = 0
            With destList
                ' A start index past the last item, which includes any start index on an empty
                ' destination, skips all work and returns 0.
                If intStartIndex <= .Count - 1 Then
                    For intLoop = intStartIndex To .Count - 1
                        ' The empty Appended and Modified branches fall through to the recording
                        ' steps below, and any other flag skips the item; e.g. destination flags
                        ' [Appended, Unchanged, Modified] from index 0 give intIndex {0, 2} and
                        ' intCount 2.
                        Select Case .Item(intLoop).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intIndex(intCount)
                        intIndex(intCount) = intLoop
                        intCount += 1
                    Next

                    ' Find a new item that register it as a destination to the source for the next
                    If intCount > 0 Then
                        Dim intCount2 As Integer = 0
                        For Each source As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                            ' A source item qualifies when it is Appended, Modified or Deleted, so
                            ' a Deleted source still fills a slot even though Deleted destination
                            ' items were not collected as slots.
                            Select Case source.EditFlag
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                Case Else
                                    Continue For
                            End Select

                            With destList
                                ' The nth flagged source item overwrites the nth destination slot
                                ' collected above, in list order. Once every slot is filled, the
                                ' remaining items are not moved.
                                If intCount2 >= intCount Then Exit For
                                ' ConvertItem receives the existing destination item, so that
                                ' object is filled in place and the returned reference is not
                                ' needed.
                                ConvertItem(source, .Item(intIndex(intCount2)), oAppOption)
                            End With

                            intCount2 = intCount2 + 1
                        Next
                        ' Counts the writes actually made; e.g. three qualifying source items
                        ' against slots {0, 2} write the first to index 0 and the second to index
                        ' 2, then the loop exits and 2 is returned.
                        ret = intCount2
                    End If
                End If
            End With
            Return ret

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills the given destination, or a new
        ''' one when dest is Nothing, and returns that object so both callers can use it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo _
                                          , ByVal dest As DataObjectV66.Device.UserAuth.CUserInfo _
                                          , ByVal oAppOption As PluginInterface.InterfaceDefine.AppOption.CAppOption _
                                          ) As DataObjectV66.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.CUserInfo()
            End If



            With dest

                If source.AuthUserSetting IsNot Nothing Then
                    ' A Nothing destination is passed, so the settings object on dest is replaced
                    ' by a new one rather than merged with what dest already held.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                If source.UserAuthData IsNot Nothing Then
                    'Copy
                    With .UserAuthData
                        ' Authentication data is copied only when the source method is not
                        ' "BiometricAuth"; for that method the destination's existing UserAuthData
                        ' values stay as they were, and in both cases no new UserAuthData object
                        ' is created.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data comes from the source settings block and lands on the
                            ' settings object that was just rebuilt above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If


                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so the counters of a reused
                    ' destination are not kept.
                    .AuthCounter = New DataObjectV66.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intIndex As Integer = 0

                        ' Each of the five counter lists is rebuilt the same way, one new
                        ' converted entry per source entry, keeping source order; an empty source
                        ' list gives an empty list.
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next


                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If


                ' Only the enable flag and the level are carried across for the refer level.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    'ReferGroupNo 初期値
                    Dim intReferGroupNo As Integer
                    Dim oUserReferLicenceGroup As DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty groups numbered "1" to "20" are added with no values taken from the
                    ' source; they are added to whatever ReferGroupList already holds rather than
                    ' replacing it.
                    For intReferGroupNo = 1 To 20
                        oUserReferLicenceGroup = New DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        oUserReferLicenceGroup.ReferGroupNo = intReferGroupNo.ToString
                        .ReferGroupList.Add(oUserReferLicenceGroup)
                    Next
                End With
                ' The edit flag is translated through the shared helper rather than assigned
                ' directly, since the V34 and V66 flag enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so when the caller passes a Nothing variable the new settings object is
        ''' also assigned back to that variable; nested blocks such as FunctionLimit are filled on
        ''' the sub-objects dest already holds.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting _
                                                     , ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting _
                                                     , ByVal oAppOption As PluginInterface.InterfaceDefine.AppOption.CAppOption _
                                                     ) As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting()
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
                ' SynchronizedTrack is derived from the copied TrackName instead of being read
                ' from the source; e.g. a TrackName of "" or Nothing gives "Off", and any other
                ' name gives "On".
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

                    'V66ファンクション
                    If source.FunctionLimit.IsEnablePrint Then
                        '【V66】ファンクション制限 一括設定 のカラー設定をフィールド別に行う場合
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            ' An enabled V34 print flag becomes "All" when
                            ' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise;
                            ' print send, scan, copy and fax send below follow the same rule, e.g.
                            ' IsEnableCopy True with the option off gives EnableCopy2 "BlackOnly".
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        ' A disabled function maps to "Off" whatever the option says.
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend Then
                        '【V66】ファンクション制限 一括設定 のカラー設定をフィールド別に行う場合
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan Then
                        '【V66】ファンクション制限 一括設定 のカラー設定をフィールド別に行う場合
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy Then
                        '【V66】ファンクション制限 一括設定 のカラー設定をフィールド別に行う場合
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend Then
                        '【V66】ファンクション制限 一括設定 のカラー設定をフィールド別に行う場合
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With


                ' Each limit block below is copied field by field into the matching sub-object of
                ' dest, so dest must already hold those sub-objects.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'Black
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    ' Only the IsSend flag is carried for color sending.
                    .IsSend = source.ColorSend.IsSend
                End With

                'BoxNumberLimit
                With .BoxNumberLimit
                    ' Both pairs of box limit fields are copied as they stand, with no check that
                    ' they agree with each other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue

                End With



            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when Nothing; ConvertItem
        ''' always passes Nothing, so every converted entry there is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter _
                                                 , ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter _
                                                 ) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest

                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into dest, creating it when Nothing; as with type
        ''' counters, ConvertItem always passes Nothing here.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter _
                                                 , ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter _
                                                 ) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
