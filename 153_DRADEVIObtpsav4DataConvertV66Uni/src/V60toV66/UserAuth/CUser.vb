' Converts user authentication records from the V60 data objects into the V66 data objects.
' CreateCollection builds a new V66 collection with one freshly converted entry per source item.
' MoveCollection instead overwrites existing destination entries, from a start index on, whose
' edit flag is Deleted or Registered, taking source items with those flags in order. ConvertItem
' does the per-user copy. It builds the auth user setting through ConvertAuthUserSetting and the
' counters through ConvertTypeCounter and ConvertSizeCounter, then fills in card auth data, the
' refer level and twenty numbered refer groups. IsMonochrome is passed down so
' ConvertAuthUserSetting can turn "BlackOnly" permissions into "All".
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter


Namespace V60toV66.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV60.Device.UserAuth.CUserInfoCollection, _
                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
        ' Each source item is converted with a Nothing destination, so every entry is a new V66
        ' object. A Nothing source item makes ConvertItem return Nothing, and that value is passed
        ' straight to Add.
        Dim destList As New v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
        For Each sourceItem As v4.DataObjectV60.Device.UserAuth.CUserInfo In sourceList
            destList.Add(CUser.ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Returns how many destination slots were overwritten. For example, with five destination
    ''' items, start index 1, and flags Registered, other, Deleted, Registered at indices 1 to 4,
    ''' the slots are {1,3,4}. The first three Registered or Deleted source items are then written
    ''' into them, and the call returns 3.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV60.Device.UserAuth.CUserInfoCollection, _
                                 ByRef destList As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                 ByVal intStartIndex As Integer, _
                                 ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
        Dim intLoopCnt As Integer
        Dim intIdxList() As Integer = Nothing
        Dim intIdxCnt As Integer = 0
        Dim intConvCnt As Integer = 0

        With destList
            ' A start index past the last destination item skips all work and returns 0.
            If intStartIndex <= .Count - 1 Then
                For intLoopCnt = intStartIndex To .Count - 1
                    Select Case .Item(intLoopCnt).EditFlag
                        Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The slot array grows by one per match and stays Nothing when nothing
                            ' matches; the check below keeps it from being read in that case.
                            ReDim Preserve intIdxList(intIdxCnt)
                            intIdxList(intIdxCnt) = intLoopCnt
                            intIdxCnt += 1
                        ' Destination entries with any other edit flag are kept as they are and
                        ' never receive source data.
                        Case Else
                            ''nop
                            Continue For
                    End Select
                Next

                ' Source items are matched to slots purely by order of appearance, not by any key.
                If intIdxCnt > 0 Then
                    For Each sourceItem As v4.DataObjectV60.Device.UserAuth.CUserInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Once every collected slot has been filled, the remaining source
                                ' items are ignored. If there are fewer matching source items than
                                ' slots, the extra slots stay untouched and the returned count is
                                ' smaller.
                                If intConvCnt >= intIdxCnt Then Exit For
                                ' The return value is not needed here because ConvertItem writes
                                ' into the destination object it is given when that object is not
                                ' Nothing.
                                ConvertItem(sourceItem, .Item(intIdxList(intConvCnt)), oAppOption, IsMonochrome)
                                intConvCnt += 1
                            Case Else
                                'SKIP
                        End Select
                    Next
                End If
            End If
        End With
        Return intConvCnt
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise returns dest, creating it first when it is
    ''' Nothing. The source's AuthUserSetting and its sub-objects are read without Nothing checks,
    ''' so they must be present.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV60.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV66.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV66.Device.UserAuth.CUserInfo
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New v4.DataObjectV66.Device.UserAuth.CUserInfo
        End If

        With dest
            ' The destination's auth user setting is always replaced by a newly built object, so
            ' anything it held before is discarded.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            If Not source.UserAuthData Is Nothing Then
                ' Card data is written into the destination's existing UserAuthData object, which
                ' must therefore already exist.
                With .UserAuthData

                    ' Only the "CardAuth" method carries its data over; for any other method the
                    ' destination's UserAuthData is left as it was.
                    If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' This must come after the auth user setting is rebuilt above; written
                        ' earlier, it would be lost when that object is replaced.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' When the source has no counters, the destination keeps whatever AuthCounter it
            ' already had.
            If Not source.AuthCounter Is Nothing Then
                Dim Loop1 As Integer
                .AuthCounter = New v4.DataObjectV66.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    ' Total CounterList
                    Loop1 = 0
                    ' Each list is rebuilt from scratch, and every source counter list must be
                    ' non-Nothing. An empty list just gives an empty destination list.
                    .TotalCounterList = New Parameter.CTypeCounterCollection
                    For Loop1 = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' Passing Nothing as the destination makes ConvertTypeCounter allocate a
                        ' new counter for each element.
                        .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(Loop1), Nothing))
                    Next
                    ' Copy CounterList
                    .CopyCounterList = New Parameter.CTypeCounterCollection
                    For Loop1 = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(Loop1), Nothing))
                    Next
                    ' Print CounterList
                    .PrintCounterList = New Parameter.CTypeCounterCollection
                    For Loop1 = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(Loop1), Nothing))
                    Next
                    ' Scan CounterList
                    .ScanFaxCounterList = New Parameter.CTypeCounterCollection
                    For Loop1 = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(Loop1), Nothing))
                    Next

                    ' Total SizeCounterList
                    .TotalSizeCounterList = New Parameter.CSizeCounterCollection
                    For Loop1 = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters are the only size-based list and go through
                        ' ConvertSizeCounter rather than ConvertTypeCounter.
                        .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(Loop1), Nothing))
                    Next
                End With
            End If

            ' [ReferLicence]
            ' [ReferLevelSetting]
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            ' [ReferGroupSetting]
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim Loop2 As Integer
                Dim ReferLicenceGroup As v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup

                ' Appends twenty groups numbered "1" through "20" as strings. Because the auth
                ' user setting was rebuilt above, they land in that new setting's group list.
                For Loop2 = 1 To 20
                    ReferLicenceGroup = New v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ReferLicenceGroup.ReferGroupNo = Loop2.ToString
                    .ReferGroupList.Add(ReferLicenceGroup)
                Next
            End With

            ' The V60 edit flag is mapped to the V66 enum through the shared helper rather than
            ' copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' The destination is passed ByRef: when it is Nothing, a new setting is created and assigned
    ''' back to the caller's variable. Apart from the three colour-dependent permissions, every
    ''' field is copied unchanged. Each source sub-object, such as TotalPrint or FunctionLimit, must
    ''' be non-Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                  ByVal IsMonochrome As Boolean) As v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
        If (dest Is Nothing) Then
            dest = New Parameter.CAuthUserSetting
        End If

        With dest
            '＜認証ユーザ設定 共通＞
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName

            '上書きPW
            .OverWritePassword = source.OverWritePassword
            '新規PW
            .Password = source.Password

            '詳細設定(別ウィンドウで出ます。)
            .TargetTrackType = source.TargetTrackType       '追跡レベル
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID
            .AccountStop = source.AccountStop               'アカウント停止(利用停止)


            '補足:単位 通常は「枚」限定機能のばあい「回」もあるみたい。この単位は情報のみです

            ' 累計印刷枚数=[全機能]必要印刷枚数(機能により印刷枚数のカウント方法が違うので。。。)
            With .TotalPrint
                .Limit = source.TotalPrint.Limit                                                       ' 制限値
                .IsLimitOn = source.TotalPrint.IsLimitOn                                                ' 制限有無
            End With

            ' [B/W印刷]白黒印刷:累計印刷枚数に対する白黒印刷枚数
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn                                                   ' 制限有無
                .IsPrint = source.BwPrint.IsPrint                                                       '印刷許可設定 
                .Limit = source.BwPrint.Limit                                                           ' 制限値
            End With

            ' [Color印刷]カラー印刷:累計印刷枚数に対するカラー印刷枚数
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn                                                ' 制限有無
                .IsPrint = source.ColorPrint.IsPrint                                                    'カラー印刷 
                .Limit = source.ColorPrint.Limit                                                        ' 制限値
            End With

            ' カラー送信可否
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' 機能割合制限の中の各制限
            ' [PDLPrint]DC印刷:PDL印刷機能の印刷回数/枚数
            ' [Fax]Fax:Fax機能の送信回数/枚数
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint                                ' 印刷制限有無
                .IsEnableScan = source.FunctionLimit.IsEnableScan                              ' 送信制限有無
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend                    ' 印刷送信制限有無
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy                              ' コピー制限有無
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend                        ' Fax制限有無
                .IsEnableBox = source.FunctionLimit.IsEnableBox                                ' ボックス制限有無
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput  ' 宛先手動入力
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb                         ' USBメモリ制限有無
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice                       ' 認証デバイス制限有無
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint                      ' モバイルプリント機能制限有無
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead                             ' USBメモリ読込み制限有無
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser                       ' Webブラウザ機能制限有無
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload                       ' ファイルアップロード制限有無
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload                   ' ファイルダウンロード制限有無

                ' v6.6PPで増えたメンバ
                If IsMonochrome = False Then
                    ' カラー
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    ' On colour devices all three permissions are copied as is.
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' MF
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        ' On monochrome devices, a "BlackOnly" copy permission becomes "All"; for
                        ' example, source "BlackOnly" with IsMonochrome True gives "All". Any
                        ' other value is copied unchanged, and the same rule holds for print and
                        ' print-send.
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                ' Scan and fax-send permissions are copied the same way whether or not the device
                ' is monochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            ' [Box登録数]BOX登録数の制限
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
    ''' Copies type and count into dest. When dest is Nothing, a new counter is created and also
    ''' handed back through the ByRef parameter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, _
                                       ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        If (dest Is Nothing) Then
            dest = New Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        ConvertTypeCounter = dest
    End Function

    ''' <summary>
    ''' Copies the size code and count into dest, creating dest when it is Nothing. The result is
    ''' both returned and left in the ByRef parameter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        ConvertSizeCounter = dest
    End Function
End Class
End Namespace
