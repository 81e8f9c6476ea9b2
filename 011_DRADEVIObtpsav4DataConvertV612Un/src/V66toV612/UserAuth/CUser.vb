' Converts V66 user-authentication records into the V612 object model. CreateCollection builds a
' new V612 record for every source user. MoveCollection instead writes converted users into
' existing destination slots that are flagged for update. Both pass each user through ConvertItem,
' which builds the per-user settings through ConvertAuthUserSetting and rebuilds the counter lists
' through ConvertTypeCounter and ConvertSizeCounter, then fills the card data, refer settings and
' edit flag itself. The IsMonochrome flag travels down this chain and only changes how the
' colour-restricted function limits are carried over.
Option Strict On
Option Explicit On
Option Infer On

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V66toV612.UserAuth
    ''' <summary>
    '''     User Converter
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "Collection Convert"
        ''' <summary>
        ''' Passes Nothing as dest, so each source user yields a new V612 record. The result keeps
        ''' the source order and count, and an empty source gives an empty collection. A Nothing
        ''' item in the source becomes a Nothing entry, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
            Dim returnList As New CUserInfoCollection
            For Each itemSource As DataObjectV66.Device.UserAuth.CUserInfo In sourceList
                returnList.Add(ConvertItem(itemSource, Nothing, oAppOption, IsMonochrome))
            Next
            Return returnList
        End Function

        ''' <summary>
        ''' Overwrites destination users in place instead of appending. Destination slots from
        ''' intStartIndex on whose flag is Modified or Deleted are paired, in index order, with
        ''' source users flagged Appended, Registered or Modified, and the return value is the
        ''' number of pairs converted. Example: destination flags Registered, Modified, Deleted,
        ''' Modified with intStartIndex 1 give slots 1, 2 and 3. Source flags Deleted, Appended,
        ''' Modified then fill slot 1 from the second source and slot 2 from the third, leave slot 3
        ''' untouched, and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection,
                                              ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

            ' Indices of destination slots open for reuse; it stays Nothing when no slot
            ' qualifies, which is why the source loop below is guarded by UpdateCount.
            Dim UpdateIndex() As Integer = Nothing
            Dim UpdateCount As Integer = 0
            ' Number of source users written so far; it is both the cursor into UpdateIndex and
            ' the return value.
            Dim ProcCount As Integer = 0
            ' When intStartIndex is past the last index, or destList has no item, nothing is
            ' moved and 0 is returned.
            If intStartIndex <= (destList.Count - 1) Then
                For i As Integer = intStartIndex To (destList.Count - 1)
                    Select Case destList(i).EditFlag
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
                            ' Grows the array by one while keeping the indices already gathered,
                            ' so UpdateIndex(k) holds the k-th reusable slot.
                            ReDim Preserve UpdateIndex(UpdateCount)
                            UpdateIndex(UpdateCount) = i
                            UpdateCount += 1
                    End Select
                Next
                If UpdateCount > 0 Then
                    For Each itemSource As DataObjectV66.Device.UserAuth.CUserInfo In sourceList
                        Select Case itemSource.EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every gathered slot has been filled; further eligible
                                ' source users are dropped and are not counted.
                                If ProcCount >= UpdateCount Then Exit For
                                ' ConvertItem writes into the existing destination object, so the
                                ' change lands in destList without reassigning the slot. That
                                ' slot's EditFlag is replaced by the one derived from the source.
                                ConvertItem(itemSource, destList(UpdateIndex(ProcCount)), oAppOption, IsMonochrome)
                                ProcCount += 1
                        End Select
                    Next
                End If
            End If
            Return ProcCount
        End Function
#End Region

        ''' <summary>
        '''     UserInfo Convert
        ''' </summary>
        ''' <param name="source">Old Data</param>
        ''' <param name="dest">New Data</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfo

            ' A Nothing source gives Nothing without touching dest, so a caller that passes an
            ' existing dest finds it unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            ' Without a dest a new record is built. With one, fields not assigned below keep their
            ' previous values, such as UserAuthData when the source method is not card
            ' authentication and AuthCounter when the source has none.
            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            With dest
                '========================================================================
                ' AuthUserSettingの設定は、古いデータ構造とは全く別物なので、
                ' すべてコピーではなく、変換処理を行う
                '========================================================================
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                '========================================================================
                ' AuthUserSetting.CardAuthData情報はここで移し変える。
                '========================================================================
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only card-authentication data is carried over; for any other method the
                        ' destination's UserAuthData is left as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must come after the AuthUserSetting assignment above, since
                            ' that call builds a new AuthUserSetting without card data and would
                            ' discard anything set earlier.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
#Region "*** UserInfo: AuthCounter ***"
                ' A new counter object replaces any existing one, so counters are never merged;
                ' when the source has no counters, the destination's are kept.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        '----------------------------------
                        ' Counter.TotalCounterList
                        '----------------------------------
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each list is rebuilt element by element with new counter objects,
                        ' keeping source order and count; an empty source list yields an empty
                        ' list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next i

                        '----------------------------------
                        ' Counter.CopyCounterList
                        '----------------------------------
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next i

                        '----------------------------------
                        ' Counter.PrintCounterList
                        '----------------------------------
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next i

                        '----------------------------------
                        ' Counter.ScanFaxCounterList
                        '----------------------------------
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next i

                        '----------------------------------
                        ' Counter.TotalSizeCounterList
                        '----------------------------------
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter instead, so SizeCode
                            ' stays paired with each count.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next i

                    End With
                End If

                '----------------------------------
                ' Condition.ReferLevelSetting
                '----------------------------------
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Refer level is read from the source AuthUserSetting and written into the one
                    ' built above, because ConvertAuthUserSetting does not carry it.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '----------------------------------
                ' Condition.ReferGroupSetting
                '----------------------------------
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim ReferLicenceGroup As CUserReferLicenceGroup
                    ' The source's refer groups are not read. Every converted user gets twenty
                    ' groups numbered "1" through "20" with only ReferGroupNo set, appended to
                    ' whatever the new AuthUserSetting's list already holds.
                    For i As Integer = 1 To 20
                        ReferLicenceGroup = New CUserReferLicenceGroup
                        ReferLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(ReferLicenceGroup)
                    Next
                End With
#End Region
                ' The edit flag is translated through the common helper rather than assigned
                ' directly, because the V66 and V612 flags are different enum types.
                .EditFlag = DataConvertV612.UnityToUnity.V66toV612.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest

        End Function

        ''' <summary>
        '''     AuthUserSetting Convert
        ''' </summary>
        ''' <param name="source">Old Data</param>
        ''' <param name="dest">New Data</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CAuthUserSetting

            ' dest is ByRef, so a caller variable holding Nothing receives the new object as well
            ' as the return value. ConvertItem passes the literal Nothing and uses only the return
            ' value.
            If dest Is Nothing Then
                dest = New CAuthUserSetting
            End If

            With dest
                ' Fields are copied one by one into dest and into the sub-objects dest already
                ' holds. The code therefore relies on dest having TotalPrint, BwPrint, ColorPrint,
                ' ColorSend, FunctionLimit and BoxNumberLimit in place, and on source having the
                ' same.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName

                '=========================================================================
                ' 上書時パスワード設定
                '=========================================================================
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password

                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop

                'Total
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'Black
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'Color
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

                    'Monochrome Comp.
                    If IsMonochrome = False Then
                        ' On colour devices the three colour-restricted limits are copied as they
                        ' are.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On monochrome devices a "BlackOnly" limit is widened to "All" and any
                        ' other value passes through unchanged. For example, EnablePrint2
                        ' "BlackOnly" becomes "All" here but stays "BlackOnly" when IsMonochrome
                        ' is False.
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

                    ' Scan and fax-send limits are copied unchanged regardless of IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                With .BoxNumberLimit
                    ' Both limit pairs are copied, IsLimitOn with Limit and LimitOn with
                    ' LimitValue, so neither pair is derived from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        '''     TypeCounter Convert
        ''' </summary>
        ''' <param name="source">Old Data</param>
        ''' <param name="dest">New Data</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' Same reuse-or-create pattern as ConvertAuthUserSetting, carrying only CounterType
            ' and Count. ConvertItem always passes Nothing, so each call yields a new counter.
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
        '''     SizeCounter Convert
        ''' </summary>
        ''' <param name="source">Old Data</param>
        ''' <param name="dest">New Data</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' Carries SizeCode and Count, so the counter is keyed by paper size rather than by
            ' counter type as in ConvertTypeCounter.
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
