' Converts V50 authenticated user records into V71 ones, following the same pattern as the track
' converter. CreateCollection builds a new collection item by item through ConvertItem, while
' MoveCollection overwrites selected existing V71 items in place. ConvertItem creates a
' destination when given Nothing, rebuilds the user setting through ConvertAuthUserSetting, copies
' card data and rebuilds the counter lists. It then fills the refer-licence settings and maps the
' edit flag through CCommon.GetEditFlag. oAppOption is passed down to ConvertAuthUserSetting but
' is not read by the code here, and IsMonochrome changes only the colour-use values.
#Region "Imports"
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DataObj50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DataObj69 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth

#End Region

Namespace V50toV71.UserAuth
    ''' <summary>
    ''' Every member is Shared and no state is kept between calls.
    ''' </summary>
    Public Class CUser
#Region "Common"
        ''' <summary>
        ''' Builds a new collection in source order, and an empty source gives an empty result. A
        ''' Nothing source item becomes a Nothing argument to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                dest.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Pairs eligible source items with destination slots. Unlike the track version, the slots
        ''' chosen here are items flagged Modified or Deleted. Example: start 0 over destination
        ''' flags (Modified, Appended, Deleted, Modified) gives slots {0, 2, 3}; two eligible source
        ''' items A and B then overwrite positions 0 and 2, and the method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim modifiedIndexList() As Integer = Nothing
            Dim index As Integer = 0
            Dim modifiedIndex As Integer = 0
            ' This refers to the same collection as destList, so items changed through it are seen
            ' by the caller; the collection itself is never replaced.
            Dim destCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection = destList
            Dim convertIndex As Integer = 0
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destCollection.Count Then
                ' 更新データの有無を検索し、そのインデックスを格納する
                For index = intStartIndex To destCollection.Count - 1
                    ' 更新データ、削除データの場合
                    Select Case destCollection(index).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' The array grows by one slot per matching item and stays Nothing when
                            ' none match, so it is only read when modifiedIndex > 0.
                            ReDim Preserve modifiedIndexList(modifiedIndex)
                            modifiedIndexList(modifiedIndex) = index
                            modifiedIndex += 1
                    End Select
                Next

                ' 更新データがあった場合はデータ更新
                If modifiedIndex > 0 Then
                    ' Only source items flagged Registered or Modified use up a slot, in
                    ' collection order.
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                        Select Case source.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every recorded slot has been filled; any further
                                ' eligible source items are not moved.
                                If convertIndex >= modifiedIndex Then Exit For
                                ' ConvertItem writes into the existing destination object, so its
                                ' return value is not needed.
                                ConvertItem(source, destCollection(modifiedIndexList(convertIndex)), oAppOption, IsMonochrome)
                                convertIndex += 1
                        End Select
                    Next
                End If
            End If
            ' The count of items moved, between 0 and modifiedIndex.
            Return convertIndex
        End Function

        ''' <summary>
        ''' 差分クラスのプロパティをコピー
        ''' </summary>
        ''' <param name="source">入力</param>
        ''' <param name="dest">出力</param>
        ''' <returns>出力結果</returns>
        ''' <remarks>差分は追加/更新/変更不明のため、データがある場合は常に上書き</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo
            End If

            With dest
                ' AuthUserSetting is replaced by a new object on every call. The card data and
                ' refer-licence steps below write into dest.AuthUserSetting, so they must come
                ' after this line or their values would be discarded.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                ' UserAuthData is written only when the source has one and its method is
                ' "CardAuth". For any other method, dest's existing UserAuthData stays as it was.
                ' The fields go into the UserAuthData object that dest already holds.
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' CardAuthData is not copied by ConvertAuthUserSetting, so only
                                ' card-authenticated users receive it, through this line.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If
                ' AuthCounter is replaced only when the source has one, and its five lists are
                ' rebuilt in source order with matching lengths.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim index As Integer = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Passing the literal Nothing to a ByRef parameter goes through a
                            ' temporary, so each call creates a separate counter.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next

                    End With
                End If

                ' ReferLevelSetting
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level is copied here because ConvertAuthUserSetting does not touch
                    ' ReferLicence. The values go into sub-objects of the setting created at the
                    ' top of this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim index As Integer
                    ' Adds twenty groups numbered "1" through "20", each with only ReferGroupNo
                    ' set; none of their values come from the source.
                    For index = 1 To 20
                        Dim list As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        list.ReferGroupNo = index.ToString
                        .ReferGroupList.Add(list)
                    Next index
                End With
                ' The two edit-flag enumerations are separate types, so the value is matched by
                ' name through CCommon.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V50toV71.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
#End Region

#Region "UserAuth"

        ''' <summary>
        ''' source and its FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and
        ''' BoxNumberLimit must be non-Nothing. The matching sub-objects of dest are filled, not
        ''' created. Because dest is ByRef, a new setting made here is also written back to the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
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
                .AccountStop = source.AccountStop

                ' Reads dest's TrackName, so it must follow the copy above. A Nothing or empty
                ' name gives "Off", and any non-empty name gives "On".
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
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' Same rule as for tracks. On monochrome devices, "BlackOnly" for copy, print
                    ' or send becomes "All", and other values are copied; on colour devices all
                    ' three are copied unchanged.
                    If IsMonochrome = False Then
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
                    ' Scan and fax colour values are copied unchanged whatever the device kind.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                With .TotalPrint
                    ' Limits and their switches are copied field by field without any range checks
                    ' or conversion.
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
                ' Both pairs of box-limit fields are copied as they stand.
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
        ''' Behaves like the track converter's version. source must be non-Nothing, and a Nothing
        ''' dest is created and written back ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count. source must be non-Nothing, and a Nothing dest is
        ''' replaced by a new counter that is also returned.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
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
