' Converts user authentication records from the v3.2 data objects into v5.3 ones. CreateCollection
' builds a new destination list from every source item, while MoveCollection overwrites selected
' entries already in a destination list; both hand each item to ConvertItem. ConvertItem rebuilds
' the setting block through ConvertAuthUserSetting, rebuilds the five counter lists through
' ConvertTypeCounter and ConvertSizeCounter, and appends twenty numbered refer-licence groups. The
' CAppOption passed in travels down to ConvertAuthUserSetting, where it decides how enabled
' function flags become the All, BlackOnly or Off values.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V32toV53.UserAuth
    Public Class CUser

#Region "Collection"
        ''' <summary>
        ''' Converts items in source order and passes Nothing as the destination, so ConvertItem
        ''' creates a fresh object for each one. A Nothing source item comes back as Nothing, and
        ''' that value is what gets added.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim retList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            retList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
            For Each item In sourceList
                retList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' Pairs source items with existing destination entries by order, not by key. It first
        ''' collects destination positions from intStartIndex onward whose flag is Modified, then
        ''' walks the source and writes each Modified or Appended source item onto the next
        ''' collected position. Example: destination flags at 2..5 are Registered, Modified,
        ''' Modified, Registered and intStartIndex is 2, so Index becomes {3, 4}. Source flags
        ''' Appended, Registered, Modified, Modified then write positions 3 and 4 from the first and
        ''' third items, the fourth is never used, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            ' Index grows one slot per match through ReDim Preserve and stays Nothing when nothing
            ' matches, which is why the second loop is guarded by IndexCount > 0.
            Dim Index() As Integer = Nothing
            Dim IndexCount As Integer = 0
            Dim Count As Integer = 0

#Region "更新・挿入"
            With destList
                ' Only runs when the start index is at most the last destination index. If it is
                ' beyond the last index, nothing is updated and 0 is returned.
                If (intStartIndex < .Count) Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            ' Registered destination entries are not collected, so they are never
                            ' overwritten.
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve Index(IndexCount)
                                Index(IndexCount) = i
                                IndexCount += 1
                        End Select
                    Next
                    If IndexCount > 0 Then
                        For Each item As bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList

                            ' Stops once every collected slot is filled, which keeps Index(Count)
                            ' from running past the end of the array; any remaining source items
                            ' are ignored.
                            If Count >= IndexCount Then Exit For
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The destination entry is not Nothing, so ConvertItem writes
                                    ' into it in place and its return value can be discarded.
                                    ConvertItem(item, .Item(Index(Count)), oAppOption)
                                    Count += 1
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ConvertItem(item, .Item(Index(Count)), oAppOption)
                                    Count += 1
                            End Select
                        Next
                    End If
                End If
            End With
#End Region
            ' Count is the number of destination entries overwritten: 0 when intStartIndex is past
            ' the end or no slot was found.
            Return Count
        End Function
#End Region


        ''' <summary>
        ''' Fills dest when one is given, or a new object when dest is Nothing, and returns that
        ''' same object; a Nothing source returns Nothing without touching dest. Order matters here:
        ''' the setting block is replaced first, card data and refer settings are then written onto
        ''' that new block, and the edit flag is set last.
        ''' </summary>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            With dest
                If source.AuthUserSetting IsNot Nothing Then
                    ' Passing Nothing makes ConvertAuthUserSetting build a new setting object, so
                    ' whatever setting block dest held before is replaced, not updated.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                '
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' For the BiometricAuth method, the auth number, data, size, card type and
                        ' card auth data are all left as dest already had them.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must come after the setting block is replaced above; if it ran
                            ' earlier, the card data would be lost when the new setting object is
                            ' assigned.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                '
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object is created each time, so existing destination counters
                    ' are discarded and the lists are rebuilt, not merged.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim n As Integer = 0
                        ' Each of the five lists is copied element by element in the same index
                        ' order; an empty source list gives an empty destination list.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(n), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(n), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(n), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(n), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For n = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(n), Nothing))
                        Next
                    End With
                End If

                ' Refer-level values are written onto the setting block converted above, taken
                ' straight from the source setting.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim k As Integer

                'ConvertReferLicence
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referLic As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Adds twenty groups numbered "1" to "20" as strings, carrying only the
                    ' number; no group data comes from the source.
                    For k = 1 To 20
                        referLic = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referLic.ReferGroupNo = k.ToString
                        .ReferGroupList.Add(referLic)
                    Next
                End With

                ' Device.UserAuth.CUserInfo
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V32toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

#Region "メンバー変換"
        ''' <summary>
        ''' Copies identity, track and limit fields, and derives the SynchronizedTrack flag and the
        ''' five colour-aware enable values. dest is ByRef, so when it is Nothing the caller's
        ''' variable also receives the new object; ConvertItem always passes Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' Checked after the copy, so the flag follows the source track name: "On" for any
                ' non-empty name, "Off" for Nothing or an empty string.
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
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Mapping rule for print. Disabled gives "Off". Enabled with
                    ' BulkFunctionConvertTrueIsColor gives "All". Enabled without it gives
                    ' "BlackOnly" only when source.BwPrint.IsPrint is True. Example: enabled,
                    ' option False and BwPrint.IsPrint False leaves EnablePrint2 at whatever value
                    ' dest already held.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            If source.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' Print-send and copy follow the same three-way rule as print, including the
                    ' dependence on source.BwPrint.IsPrint.
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax send ignore BwPrint, so an enabled function always ends as
                    ' "All" or "BlackOnly".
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
                            If source.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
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
                '
                With .TotalPrint
                    ' Limit values and on/off flags in these blocks are copied verbatim, with no
                    ' range checks.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '
                'モノクロ印刷制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'カラー印刷制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ''カラー送信制限
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                'ボックス登録制限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function
#End Region

#Region "TypeCounter変換"
        ''' <summary>
        ''' Copies counter type and count onto dest, creating dest when it is Nothing. The ByRef
        ''' parameter also hands the new object back through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

#Region "SizeCounter変換"
        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of counter
        ''' type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
