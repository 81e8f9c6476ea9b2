' Converts user authentication entries from the V71 data objects into V322 ones. ConvertItem
' rebuilds the user's setting block through ConvertAuthUserSetting and copies card data only for
' card authentication. It also re-creates the usage counters and fills reference-level and
' reference-group defaults. CreateCollection builds new items with it, while MoveCollection reuses
' flagged destination slots in order. The application option object is passed unchanged down every
' call chain into ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace V71toV322.UserAuth
    ''' <summary>
    ''' Converts user authentication entries from the V71 data objects to the V322 data objects,
    ''' either into new items or into existing ones.
    ''' </summary>
    Public Class CUser
#Region "Create Function..."

#Region "CreateCollection"
        ''' <summary>
        ''' Produces one new destination entry per source entry in source order; a Nothing source
        ''' entry contributes Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                 ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                 As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim destList As New DataObjectV322.Device.UserAuth.CUserInfoCollection
            For Each sourceItem As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return destList
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' Reuses existing destination entries from intStartIndex on instead of adding new ones,
        ''' and returns the number of entries overwritten; the destination list keeps its size.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                               ByRef destList As DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                               ByVal intStartIndex As Integer, _
                                               ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                               As Integer
            Dim intDestIndex As Integer
            Dim intIndex As Integer()
            Dim intAddCount As Integer = 0
            Dim intMoveCount As Integer = 0

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    For intDestIndex = intStartIndex To .Count - 1
                        ' Only destination slots flagged Registered are collected as targets here.
                        Select Case .Item(intDestIndex).EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The index array grows by one per matching slot and is only read
                                ' when at least one slot was found.
                                ReDim Preserve intIndex(intAddCount)
                                intIndex(intAddCount) = intDestIndex
                                intAddCount += 1
                        End Select
                    Next
                    If intAddCount > 0 Then
                        For Each sourceItem As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                ' Source items qualify when flagged Registered, Appended or
                                ' Modified; others are skipped without consuming a slot.
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Extra qualifying source items beyond the collected slots are
                                    ' ignored.
                                    If intMoveCount >= intAddCount Then Exit For
                                    ' The slot's existing object is rewritten in place, so the
                                    ' returned reference is discarded.
                                    ConvertItem(sourceItem, .Item(intIndex(intMoveCount)), oAppOption)
                                    intMoveCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Example: two Registered slots and three qualifying source items give 2, and the
            ' third source item is not converted.
            Return intMoveCount
        End Function
#End Region

#End Region

#Region "Convert Function..."

#Region "ConvertItem"
        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, or a new item when dest
        ''' is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CUserInfo, _
                                            ByVal dest As DataObjectV322.Device.UserAuth.CUserInfo, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                            As DataObjectV322.Device.UserAuth.CUserInfo
            Dim i As Integer
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV322.Device.UserAuth.CUserInfo
            With dest
                ' The setting block is replaced first because the card data and reference settings
                ' below are written into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                'CUserInfo.UserAuthData()
                If source.UserAuthData IsNot Nothing Then
                    ' The destination's existing UserAuthData object is edited; when the method is
                    ' not "CardAuth" or the card type is neither "Felica" nor "Mifare", it keeps
                    ' whatever it already held.
                    With .UserAuthData
                        '認証方法がカード認証の場合は認証情報の変換処理を行なう
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            'カード種別によって出力先が異なる
                            Select Case source.UserAuthData.CardType
                                ' Card types are matched exactly; any other type leaves the
                                ' authentication data and CardAuthData uncopied.
                                Case "Felica", "Mifare"
                                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                    .AuthNo = source.UserAuthData.AuthNo
                                    .AuthDataSize = source.UserAuthData.AuthDataSize
                                    .AuthData = source.UserAuthData.AuthData
                                    .CardType = source.UserAuthData.CardType
                                    ' The card data lands on the setting created above, so it
                                    ' would be lost if the setting were converted after this line.
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End Select
                        End If
                    End With
                End If
                'CUserInfo.AuthCounter()
                If source.AuthCounter IsNot Nothing Then
                    ' With no source counter the destination keeps its existing counter; otherwise
                    ' a new counter replaces it.
                    .AuthCounter = New DataObjectV322.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        'CUserInfo.AuthCounter.TotalCounterList
                        .TotalCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        'CUserInfo.AuthCounter.CopyCounterList
                        .CopyCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        'CUserInfo.AuthCounter.PrintCounterList
                        .PrintCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        'CUserInfo.AuthCounter.ScanFaxCounterList
                        .ScanFaxCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        'CUserInfo.AuthCounter.TotalSizeCounterList
                        .TotalSizeCounterList = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                '5574_v3.1新規
                '---start---
                '参照権限情報 旧参照レベル機能有効/無効と参照レベル値を設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' ConvertAuthUserSetting does not touch ReferLicence, so the reference-level
                    ' switch and value are copied here onto the setting object it returned.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '参照許可グループNo設定 V231DBをみて設定する項目 ★V231DB内以外はDefault値を設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty groups numbered "1" to "20"; the list is not cleared first, so
                    ' each call adds twenty more entries.
                    For i = 1 To 20
                        Dim setting As New DataObjectV322.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        setting.ReferGroupNo = i.ToString 'V231DB内の数値をそのまま設定
                        .ReferGroupList.Add(setting)
                    Next
                End With
                '----end----

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
#End Region

#Region "ConvertAuthUserSetting"
        ''' <summary>
        ''' Copies the user's identity, password, track link and limit settings, then derives the
        ''' function permissions from the V71 string flags. After that it always enables colour send
        ''' and both print modes.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, _
                                                       ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            With dest
                'Default設定
                .AuthNo = source.AuthNo 'V23DB内以外はDefault値を設定
                .UserType = source.UserType 'V23DB内以外はDefault値を設定

                '-----------------------
                '名称変更 and 方法変更
                '-----------------------
                .Address = source.Address 'V23DB内以外はDefault値を設定
                .UserName = source.UserName
                '[?] V23DB内以外のパラメータは作成時になし [?]
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password

                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                '----------------------
                '制限設定
                '----------------------

                'Total
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'Bw
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' The copied IsPrint values, for black and colour, and the colour IsSend value
                    ' are all later forced to True.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'Color
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'Color送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .FunctionLimit
                    ' These boolean flags are copied first; the print, print-send, copy, scan and
                    ' fax-send flags are then recomputed from the string settings below, while
                    ' box, manual address entry and scan-to-USB keep the copied values.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    '----------↓V230追加--------
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    '----------↑V230追加--------
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    With source.FunctionLimit
                        '機能制限
                        If .EnablePrint2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If

                        If .EnablePrintSend2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = True
                        End If

                        If .EnableCopy2 = "Off" Then
                            dest.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.FunctionLimit.IsEnableCopy = True
                        End If

                        If .EnableScan2 = "Off" Then
                            dest.FunctionLimit.IsEnableScan = False
                        Else
                            dest.FunctionLimit.IsEnableScan = True
                        End If

                        If .EnableFaxSend2 = "Off" Then
                            dest.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = True
                        End If

                        'V310
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True

                    End With
                End With

                ' Box count limits are copied unchanged, both the switch and value pairs.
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
#Region "ConvertTypeCounter"
        ''' <summary>
        ''' Copies counter type and count into dest, creating it when Nothing and returning it
        ''' through the ByRef argument too.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) _
                                                   As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region
#Region "ConvertSizeCounter"
        ''' <summary>
        ''' Copies paper size code and count into dest, creating it when Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) _
                                                   As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

#End Region

    End Class
End Namespace
