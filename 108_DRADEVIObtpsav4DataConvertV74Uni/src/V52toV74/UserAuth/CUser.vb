' Converts user-authentication records from the V52 data objects to the V74 ones. CreateCollection
' builds a new V74 collection with one converted entry per source entry. MoveCollection instead
' writes converted source entries into existing destination entries flagged Added or Deleted, and
' reports how many it filled. Both go through ConvertItem, which rebuilds the auth settings with
' ConvertAuthUserSetting and each counter list with ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome is passed down unchanged and changes only the copy, print and print-send
' restriction values.
Option Strict Off
Option Explicit On


Namespace V52toV74.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Order is kept, so the n-th source entry becomes the n-th destination entry. Passing
        ''' Nothing as dest makes ConvertItem allocate a new object for each entry.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As _
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten: from 0 up to the number of Added
        ''' or Deleted entries at or after intStartIndex. Existing entries are filled in place, and
        ''' no entries are added to or removed from destList.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As _
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As Integer

            Dim editIndexes() As Integer = Nothing
            Dim editRows As Integer = 0
            Dim moveRows As Integer = 0

            ' A start index past the last entry, which includes any index on an empty destList,
            ' skips all work and returns 0.
            If intStartIndex <= destList.Count - 1 Then
                For index As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(index).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Added, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' The array grows by one slot per match, so editIndexes holds the
                            ' positions of Added or Deleted entries in ascending order. Example:
                            ' start 2, with flags at 2..5 of Added, something else, Deleted,
                            ' Added, gives {2, 4, 5} and editRows 3.
                            ReDim Preserve editIndexes(editRows)
                            editIndexes(editRows) = index
                            editRows += 1
                    End Select
                Next

                If editRows > 0 Then
                    ' The n-th source item flagged NotEdited, Edited or Delete goes into the n-th
                    ' collected slot, and other flags are skipped. Qualifying items beyond the
                    ' last slot are not converted.
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                        Select Case source.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The limit is checked only when a qualifying source entry is
                                ' reached. Example: with editRows 2 and qualifying source entries
                                ' A, B and C, A fills destList(editIndexes(0)), B fills
                                ' destList(editIndexes(1)), and C triggers the exit, so 2 is
                                ' returned.
                                If moveRows >= editRows Then Exit For
                                ' The return value of ConvertItem is ignored because that method
                                ' fills the passed destination object itself. Its AuthUserSetting
                                ' is replaced by a new object, and so is its AuthCounter when the
                                ' source has one.
                                ConvertItem(source, destList(editIndexes(moveRows)), oAppOption, IsMonochrome)
                                moveRows += 1
                        End Select
                    Next
                End If
            End If
            Return moveRows

        End Function

        ''' <summary>
        ''' VO(5.2)からVO(7.4)へ変換する
        ''' </summary>
        ''' <param name="source">変換元VO(5.2)</param>
        ''' <param name="dest">変換先VO(7.4)</param>
        ''' <returns>変換結果のVO(7.4)</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo

            ' A Nothing source gives Nothing without touching dest. Otherwise dest is filled in
            ' place, or created when it is Nothing, and then returned.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a fresh setting, so any
                ' setting already on dest is discarded. The later steps that write into
                ' AuthUserSetting rely on this new object being assigned first.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card data is carried over only when the device method equals the string
                        ' "CardAuth". For any other method, UserAuthData and CardAuthData on dest
                        ' keep their existing or default values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is copied here rather than in ConvertAuthUserSetting,
                            ' so it follows the card-auth condition above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' Without source counters, dest.AuthCounter is left untouched. With them, a new
                ' CAuthCounter replaces it and each list is rebuilt in source order, which
                ' requires all five source lists to be non-Nothing because their Count is read
                ' directly.
                If source.AuthCounter IsNot Nothing Then

                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim index As Integer = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        ' Size counters use their own element converter, while the four
                        ' type-counter lists above all use ConvertTypeCounter.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With

                End If

                ' The refer level is copied onto the AuthUserSetting created at the start of this
                ' method.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    'ReferGroupListは20件固定で返すようにする
                    Dim referUserLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' ReferGroupNo is set to the strings "1" through "20", and no other group
                    ' values come from the source. The entries are appended to whatever the new
                    ' setting's list already holds.
                    For intIndex As Integer = 1 To 20
                        referUserLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referUserLicenceGroup.ReferGroupNo = intIndex.ToString
                        .ReferGroupList.Add(referUserLicenceGroup)
                    Next
                End With
                ' The edit flag is translated by the shared V52toV74 common helper instead of
                ' being copied, since the two versions use separate EEditFlag enum types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V52toV74.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        ''' <summary>
        ''' source must not be Nothing, and neither may any nested part the code reads. dest is
        ''' ByRef, so a caller that passes a Nothing variable receives the newly created setting.
        ''' Fields are copied one to one, except for the three restriction strings below.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                      ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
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

                .ColorSend.IsSend = source.ColorSend.IsSend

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
                    ' On colour devices the three restriction values are copied unchanged. On
                    ' monochrome devices a "BlackOnly" value becomes "All" and any other value is
                    ' copied; for example, EnableCopy2 "BlackOnly" with IsMonochrome True is
                    ' written as "All".
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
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
                    ' Scan and fax-send restrictions are copied unchanged whatever the value of
                    ' IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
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
        ''' dest is ByRef and is created when Nothing, so the caller's variable receives the new
        ''' object. source is read without a Nothing check, and only CounterType and Count are
        ''' copied.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying SizeCode and Count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
