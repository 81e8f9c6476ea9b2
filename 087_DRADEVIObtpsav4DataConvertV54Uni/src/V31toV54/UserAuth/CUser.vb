' Converts user-authentication records from the V31 data objects into V54 data objects.
' CreateCollection builds a new V54 collection from every source item, while MoveCollection
' overwrites existing V54 entries in place, pairing appended or modified source items with
' appended or modified destination entries in order. Both rely on ConvertItem, which passes the
' user setting to ConvertAuthUserSetting and each counter to ConvertTypeCounter or
' ConvertSizeCounter. The BulkFunctionConvertTrueIsColor flag of the application option decides
' how each boolean function permission becomes an "All", "BlackOnly" or "Off" string.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV54.Common

Namespace V31toV54.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption) As v4.DataObjectV54.Device.UserAuth.CUserInfoCollection
        Dim result As New v4.DataObjectV54.Device.UserAuth.CUserInfoCollection
        For Each item As CUserInfo In sourceList
            ' Nothing is passed as the destination, so ConvertItem allocates a fresh V54 object
            ' for each item; a Nothing source item yields Nothing, and that is what gets added.
            result.Add(ConvertItem(item, Nothing, oAppOption))
        Next

        Return result
    End Function
    ''' <summary>
    ''' Returns how many source items were written into destList. Example: if the entries from
    ''' intStartIndex onward are flagged Appended, Unchanged, Modified, the collected positions are
    ''' the first and third, and with three flagged source items only the first two are converted,
    ''' so the result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
      ByRef destList As v4.DataObjectV54.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

        Dim i As Integer
        Dim intCount As Integer
        ' Holds the destList positions that may be overwritten, grown one slot at a time with
        ' ReDim Preserve; it stays Nothing when no entry qualifies.
        Dim intIndex As Integer()
        Dim intTargetIndex As Integer

        intIndex = Nothing
        intCount = 0
        intTargetIndex = 0

        With destList
            ' Nothing is converted unless intStartIndex is at or below the last index of destList.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    ' Only destination entries flagged Appended or Modified are eligible targets;
                    ' all other entries keep their current contents.
                    Select Case .Item(i).EditFlag
                        Case EEditFlag.Appended, EEditFlag.Modified
                            ReDim Preserve intIndex(intCount)
                            intIndex(intCount) = i
                            intCount = intCount + 1
                        Case Else
                    End Select
                Next

                ' Skipped when no slot was collected, so intIndex is never indexed while it is
                ' still Nothing.
                If intCount > 0 Then
                    For Each SourceItem As CUserInfo In sourceList
                        ' The source flags are compared against the V31 enum, whereas destList
                        ' uses the V54 enum; source items with other flags are skipped and use up
                        ' no slot.
                        Select Case SourceItem.EditFlag
                            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot has been filled, leaving any
                                ' further flagged source items unconverted.
                                If intTargetIndex >= intCount Then Exit For
                                ' The existing destination object is changed in place, which is
                                ' why the return value of ConvertItem can be ignored here.
                                ConvertItem(SourceItem, .Item(intIndex(intTargetIndex)), oAppOption)
                                intTargetIndex = intTargetIndex + 1
                        End Select
                    Next
                End If
            End If
        End With

        ' At most intCount, and 0 when intStartIndex lies past the end of destList or nothing
        ' matched.
        Return intTargetIndex
    End Function

    ''' <summary>
    ''' Fills dest when one is given and otherwise allocates one, then returns it; a Nothing source
    ''' returns Nothing without touching dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As CUserInfo, _
                                       ByVal dest As v4.DataObjectV54.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As v4.DataObjectV54.Device.UserAuth.CUserInfo

        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New v4.DataObjectV54.Device.UserAuth.CUserInfo
        End If
        With dest

            If source.AuthUserSetting IsNot Nothing Then
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting, so whatever
                ' AuthUserSetting a reused dest had is replaced.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If

            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Authentication data for the "BiometricAuth" method is not copied, so dest
                    ' keeps whatever UserAuthData values it already held in that case.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Card authentication data is carried over only in the same non-biometric
                        ' branch as the other authentication fields.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If source.AuthCounter IsNot Nothing Then
                ' AuthCounter is always replaced by a new object, so counters on a reused dest
                ' never merge with the source counters.
                .AuthCounter = New v4.DataObjectV54.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim idx As Integer = 0

                    ' Each counter list is rebuilt from scratch with one converted counter per
                    ' source entry, in the same order.
                    .TotalCounterList = New v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(idx), Nothing))
                    Next

                    .CopyCounterList = New v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(idx), Nothing))
                    Next

                    .PrintCounterList = New v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(idx), Nothing))
                    Next

                    .ScanFaxCounterList = New v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idx), Nothing))
                    Next

                    .TotalSizeCounterList = New v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                    For idx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idx), Nothing))
                    Next
                End With
            End If

            ' Refer level values are copied onto the AuthUserSetting that was assigned above.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim iGroup As Integer
                ' Appends twenty group entries with ReferGroupNo "1" through "20" as strings; no
                ' group data is taken from the source.
                For iGroup = 1 To 20
                    Dim added As New v4.DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    added.ReferGroupNo = iGroup.ToString()
                    .ReferGroupList.Add(added)
                Next
            End With

            ' CCommon.GetEditFlag maps the V31 edit flag onto its V54 counterpart, which later
            ' lets MoveCollection select the entry.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    'ユーザー情報と機能制限情報で重複する箇所が存在するため
    '共通変換処理利用は廃止する
    Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, _
                                                 ByRef dest As v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so a setting created here is also written back to the caller's variable.
        If dest Is Nothing Then
            dest = New v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting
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
            ' SynchronizedTrack is derived rather than copied: "On" when TrackName has text, "Off"
            ' when it is Nothing or empty.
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
                ' IsEnableBox has no string counterpart below; only the other five permissions get
                ' a derived value.
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                ' Each permission maps the same way: False gives "Off", and True gives "All" when
                ' BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly". Example:
                ' IsEnablePrint True with the option False yields EnablePrint2 "BlackOnly".
                If source.FunctionLimit.IsEnablePrint Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If
                ' Same mapping as for printing, applied to the print-send permission.
                If source.FunctionLimit.IsEnablePrintSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If
                ' Same mapping, applied to scanning.
                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If
                ' Same mapping, applied to copying.
                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If
                ' Same mapping, applied to fax sending.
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

            ' The limit groups below are copied field by field into the nested objects already
            ' held by dest, without creating new ones.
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

            ' Only the send permission is carried over for color sending.
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' Both pairs of box limit fields, IsLimitOn with Limit and LimitOn with LimitValue,
            ' are copied unchanged.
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
    ''' Copies the counter type and count; dest is ByRef, so an object created here is also handed
    ''' back through the argument.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
                                              ByRef dest As v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Copies the paper size code and count, creating dest when it is Nothing, in the same way as
    ''' ConvertTypeCounter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
                                              ByRef dest As v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
