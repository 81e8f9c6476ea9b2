' Converts user-authentication records from the V53 data objects into their V72 counterparts.
' CreateCollection builds a new V72 collection with one converted entry per source entry.
' MoveCollection instead writes sources into existing V72 entries whose edit flag is Appended or
' Modified. Both rely on ConvertItem, which rebuilds the destination's authorization settings
' through ConvertAuthUserSetting, copies card data and counters, and adds reference licence
' groups; counter entries go through ConvertTypeCounter and ConvertSizeCounter. The monochrome
' flag is passed down to ConvertAuthUserSetting, where it changes how colour-mode function limits
' are carried over.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V53toV72.UserAuth

    ''' <summary>
    ''' Every member is Shared and the class keeps no fields, so calls share no state beyond the
    ''' objects passed in.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Keeps source order and count: each source entry yields one entry through ConvertItem,
        ''' and a Nothing source entry yields a Nothing entry because ConvertItem returns Nothing
        ''' for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfoCollection
            Dim colReturn As New DataObjectV72.Device.UserAuth.CUserInfoCollection

            For Each oSource As CUserInfo In sourceList
                colReturn.Add(ConvertItem(oSource, Nothing, oAppOption, IsMonochrome))
            Next

            Return colReturn
        End Function

        ''' <summary>
        ''' Writes source users into editable slots of destList at or after intStartIndex and
        ''' returns how many were written. Nothing is written and 0 is returned when intStartIndex
        ''' is beyond the last index of destList.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' Holds the destList indexes that may be overwritten, grown by one element per hit
            ' through ReDim Preserve. It stays Nothing when no slot qualifies, and the
            ' intEditableCount check keeps it from being read in that case.
            Dim intEditableIndex() As Integer = Nothing
            Dim intEditableCount As Integer = 0
            Dim intSourceCount As Integer = 0

            If intStartIndex < destList.Count Then
                ' Only destination entries flagged Appended or Modified become slots. For example,
                ' with 5 entries, start 1 and flags Appended, Registered, Modified, Appended at
                ' indexes 1 to 4, the slots are 1, 3 and 4.
                For intDestCount As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(intDestCount).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intEditableIndex(intEditableCount)
                            intEditableIndex(intEditableCount) = intDestCount
                            intEditableCount += 1
                    End Select
                Next

                If intEditableCount > 0 Then
                    ' Qualifying sources fill the slots in order, so the first qualifying source
                    ' goes to the first slot. Once every slot is filled, the remaining qualifying
                    ' sources are not moved.
                    For Each oSource As CUserInfo In sourceList
                        Select Case oSource.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The check sits inside the qualifying case so that sources with
                                ' other flags are skipped without ending the loop or using up a
                                ' slot. With the three slots above, a fourth qualifying source
                                ' stops the loop and 3 is returned.
                                If intSourceCount >= intEditableCount Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' its return value is not needed, and destList itself is never
                                ' reassigned despite being ByRef.
                                ConvertItem(oSource, destList(intEditableIndex(intSourceCount)), oAppOption, IsMonochrome)
                                intSourceCount += 1
                        End Select
                    Next
                End If
            End If

            Return intSourceCount
        End Function

        Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DataObjectV72.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfo
            ' A Nothing source gives Nothing back even when a destination was passed, and that
            ' destination is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a fresh settings object, so
                ' any settings already on a reused destination are replaced. This must come before
                ' the card data and reference licence steps, because both of them write into
                ' dest.AuthUserSetting.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                '''''''''''''''''''''''''''''''''''''''''
                '基本情報
                '''''''''''''''''''''''''''''''''''''''''
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only card-authenticated users have their auth data copied; for any other
                        ' method the destination's UserAuthData keeps whatever values it already
                        ' had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not copy CardAuthData, so after the
                            ' rebuild only card-auth users carry card data into the new settings.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                '''''''''''''''''''''''''''''''''''''''''
                'カウンタ
                '''''''''''''''''''''''''''''''''''''''''
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one. When the source has no
                    ' counters, a reused destination keeps its old AuthCounter.
                    .AuthCounter = New DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        'Total
                        Dim Idx As Integer = 0
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is converted entry by entry in index order, so a
                        ' source list with 3 entries gives a new list with the same 3 entries in
                        ' the same positions.
                        For Idx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(Idx), Nothing))
                        Next

                        'Copy
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Idx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(Idx), Nothing))
                        Next

                        'Print
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Idx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(Idx), Nothing))
                        Next

                        'Scan Fax
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Idx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(Idx), Nothing))
                        Next

                        'Total Size
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For Idx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(Idx), Nothing))
                        Next
                    End With
                End If

                '''''''''''''''''''''''''''''''''''''''''
                '参照ライセンス
                '''''''''''''''''''''''''''''''''''''''''
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oReferGroup As DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty groups numbered "1" to "20" are appended without reading any group
                    ' data from the source. They go into the settings object created just above,
                    ' so converting the same destination again does not pile up duplicates.
                    For Idx As Integer = 1 To 20
                        oReferGroup = New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oReferGroup.ReferGroupNo = Idx.ToString
                        .ReferGroupList.Add(oReferGroup)
                    Next
                End With

                '''''''''''''''''''''''''''''''''''''''''
                'その他
                '''''''''''''''''''''''''''''''''''''''''
                .EditFlag = DataConvertV72.UnityToUnity.V53toV72.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' The optional dest is reused when given and created when Nothing; because it is ByRef, a
        ''' created object is also handed back through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' Only the IsSend setting of ColorSend is carried over.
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
                    ' On colour devices the three values are copied as they are. On monochrome
                    ' devices a "BlackOnly" value becomes "All" and any other value passes
                    ' through, so a monochrome copy limit of "BlackOnly" ends up as "All".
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

                    ' Scan and fax-send limits are copied the same way whether or not the device
                    ' is monochrome.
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

        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            ' Reuses a destination counter when one is passed, otherwise creates one, and copies
            ' only the counter type and count.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter, copying the size code and count into a reused or
            ' newly created size counter.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
