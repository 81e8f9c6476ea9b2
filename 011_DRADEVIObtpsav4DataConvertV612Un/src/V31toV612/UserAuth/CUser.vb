' Converts user-authentication records from the V31 device data model into the V612 model.
' CreateCollection builds a new destination list, while MoveCollection writes source records over
' destination entries already flagged as appended or modified. Both pass each record through
' ConvertItem, which copies one user and calls ConvertAuthUserSetting, ConvertTypeCounter and
' ConvertSizeCounter for the nested settings and counters. The colour permission strings depend on
' the BulkFunctionConvertTrueIsColor option, which each entry point passes down. All members are
' Shared and keep no state between calls.
Imports SrcDevice = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DestDevice = DRADEVIO.bt.psa.v4.DataObjectV612.Device

Namespace V31toV612.UserAuth


    ''' <summary>
    ''' Holds only Shared conversion functions, so callers use it without creating an instance.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' ユーザ情報を設定
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DestDevice.UserAuth.CUserInfoCollection
            ' Starts empty and gains one entry per source item, in source order; an empty
            ' sourceList gives an empty list.
            Dim destList As New DestDevice.UserAuth.CUserInfoCollection
            For Each source As SrcDevice.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem build a fresh V612 user; a Nothing
                ' entry in sourceList comes back as Nothing and is added as such.
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' リストを公開
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        Public Shared Function MoveCollection(ByVal sourceList As SrcDevice.UserAuth.CUserInfoCollection, _
                                        ByRef destList As DestDevice.UserAuth.CUserInfoCollection, _
                                        ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim i As Integer
            ' Holds the destination indexes that may be overwritten, in ascending order; intLength
            ' is its used length and Index is the next slot to fill.
            Dim intArray() As Integer = Nothing
            Dim intLength As Integer = 0
            Dim Index As Integer = 0

            With destList
                ' When intStartIndex is not below Count, no slot is searched, destList is left
                ' as it is and 0 is returned.
                If intStartIndex < .Count Then
                    'リストの位置を取得
                    For i = intStartIndex To .Count - 1
                        ' The Appended and Modified cases have empty bodies, so they leave the
                        ' Select and reach the recording step below, while every other flag skips
                        ' this index.
                        Select Case .Item(i).EditFlag
                            Case DestDevice.Common.CEnumDefine.EEditFlag.Appended
                            Case DestDevice.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ' Grows the array by one element per match, keeping earlier entries, so
                        ' intArray(0 To intLength-1) always lists the matching indexes.
                        ReDim Preserve intArray(intLength)
                        intArray(intLength) = i
                        intLength += 1
                    Next

                    ' With no eligible slot the source list is not read at all and 0 is returned.
                    If intLength > 0 Then
                        For Each source As SrcDevice.UserAuth.CUserInfo In sourceList
                            Select Case source.EditFlag
                                ' Only source items flagged Deleted or Registered are written; any
                                ' other source item is skipped and takes no slot.
                                Case SrcDevice.Common.CEnumDefine.EEditFlag.Deleted, _
                                     SrcDevice.Common.CEnumDefine.EEditFlag.Registered, _
                                     SrcDevice.Common.CEnumDefine.EEditFlag.Registered
                                    ' Stops once every recorded slot is used, so extra eligible
                                    ' source items are dropped and no slot is written twice.
                                    If Index >= intLength Then Exit For
                                    ' The existing destination object is filled in place and the
                                    ' return value is not needed. Example: with intStartIndex 2
                                    ' and items 2 to 4 flagged Appended, something else and
                                    ' Modified, intArray is {2, 4}, and the first two eligible
                                    ' source items go into items 2 and 4.
                                    ConvertItem(source, destList.Item(intArray(Index)), oAppOption)
                                    Index += 1
                            End Select
                        Next

                    End If
                End If
            End With
            ' The count of source items written, between 0 and the number of eligible slots.
            Return Index
        End Function

        ''' <summary>
        ''' 1アイテム変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As SrcDevice.UserAuth.CUserInfo, ByVal dest As DestDevice.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DestDevice.UserAuth.CUserInfo
            ' A Nothing source gives Nothing back and leaves any supplied dest untouched.
            If source Is Nothing Then Return Nothing

            ' When the caller supplies a dest, it is updated in place and returned; otherwise a
            ' new user is built.
            If dest Is Nothing Then
                dest = New DestDevice.UserAuth.CUserInfo()
            End If
            Dim i As Integer
            Dim newUserReferLicenceGroup As DestDevice.UserAuth.Parameter.CUserReferLicenceGroup

            With dest

                If source.AuthUserSetting IsNot Nothing Then
                    ' Replaces the whole AuthUserSetting with a new object instead of updating the
                    ' one already in dest, so values held there before are lost.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Biometric data is not carried over, so the destination keeps whatever
                        ' UserAuthData values it already had. Fields are written into dest's
                        ' existing UserAuthData object; none is created here.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Reads source.AuthUserSetting without a check, so a source with
                            ' UserAuthData is expected to have AuthUserSetting as well.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object is built on every call, so counters already held by
                    ' dest are discarded rather than merged.
                    .AuthCounter = New DestDevice.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter

                        ''認証番号
                        .AuthNo = source.AuthCounter.AuthNo

                        '' ユーザータイプ
                        .UserType = source.AuthCounter.UserType

                        i = 0

                        '' Add 2013/03 V2.5
                        .TotalCounterList = New DestDevice.UserAuth.Parameter.CTypeCounterCollection

                        ' Each list is rebuilt element by element in source order; an empty source
                        ' list leaves an empty destination list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        '' Add 2013/03 V2.5
                        .CopyCounterList = New DestDevice.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        '' Add 2013/03 V2.5
                        .PrintCounterList = New DestDevice.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        '' Add 2013/03 V2.5
                        .ScanFaxCounterList = New DestDevice.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        '' Add 2013/03 V2.5
                        .TotalSizeCounterList = New DestDevice.UserAuth.Parameter.CSizeCounterCollection

                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' Runs whether or not source.AuthUserSetting was set, so both source and dest are
                ' expected to carry an AuthUserSetting with ReferLicence objects by this point.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty groups numbered "1" to "20" as strings, with no values taken
                    ' from the source. They are added to whatever ReferGroupList already holds, so
                    ' the list starts empty only when a new AuthUserSetting was built above.
                    For i = 1 To 20
                        newUserReferLicenceGroup = New DestDevice.UserAuth.Parameter.CUserReferLicenceGroup
                        newUserReferLicenceGroup.ReferGroupNo = i.ToString()

                        .ReferGroupList.Add(newUserReferLicenceGroup)
                    Next
                End With


                ' The V31 flag is mapped through Common.CCommon.GetEditFlag instead of copied,
                ' because the source and destination flags are different enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function


        ''' <summary>
        ''' Copies one user's account, track, function permissions and print limits. dest is ByRef,
        ''' so when it is Nothing the caller's variable also receives the new object; source must
        ''' not be Nothing, since its members are read without a check.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcDevice.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DestDevice.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DestDevice.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DestDevice.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest

                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password

                .TargetTrackType = source.TargetTrackType
                '' Update 2013/03 V2.5
                .TrackID = source.TrackID
                ' SynchronizedTrack is derived, not copied: a TrackName of Nothing or "" gives
                ' "Off", and any other text gives "On".
                .TrackName = source.TrackName

                '' トラック名が設定済ならば同期AするをONとする
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                'Add V2.5
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    ''Add V2.3
                    If source.FunctionLimit.IsEnablePrint = True Then
                        ' oAppOption is read only when a function is enabled, so it must be set
                        ' whenever any of these five flags is True. Example: IsEnableCopy True
                        ' with the option False gives EnableCopy2 "BlackOnly"; IsEnableCopy False
                        ' gives "Off" whatever the option is.
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With


                ' From here the limits are copied field by field into the sub-objects dest already
                ' holds; none of them is created here.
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

                '' V2.5 Add
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' destination keeps whichever pair a reader uses.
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
        ''' Copies the counter type and its count. ConvertItem always passes Nothing for dest, so
        ''' each call there gives a new counter object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DestDevice.UserAuth.Parameter.CTypeCounter) As DestDevice.UserAuth.Parameter.CTypeCounter
            ' Creating the object here also sets the caller's variable, because dest is passed
            ' ByRef.
            If dest Is Nothing Then
                dest = New DestDevice.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                '' カウンタータイプ
                .CounterType = source.CounterType

                '' カウント数
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Works like ConvertTypeCounter but keys the count by paper size code. source must not be
        ''' Nothing, since its fields are read directly.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcDevice.UserAuth.Parameter.CSizeCounter, _
                                                 ByRef dest As DestDevice.UserAuth.Parameter.CSizeCounter) As DestDevice.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DestDevice.UserAuth.Parameter.CSizeCounter
            End If

            With dest

                .SizeCode = source.SizeCode

                '' カウント数
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
