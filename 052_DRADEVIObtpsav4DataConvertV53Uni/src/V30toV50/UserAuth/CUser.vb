' Converts version 3 authenticated user records, with their settings and counters, into version
' 5.0 user records, taking colour choices from an application option. CreateCollection converts
' every source item into a new list, and MoveCollection writes converted items over selected rows
' of an existing list. Both go through ConvertItem, which calls ConvertAuthUserSetting for the
' user setting and ConvertTypeCounter or ConvertSizeCounter for each counter entry. The CAppOption
' instance is passed unchanged down to ConvertAuthUserSetting, where its
' BulkFunctionConvertTrueIsColor flag decides between All and BlackOnly.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter


Namespace V30toV50.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Produces one destination entry per source entry, in order. An empty source gives an
        ''' empty collection, and a Nothing entry is added as Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection

            '移送元なしの場合は移送元要素数0のコレクション返却
            Dim destList As New CUserInfoCollection
            For Each item As v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next item

            Return destList
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' intDestID counts the rows written and is the return value; intAddIndexList collects
            ' the reusable destination indexes, and intAddCount is its length.
            Dim intDestID As Integer = 0
            Dim intAddIndexList() As Integer = Nothing
            Dim intAddCount As Integer = 0

            '移行先の新規追加可能位置に転送情報を格納
            With destList
                ' Scanning only runs when at least one position remains from intStartIndex. With
                ' Count 5, a start index of 4 or less is needed, otherwise nothing is written and
                ' 0 is returned.
                If intStartIndex < .Count Then
                    For i As Integer = intStartIndex To .Count - 1
                        ' Rows flagged Appended or Modified, from the start index onward, become
                        ' targets. For example, Count 4 with start 1 and rows 1 to 3 flagged
                        ' Appended, Deleted and Modified gives targets 1 and 3.
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intAddIndexList(intAddCount)
                                intAddIndexList(intAddCount) = i
                                intAddCount += 1
                        End Select
                    Next  'i

                    '追加情報があれば転送
                    If intAddCount > 0 Then
                        For Each item As v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                            ' Source users flagged Appended, Modified or Deleted are written into
                            ' the targets in source order; users with other flags are skipped
                            ' without consuming a target.
                            Select Case item.EditFlag
                                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    '移行先情報の取得・設定
                                    If intDestID >= intAddCount Then Exit For
                                    ' The existing row object is given as the target, so it is
                                    ' filled in place.
                                    ConvertItem(item, .Item(intAddIndexList(intDestID)), oAppOption)

                                    'インクリメント
                                    intDestID += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intDestID
        End Function

        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo
            ' A Nothing source gives Nothing and leaves any supplied target unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            With dest
                '新規時に転送しないパラメータ
                If source.AuthUserSetting IsNot Nothing Then
                    ' The setting is built as a fresh object and replaces any setting the target
                    ' row had; when the source lacks one, the target keeps its existing setting.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                ' Without a source counter, the target counter is left as it was. With one, a new
                ' counter object is made and each of the five lists is rebuilt from scratch.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim myIndex As Integer = 0

                        .TotalCounterList = New CTypeCounterCollection
                        For myIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(myIndex), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For myIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(myIndex), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For myIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(myIndex), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For myIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(myIndex), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For myIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(myIndex), Nothing))
                        Next
                    End With
                End If

                ' Requires both the source and the target AuthUserSetting to be present at this
                ' point, since this block reads and writes through them without a check.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty refer groups, numbered "1" to "20" as strings, on each call;
                    ' none of them carries data from the source.
                    For intIdx As Integer = 1 To 20
                        Dim myRefer As New CUserReferLicenceGroup
                        myRefer.ReferGroupNo = intIdx.ToString
                        .ReferGroupList.Add(myRefer)
                    Next
                End With

                ' The edit flag is translated by CCommon.GetEditFlag because the enum types
                ' differ, while IsExecuteCounterClear is copied as is.
                .EditFlag = v4.DataConvertV53.UnityToUnity.V30toV50.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the identity, password and track fields and derives SynchronizedTrack from the
        ''' track name. It then copies the function flags, derives their string forms and copies the
        ''' limit blocks. Nested blocks are written into directly and not created here.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting
            If dest Is Nothing Then
                dest = New CAuthUserSetting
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
                ' The test reads the value just copied onto the target: a name such as "Sales"
                ' gives On, while Nothing or an empty string gives Off.
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                With .FunctionLimit
                    ' The boolean flags are copied unchanged next to the derived string fields, so
                    ' the target holds both forms.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    ' An enabled function maps to All when BulkFunctionConvertTrueIsColor is set
                    ' and to BlackOnly otherwise, and a disabled function is always Off. For
                    ' example, print enabled with the option False gives EnablePrint2 =
                    ' "BlackOnly". The same rule repeats for print-send, scan, copy and fax-send.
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
        ''' Copies the counter type and count onto the given target, or onto a new one when it is
        ''' Nothing. Because dest is ByRef, a caller's Nothing variable would also receive the new
        ''' instance.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
