' Converts user authentication records from the V41 data objects to the V5211 ones; each record
' holds account settings, card authentication data and usage counters. CreateCollection converts
' every source entry into a new list. MoveCollection writes Registered or Appended source entries
' into existing destination entries flagged Deleted or Modified. Both go through ConvertItem,
' which fills the account part via ConvertAuthUserSetting and rebuilds the counters with
' ConvertTypeCounter and ConvertSizeCounter. oAppOption is passed down the whole chain but is read
' only in ConvertAuthUserSetting, where it chooses between colour and black-only function limits.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V41tov5211.Common

Namespace V41tov5211.UserAuth
	''' <summary>クラス概要説明</summary>
	Public Class CUser
		''' <summary> CreateCollection</summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection
            ' One converted entry is added per source entry, in source order and whatever its
            ' EditFlag. A Nothing source entry yields a Nothing entry.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary> MoveCollection</summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' Reuses destList entries in place rather than appending, and returns the number
            ' overwritten. Example: destList flags [other, Deleted, Modified] with intStartIndex 0
            ' give slots 1 and 2. A sourceList of [Appended, other, Registered] fills slot 1 from
            ' the first entry and slot 2 from the third, and returns 2. An empty destList, or a
            ' start past the end, returns 0.
            Dim i As Integer
            Dim nIndex As Integer()
            nIndex = Nothing
            Dim nCountUp As Integer = 0
            Dim nCnt As Integer = 0

            With destList
                ' Runs only when intStartIndex is not past the last index. Otherwise 0 is returned
                ' and destList is untouched.
                If intStartIndex <= .Count - 1 Then
                    ' Records, in ascending order, the indices whose entries are flagged Deleted
                    ' or Modified. Only these slots may be overwritten.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                                Exit Select
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                Exit Select
                            Case Else
                                Continue For
                        End Select

                        ' The array grows one element per hit. It stays Nothing when no slot
                        ' qualifies, hence the nCountUp > 0 guard below.
                        ReDim Preserve nIndex(nCountUp)
                        nIndex(nCountUp) = i
                        nCountUp += 1
                    Next

                    If nCountUp > 0 Then
                        ' Once the collected slots are used up, the remaining eligible source
                        ' entries are skipped.
                        For Each item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo In sourceList
                            ' Only Registered or Appended source entries consume a slot. When the
                            ' slots run out, the rest of sourceList is ignored.
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If nCnt >= nCountUp Then Exit For
                                    ' The result is discarded because ConvertItem fills the object
                                    ' already held in destList at that index.
                                    ConvertItem(item, .Item(nIndex(nCnt)), oAppOption)
                                    nCnt += 1
                                    Exit Select
                            End Select
                        Next
                    End If
                End If
            End With

            Return nCnt
        End Function

		''' <summary> ConvertItem</summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves dest unchanged. A Nothing dest gets a
            ' new object; a given dest is updated in place.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' AuthUserSetting is always replaced by a newly built object, even on a reused
                ' dest.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                ' dest's existing UserAuthData object is filled, not replaced. When the method is
                ' not "CardAuth", nothing is copied, so a new dest keeps its defaults and a reused
                ' dest keeps its old card data.
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        '片方がカードの場合のみ通す(AuthNo=0もユーザー認証の場合あるため)
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If
                ' A missing source AuthCounter leaves dest's counter as it was. Otherwise a new
                ' counter replaces it and all five lists are rebuilt from scratch. The source
                ' lists are read without Nothing checks.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim valS As Integer = 0

                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For valS = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(valS), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For valS = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(valS), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For valS = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(valS), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For valS = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(valS), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For valS = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(valS), Nothing))
                        Next
                    End With
                End If

                ' GetEditFlag translates between the separate V41 and V5211 EEditFlag enums.
                .EditFlag = UnityToUnity.V41tov5211.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            ' source, source.FunctionLimit and source.ColorSend are read without Nothing checks,
            ' and dest must already carry its FunctionLimit and ColorSend objects.
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password

                ' The copied TrackName also drives SynchronizedTrack below. Any non-empty name,
                ' e.g. "Sales", gives "On"; Nothing or "" gives "Off".
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID

                ' SynchronizedTrack
                If (Not String.IsNullOrEmpty(.TrackName)) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                With .FunctionLimit
                    ' The boolean flags are copied unchanged. IsEnablePrintSend and
                    ' IsEnableScanToUsb get no string counterpart.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Print, scan, copy and fax each follow one rule. Disabled gives "Off", and
                    ' oAppOption is not read. Enabled gives "All" when
                    ' BulkFunctionConvertTrueIsColor is True and "BlackOnly" otherwise. Example:
                    ' IsEnableCopy True with the option False yields EnableCopy2 "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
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
                ' Only IsSend is carried over into dest's existing ColorSend object.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the type and count of one counter entry. A variable passed as dest that holds
        ''' Nothing receives the new entry through ByRef.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by SizeCode.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
