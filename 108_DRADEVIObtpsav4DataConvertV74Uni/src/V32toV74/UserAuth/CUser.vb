' Converts user authentication records from the V32 data objects to the V74 data objects.
' CreateCollection builds a fresh V74 collection by running ConvertItem on each source record.
' MoveCollection instead overwrites existing V74 records in place, pairing edited source records
' with destination slots flagged Deleted or Modified. ConvertItem copies one record, handing its
' setting block to ConvertAuthUserSetting and its counter lists to ConvertTypeCounter and
' ConvertSizeCounter, each of which creates its destination when given Nothing. The shared
' CAppOption decides how enabled V32 function flags become the V74 colour-aware function values.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V32toV74.UserAuth
    ''' <summary>
    ''' Every member is Shared and works only on the objects passed in, so the class holds no state
    ''' between calls.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Passes Nothing as the destination so ConvertItem creates each V74 record; source order
        ''' is kept, and a Nothing source record is added as a Nothing entry because ConvertItem
        ''' returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
            For Each sourceItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                destList.Add(CUser.ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Returns how many source records were written into destList. Only existing items of
        ''' destList are changed; none is added or removed, so its count stays the same.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' Holds, in ascending order, the destination indexes that may be overwritten; it stays
            ' Nothing until the first match. i counts its entries and j counts the slots already
            ' used.
            Dim arr構成クラスのindex削除() As Integer = Nothing
            Dim i As Integer = 0
            Dim j As Integer = 0
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If (intStartIndex <= .Count - 1) Then
                    '空室の設定を転記
                    For intItem As Integer = intStartIndex To .Count - 1
                        ' Only Deleted and Modified destination items count as reusable slots;
                        ' ReDim Preserve grows the array by one element per match.
                        Select Case .Item(intItem).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve arr構成クラスのindex削除(i)
                                arr構成クラスのindex削除(i) = intItem
                                i += 1
                            Case Else
                        End Select
                    Next


                    ' Skipped when no slot was found, so nothing is overwritten and 0 is returned.
                    If (i > 0) Then

                        For Each sourceItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                            ' Only Appended, Modified or Deleted source records are moved; other
                            ' records are skipped without using a slot. Example: with slots {2, 4}
                            ' and three such source records, items 2 and 4 are filled, the third
                            ' record meets the j >= i check, the loop exits and 2 is returned.
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    'sourceItem => .Item(arr構成クラスのindex削除(j))
                                    If (j >= i) Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' the item keeps its position in the collection.
                                    CUser.ConvertItem(sourceItem, .Item(arr構成クラスのindex削除(j)), oAppOption)
                                    j += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With


            Return j
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, creating it when Nothing,
        ''' and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            If (source Is Nothing) Then Return Nothing
            If (dest Is Nothing) Then dest = New v4.DataObjectV74.Device.UserAuth.CUserInfo

            With dest
                ' A new setting object is built, because Nothing is passed as its destination, and
                ' it replaces whatever setting dest already held.
                If (Not source.AuthUserSetting Is Nothing) Then .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If (Not source.UserAuthData Is Nothing) Then
                    ' Writes into dest's existing UserAuthData object rather than creating a new
                    ' one.
                    With .UserAuthData
                        ' When the method is exactly "BiometricAuth", the destination's auth data
                        ' and card auth data are left untouched; any other method value is copied
                        ' across.
                        If source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                        Else
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Qualified with dest because the enclosing With refers to
                            ' UserAuthData; the card data comes from the source setting block.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If (Not source.AuthCounter Is Nothing) Then
                    ' When the source has counters, a fresh counter object replaces any counters
                    ' dest already had.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intItem As Integer = 0
                        ' Each of the five lists is rebuilt in source order with one converted
                        ' counter per source entry, so an empty source list gives an empty list.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intItem = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(intItem), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intItem = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(intItem), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intItem = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(intItem), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intItem = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intItem), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intItem = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intItem), Nothing))
                        Next
                    End With
                End If
                '.AuthUserSetting.ReferLicence.BaseAuthNo --項目にカウントアップ通知先ユーザーがないため処理なし

                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Copies the refer level switch and its value from the source setting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty groups whose ReferGroupNo runs from "1" to "20" and whose
                    ' other values are not set; they are added after any groups already in the
                    ' list rather than replacing them.
                    For i As System.Int32 = 1 To 20
                        Dim oReferLicenceGroup As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oReferLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(oReferLicenceGroup)
                    Next
                End With


                ' The V32 edit flag is mapped to the V74 enumeration through CCommon.GetEditFlag,
                ' since the two enumerations are separate types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V32toV74.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so when a variable holding Nothing is passed in, that variable also
        ''' receives the new object as well as the return value.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
            If (dest Is Nothing) Then dest = New v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                'v3.3.0 BMCサインイン2段階ログイン Add Start
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                ' Synchronized tracking is derived rather than copied: "On" when a track name was
                ' copied, "Off" when it is Nothing or empty.
                If (String.IsNullOrEmpty(.TrackName) = False) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                'v3.3.0 BMCサインイン2段階ログイン Add End
                With .FunctionLimit
                    ' 旧からIsEnable***までコピー(***2にカラーフラグが無い)
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' 旧から***2までコピー(***2にカラーフラグが無い)
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            ' For print, print send and copy, "BlackOnly" also requires
                            ' source.BwPrint.IsPrint; when that is False, the value stays as dest
                            ' already had it.
                            If source.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            ' Scan and fax send do not check BwPrint, so an enabled flag without
                            ' the colour option becomes "BlackOnly".
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            ' Example: IsEnableCopy True, the colour option False and
                            ' BwPrint.IsPrint False leave EnableCopy2 unchanged.
                            If source.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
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
                ' The limit blocks are copied field by field into dest's existing sub-objects.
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
        ''' Copies counter type and count, creating dest when Nothing; ConvertItem passes Nothing,
        ''' so each list entry it builds is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then dest = New v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern for size counters: size code and count are copied into dest, which is
        ''' created when Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then dest = New v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
