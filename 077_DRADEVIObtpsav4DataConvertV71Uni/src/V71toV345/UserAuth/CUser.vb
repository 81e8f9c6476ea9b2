' Converts V71 user records into V345 records, either as a fresh collection through
' CreateCollection or by overwriting selected slots of an existing one through MoveCollection.
' Both rely on ConvertItem, which rebuilds the user's settings through ConvertAuthUserSetting and
' copies card authentication data only for a few card types. ConvertItem also copies counters
' through ConvertTypeCounter and ConvertSizeCounter and adds a fixed set of reference groups. The
' application option is passed along on each call down to ConvertAuthUserSetting. Function
' permissions come from the V71 string modes, while print and send permissions are set to allowed.
Imports System.Collections.Generic
Imports System.Linq
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV345.Common

Namespace V71toV345.UserAuth

    ''' <summary>
    ''' Holds only shared conversion functions and keeps no state between calls.
    ''' </summary>
    Public Class CUser
        '-------------------------------------------------------------
        'ユーザー情報コレクションの生成
        '-------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV345.Device.UserAuth.CUserInfoCollection
            ' Each V71 user becomes a new V345 user, in source order. Nothing is passed as dest so
            ' that ConvertItem creates it, and a Nothing entry comes back as Nothing.
            Dim list As New DataObjectV345.Device.UserAuth.CUserInfoCollection

            'Listをコピー
            For Each item As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                list.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return list
        End Function

        '-------------------------------------------------------------
        'ユーザー情報コレクションのコピー
        '-------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV345.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim index As Integer
            Dim cntRow As Integer
            Dim redirect() As Integer = Nothing
            cntRow = 0
            Dim j As Integer = 0
            Dim dest As DataObjectV345.Device.UserAuth.CUserInfoCollection
            ' dest is only a second name for destList. Items are changed in place, and the
            ' collection itself is never replaced.
            dest = destList

            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If (intStartIndex < dest.Count) Then

                '既存データ不一致の場合、list.items.addRangeを使用したいので
                '一致結果データを表す配列を作成する
                For index = intStartIndex To dest.Count - 1
                    ' Collects, from intStartIndex to the end, the indexes whose V345 flag is
                    ' Registered or DELETED. These differ from the slots CTrack.MoveCollection
                    ' uses, which are Appended and Registered.
                    Select Case dest.Item(index).EditFlag
                        '一致結果が一致(N:既存)
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DELETED
                            ReDim Preserve redirect(cntRow)
                            redirect(cntRow) = index
                            cntRow = cntRow + 1
                    End Select
                Next

                If cntRow > 0 Then
                    ' Source rows flagged Registered, Appended or Modified are written by position
                    ' into the collected slots, and other rows are skipped and take no slot. For
                    ' example, with slots 0, 3 and 5 and source flags Modified, Deleted and
                    ' Appended, slots 0 and 3 are filled and slot 5 is left as it was.
                    For Each row As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                        Select Case row.EditFlag
                            ' Each NEW, UPDATED or UNDEFINED source row takes the next collected
                            ' slot in order, until the slots run out.
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                '一致結果を元に戻す
                                If j >= cntRow Then Exit For
                                ' The existing V345 user is filled in place. Its settings object
                                ' is replaced, and its edit flag is set from the source row.
                                ConvertItem(row, dest.Item(redirect(j)), oAppOption)
                                j = j + 1
                        End Select
                    Next
                End If
            End If

            ' Clearing the local alias does not affect destList.
            dest = Nothing
            ' Returns the count of rows written, not an index; this is 2 in the example above.
            Return j
        End Function

        '-------------------------------------------------------------
        'ユーザー情報の設定
        '-------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV345.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV345.Device.UserAuth.CUserInfo
            Dim i, cnt_i As Integer
            Dim userReferLicenceGroup As DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup

            ' A Nothing source returns Nothing without creating or changing dest.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New DataObjectV345.Device.UserAuth.CUserInfo
            End If
            With dest
                ' A new settings object always replaces dest's, because Nothing is passed as its
                ' dest.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    ' dest.UserAuthData is filled without being created, so on the card path the
                    ' V345 user must already hold one. Only card authentication with card type
                    ' "Felica", "Mifare" or "Hid" is copied. Any other card type jumps to
                    ' SKIP_DATA, and a method other than "CardAuth" copies nothing, so dest keeps
                    ' its existing values in both cases.
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            Select Case source.UserAuthData.CardType
                                Case "Felica", "Mifare", "Hid"
                                Case Else
                                    GoTo SKIP_DATA
                            End Select

                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' The card data on the settings is set from the source only on this
                            ' path. For a skipped user it is not copied.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
SKIP_DATA:
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then

                    ' When the source has a counter, a new one with five freshly converted lists
                    ' replaces dest's. When it has none, dest's counter is left as it was. Each
                    ' list keeps the source order, and an empty source list gives an empty one.
                    .AuthCounter = New DataObjectV345.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        .TotalCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next i

                        .CopyCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next i

                        .PrintCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next i


                        .TotalSizeCounterList = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next i

                    End With
                End If

                ' Only the reference level is carried over from the source's licence settings. The
                ' group list below is not taken from the source.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends 20 new groups, numbered "1" to "20", to the group list of the
                    ' settings created above, whatever groups the source user had.
                    For cnt_i = 1 To 20
                        userReferLicenceGroup = New DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        userReferLicenceGroup.ReferGroupNo = cnt_i.ToString()
                        .ReferGroupList.Add(userReferLicenceGroup)
                    Next cnt_i
                End With

                ' The mapped flag replaces the slot's flag. An unmapped V71 flag becomes the zero
                ' value of the V345 enum.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        '-------------------------------------
        '認証ユーザー設定
        '-------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting
            ' Creates dest when it is Nothing, and because dest is ByRef the caller's variable
            ' then holds it. dest's nested objects, such as TotalPrint, FunctionLimit and
            ' BoxNumberLimit, must already exist, and so must the source's.
            If dest Is Nothing Then dest = New DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' Booleans are copied first, and then the five string-mode functions override
                ' them. Box, manual address input and scan to USB keep their copied values.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    '------追加開始------
                    'source.FunctionLimitをポイント
                    With source.FunctionLimit
                        ' Only "Off" disables a function; any other mode, including "BlackOnly" or
                        ' Nothing, enables it. For example, EnableCopy2 "BlackOnly" sets
                        ' IsEnableCopy True.
                        If .EnablePrint2 = "Off" Then dest.FunctionLimit.IsEnablePrint = False Else dest.FunctionLimit.IsEnablePrint = True
                        If .EnablePrintSend2 = "Off" Then dest.FunctionLimit.IsEnablePrintSend = False Else dest.FunctionLimit.IsEnablePrintSend = True
                        If .EnableCopy2 = "Off" Then dest.FunctionLimit.IsEnableCopy = False Else dest.FunctionLimit.IsEnableCopy = True
                        If .EnableScan2 = "Off" Then dest.FunctionLimit.IsEnableScan = False Else dest.FunctionLimit.IsEnableScan = True

                        If .EnableFaxSend2 = "Off" Then dest.FunctionLimit.IsEnableFaxSend = False Else dest.FunctionLimit.IsEnableFaxSend = True

                        ' Color send, color print and black-and-white print are forced True for
                        ' every user, overwriting the values copied above and ignoring the modes.
                        ' CAuthSetting instead derives them from the modes for the public user.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    End With
                    '------追加終了------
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

        '----------------------------------------------------
        '出力数カウンター
        '----------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count, creating dest when it is Nothing. The ByRef
            ' parameter hands the new object back to the caller's variable.
            If dest Is Nothing Then dest = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        '----------------------------------------------------
        '用紙別ページカウント数設定
        '----------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern for a paper size code and its count.
            If dest Is Nothing Then dest = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
