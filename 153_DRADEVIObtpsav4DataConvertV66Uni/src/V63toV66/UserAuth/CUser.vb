' Converts V63 user-authentication records into V66 records. CreateCollection builds a new list by
' passing each source user to ConvertItem with no target object. MoveCollection instead converts
' changed source users into existing destination entries that are flagged Modified or Deleted.
' ConvertItem builds one user, handing the settings to ConvertAuthUserSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter. IsMonochrome is passed down to
' ConvertAuthUserSetting, where it changes how three function-limit strings are copied; oAppOption
' is passed along but is not read here.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V63toV66.UserAuth

    Public Class CUser

#Region " Create new CUserInfoCollection ( V63 ==> V66 ) "

        ''' <summary>
        ''' Produces one output entry per source item, in source order. ConvertItem returns Nothing
        ''' for a Nothing source item, so that Nothing is what gets passed to Add for such an item.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As v4.DataObjectV63.Device.UserAuth.CUserInfoCollection, oAppOption As CAppOption, IsMonochrome As Boolean) As CUserInfoCollection

            Dim destList As New CUserInfoCollection

            Dim sourceItem As v4.DataObjectV63.Device.UserAuth.CUserInfo

            For Each sourceItem In sourceList

                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))

            Next

            Return destList

        End Function

#End Region

#Region " Move CUserInfoCollection ( V63 ==> V66 )"

        ''' <summary>
        ''' Returns how many source items were written into destList. Example: destList has 5 items,
        ''' intStartIndex is 2, and items 2 and 4 are Modified or Deleted, so the slots are {2, 4}.
        ''' With three changed source items, the first goes to index 2, the second to index 4, the
        ''' third hits Exit For, and the result is 2. If intStartIndex is past the end, or no slot
        ''' is flagged, the result is 0 and destList is not touched.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As v4.DataObjectV63.Device.UserAuth.CUserInfoCollection, _
                                    ByRef destList As CUserInfoCollection, _
                                    ByVal intStartIndex As Integer, _
                                    oAppOption As CAppOption, _
                                    IsMonochrome As Boolean) As Integer

            Dim i As Integer
            Dim intCount As Integer
            ' Grows by one element through ReDim Preserve for each matching slot, and stays
            ' Nothing when nothing matches. It is only read when intCount > 0.
            Dim intArry() As Integer = Nothing

            intCount = 0
            Dim intDestListIndex As Integer = 0

            Dim sourceItem As v4.DataObjectV63.Device.UserAuth.CUserInfo

            With destList

                '  SourceListで編集したDestList内の項目を検索
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To (.Count - 1)
                        ' Only entries flagged Modified or Deleted count as reusable slots;
                        ' entries with any other flag are skipped and left unchanged.
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve intArry(intCount)
                                intArry(intCount) = i
                                intCount += 1
                        End Select
                    Next
                    If intCount > 0 Then
                        For Each sourceItem In sourceList                      '  変更のみ
                            ' Source items with any other flag are skipped and do not use up a
                            ' destination slot.
                            Select Case sourceItem.EditFlag
                                Case v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Once every slot is filled, the remaining items are not
                                    ' moved.
                                    If intDestListIndex >= intCount Then Exit For
                                    ' The destination object is passed in, so ConvertItem fills
                                    ' that same object in place and the return value can be
                                    ' ignored. The slot keeps its position in destList.
                                    ConvertItem(sourceItem, .Item(intArry(intDestListIndex)), oAppOption, IsMonochrome)
                                    intDestListIndex += 1
                            End Select
                        Next
                    End If
                End If

            End With

            Return intDestListIndex

        End Function

#End Region

#Region " Convert function ( V63 ==> V66 )"

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, creating it when Nothing. On
        ''' a reused dest, AuthUserSetting is always replaced, while AuthCounter is replaced only
        ''' when the source has one. UserAuthData is copied only for card authentication, and
        ''' otherwise the values already on dest remain.
        ''' </summary>
        Public Shared Function ConvertItem(source As v4.DataObjectV63.Device.UserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           oAppOption As CAppOption, _
                                           IsMonochrome As Boolean) As CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            Dim i As Integer
            Dim j As Integer
            Dim refLicGrp As CUserReferLicenceGroup

            With dest

                ' Passing Nothing makes ConvertAuthUserSetting build a fresh settings object. The
                ' later steps that write CardAuthData and ReferLicence into .AuthUserSetting must
                ' therefore run after this line, or their values would be lost.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then
                    ' Works on the UserAuthData object dest already holds; this method does not
                    ' create one.
                    With .UserAuthData
                        ' Copied only when the method string is exactly "CardAuth"; for any other
                        ' value dest's auth data is left as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not copy CardAuthData, so it is copied
                            ' here onto the settings just built.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' A new counter replaces any counter a reused dest had. When the source has no
                    ' counter, dest keeps whatever it already held.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        'CAuthCounterを生成する。
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        'コピー回数リストをコレクションへ追加する。

                        i = 0
                        ' Each list is rebuilt from empty and read by index. Every element is
                        ' copied into a new V66 object, so the result shares no counter objects
                        ' with the source.
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'CSizeCounterコレクションを生成し、CSizeCounterを追加する。
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                'ユーザー利用制限ライセンス参照・レベル設定参照を設定する
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' ConvertAuthUserSetting does not copy ReferLicence, so the level setting is
                    ' carried over here field by field.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends 20 groups numbered "1" through "20" as strings. Source group data is
                    ' not read, so every converted user gets the same twenty entries added to the
                    ' new settings' list.
                    For j = 1 To 20
                        refLicGrp = New CUserReferLicenceGroup
                        refLicGrp.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(refLicGrp)
                    Next
                End With

                ' The V63 and V66 edit flags are separate enum types, so the source flag is passed
                ' through GetEditFlag instead of being assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' ByRef: when dest is Nothing, a new object is created and the caller's variable is set to
        ''' it. Values are written into the nested objects dest already holds (TotalPrint, BwPrint,
        ''' FunctionLimit and so on) rather than into new ones. CardAuthData and ReferLicence are
        ''' not copied here; ConvertItem copies them.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As v4.DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByRef dest As CAuthUserSetting, _
                                               oAppOption As CAppOption, _
                                               IsMonochrome As Boolean) As CAuthUserSetting

            If dest Is Nothing Then
                dest = New CAuthUserSetting
            End If

            With dest

                'CAuthUserSettingプロパティを全て設定する。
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
                .AccountStop = source.AccountStop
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
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    '  IsMonochrome False ：旧カラー複合機用
                    '  IsMonochrome True  ：旧モノクロ複合機用

                    ' IsMonochrome On の場合は、"BlackOnly"の機能制限の設定を”All”とする
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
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
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
                ' All four box-limit fields are copied separately; neither pair is derived from
                ' the other.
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
        ''' CTypeCounter変換処理
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As CTypeCounter) As CTypeCounter

            ' ByRef like ConvertAuthUserSetting: a Nothing dest is replaced by a new counter that
            ' the caller also receives. Only the type and count are copied.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' CSizeCounter変換処理
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As CSizeCounter) As CSizeCounter

            ' Same pattern as ConvertTypeCounter: a Nothing dest is created and returned through
            ' the ByRef argument, then the size code and count are copied.
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
