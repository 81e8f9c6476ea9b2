' Converts user authentication records from the V34 data objects into the V69 data objects.
' CreateCollection builds a new V69 collection with one converted entry per source entry.
' MoveCollection instead writes converted source entries into existing Registered slots of a V69
' collection, from a start index onward. Both go through ConvertItem, which fills one V69 user and
' hands the settings to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The CAppOption is read only in ConvertAuthUserSetting, where
' BulkFunctionConvertTrueIsColor decides whether an enabled function becomes "All" or "BlackOnly".
Namespace V34toV69.UserAuth
    ''' <summary>
    ''' Every member is Shared and the class holds no fields, so its methods need no setup and can
    ''' be called in any order.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Returns a new V69 collection in the same order as sourceList, one converted user per
        ''' source entry; an empty sourceList gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
         ) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfoCollection

            Dim oDestList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfoCollection

            For Each Item As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh V69 user, and a Nothing
                ' source entry adds Nothing rather than being skipped.
                oDestList.Add(ConvertItem(Item, Nothing, oAppOption))
            Next
            Return oDestList

        End Function

        ''' <summary>
        ''' Overwrites existing destList entries in place rather than adding any, and returns how
        ''' many source entries were converted into them.
        ''' </summary>
        Public Shared Function MoveCollection( _
           ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, _
           ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfoCollection, _
           ByVal intStartIndex As Integer, _
           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
          ) As Integer

            Dim intWork As Integer

            Dim intAddCount As Integer
            ' Holds the destList indices that may receive a converted source entry, in ascending
            ' order; it stays Nothing when no slot qualifies.
            Dim aryAdd() As Integer = Nothing
            intAddCount = 0

            Dim intIndex As Integer = 0
            With destList

                ' Nothing is moved unless intStartIndex lies at or before the last index of destList.
                If intStartIndex <= .Count - 1 Then
                    ' Example: with five entries, intStartIndex 2 and only entries 2 and 4 flagged
                    ' Registered, aryAdd ends as {2, 4} and intAddCount as 2.
                    For intWork = intStartIndex To .Count - 1 Step 1
                        Select Case (.Item(intWork).EditFlag)
                            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered _
                               , DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The array grows by one element per qualifying slot, so its
                                ' length always equals intAddCount after the increment.
                                ReDim Preserve aryAdd(intAddCount)
                                aryAdd(intAddCount) = intWork
                                intAddCount = intAddCount + 1
                        End Select
                    Next
                    ' Without a qualifying slot the source list is never read and the method
                    ' returns 0.
                    If intAddCount > 0 Then
                        For Each Item As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                            ' Stops once every collected slot has been filled, so surplus matching
                            ' source entries are dropped; in the example, a third matching entry
                            ' ends the loop.
                            If intIndex >= intAddCount Then Exit For
                            Select Case Item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Source entries whose flag is neither Registered nor Appended
                                    ' are skipped and take no slot, so the nth matching source
                                    ' entry fills the nth collected index.
                                    ConvertItem(Item, .Item(aryAdd(intIndex)), oAppOption)
                                    intIndex = intIndex + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' intIndex counts the filled slots, never more than intAddCount; it stays 0 when
            ' intStartIndex is past the last index.
            Return intIndex

        End Function

        ''' <summary>
        ''' Fills dest, or a new V69 user when dest is Nothing, from one V34 user and returns it; a
        ''' Nothing source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfo
            End If

            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' A fresh setting object is built and assigned, replacing whatever
                    ' AuthUserSetting dest held before.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Biometric authentication data is not carried over: for that method the
                        ' destination UserAuthData fields keep their prior values and CardAuthData
                        ' is not copied either.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData moves from the V34 setting into the V69 setting built
                            ' above, and only in this non-biometric branch.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' The counter object is always new, so counters already on dest are discarded
                    ' rather than merged.
                    dest.AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthCounter
                    With dest.AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intIndex As Integer = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five lists is rebuilt with freshly converted entries in
                        ' source order; an empty source list gives an empty destination list.
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If

                ' Only the refer level is copied from the source licence; the group settings below
                ' are generated rather than converted.
                With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty group entries numbered "1" to "20" as strings, without
                    ' clearing what ReferGroupList already holds.
                    For intCounter As Integer = 1 To 20 Step 1
                        Dim ReferLicence As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ReferLicence.ReferGroupNo = intCounter.ToString
                        .ReferGroupList.Add(ReferLicence)
                    Next
                End With

                ' The edit flag is translated between the two enum types by CCommon.GetEditFlag
                ' instead of being assigned directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V34toV69.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the V34 user settings into dest, creating it when Nothing; being ByRef, the
        ''' caller's variable then refers to the new object.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting


            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' The track is marked synchronized only when a track name exists: "Sales" gives
                ' "On", while an empty or Nothing name gives "Off".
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
                    ' Each of the five functions with a "2" setting maps its Boolean to a string:
                    ' False gives "Off", True gives "All" when BulkFunctionConvertTrueIsColor is
                    ' set, otherwise "BlackOnly"; Box, manual address input and scan to USB have
                    ' no such setting and are copied only as Booleans.
                    If source.FunctionLimit.IsEnablePrint = True Then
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

                ' The limit groups below are copied field by field with no translation of values.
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

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' destination keeps every value the source had.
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
        ''' Copies counter type and count into dest, creating it when Nothing; ConvertItem always
        ''' passes Nothing, so each call yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter,
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
        ) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Works like ConvertTypeCounter but carries the paper size code instead of the counter
        ''' type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter,
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
        ) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
