' Converts user authentication records from the V63 data objects to the V74 ones, either into new
' objects or into existing V74 entries. CreateCollection and MoveCollection both hand each record
' to ConvertItem. ConvertItem passes the per-user settings to ConvertAuthUserSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. MoveCollection reuses existing
' destination objects, pairing changed source records with changed destination slots in order.
' IsMonochrome is passed from the collection-level calls down to ConvertAuthUserSetting, where it
' relaxes the "BlackOnly" output limits.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports CUserInfoV63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports CTypeCounterV63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports CommonV63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports CUserInfoV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports CTypeCounterV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports CommonV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V63toV74.UserAuth
    ''' <summary>
    ''' Has only shared functions and no fields, so no state is kept between conversions.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Builds a new V74 collection with one entry per source item, in source order, by calling
        ''' ConvertItem with no destination. A Nothing source item is added as a Nothing entry, so
        ''' the result count always equals the source count.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoV63.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoV74.CUserInfoCollection

            Dim destArray As New CUserInfoV74.CUserInfoCollection
            For Each item As CUserInfoV63.CUserInfo In sourceList
                destArray.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next

            Return destArray

        End Function

        ''' <summary>
        ''' Writes changed source records into existing destination objects and returns how many
        ''' were written. Destination slots from intStartIndex onward flagged Modified or Appended
        ''' are taken in index order. Source items flagged Modified, Appended or Deleted fill them
        ''' one by one until either side runs out. Example: slots 2=Appended, 3=unchanged,
        ''' 4=Modified give indexes {2,4}. Source flags unchanged, Deleted, Modified, Appended then
        ''' write the Deleted item into slot 2 and the Modified item into slot 4, and the method
        ''' returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoV63.CUserInfoCollection, _
            ByRef destList As CUserInfoV74.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim intappendIndex() As Integer = Nothing
            Dim j As Integer = 0
            Dim intCount As Integer = 0

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destList.Count - 1 Then

                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case CommonV74.CEnumDefine.EEditFlag.Modified, CommonV74.CEnumDefine.EEditFlag.Appended
                            ' Grows the index array by one element per match, keeping the earlier
                            ' entries.
                            ReDim Preserve intappendIndex(j)
                            intappendIndex(j) = i
                            j += 1
                    End Select
                Next

                ' With no changed destination slots, the source list is never read and 0 is
                ' returned.
                If j > 0 Then

                    For Each item As CUserInfoV63.CUserInfo In sourceList
                        Select Case item.EditFlag
                            Case CommonV63.CEnumDefine.EEditFlag.Modified, _
                                CommonV63.CEnumDefine.EEditFlag.Appended, _
                                    CommonV63.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every collected slot has been filled; extra changed
                                ' source items are dropped.
                                If intCount >= j Then Exit For
                                ' The slot object is passed as a non-Nothing destination, so
                                ' ConvertItem updates it in place and the return value is not
                                ' needed.
                                ConvertItem(item, destList(intappendIndex(intCount)), oAppOption, IsMonochrome)
                                intCount += 1
                        End Select
                    Next

                End If

            End If

            Return intCount

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, or a new object when dest
        ''' is Nothing, and returns it. The edit flag is mapped through Common.CCommon.GetEditFlag,
        ''' and IsExecuteCounterClear is copied as is.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CUserInfoV63.CUserInfo, _
            ByVal dest As CUserInfoV74.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoV74.CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CUserInfoV74.CUserInfo
            End If

            With dest

                ' Nothing is always passed as the target, so dest gets a freshly built
                ' AuthUserSetting even when an existing dest was supplied. Later steps that write
                ' into AuthUserSetting must therefore run after this line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then

                    With .UserAuthData
                        ' Auth data is copied only for the "CardAuth" method; for any other method
                        ' dest.UserAuthData is left as it was.
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With

                End If

                If source.AuthCounter IsNot Nothing Then

                    ' A new counter object replaces any existing one, so counters from an earlier
                    ' dest are not merged. When the source has no counters, dest keeps whatever
                    ' AuthCounter it had.
                    dest.AuthCounter = New CUserInfoV74.Parameter.CAuthCounter

                    With dest.AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intCount As Integer = 0

                        ' Each counter list is rebuilt from scratch in source order. An empty
                        ' source list gives an empty collection.
                        .TotalCounterList = New CTypeCounterV74.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterV74.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterV74.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterV74.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                        Next

                        ' Size counters use their own collection type and ConvertSizeCounter; the
                        ' four lists above use ConvertTypeCounter.
                        .TotalSizeCounterList = New CTypeCounterV74.CSizeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                        Next

                    End With

                End If

                ' 20150204 Add for AMS Start -->
                With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '閲覧グループ設定用初期セット処理
                With dest.AuthUserSetting.ReferLicence.ReferGroupSetting

                    Dim oUserReferLicenceGroup As CUserInfoV74.Parameter.CUserReferLicenceGroup
                    ' Appends 20 group entries whose ReferGroupNo is the text "1" through "20".
                    ' Only the group number is set on each entry, and no source group data is
                    ' read.
                    For i As Integer = 1 To 20
                        oUserReferLicenceGroup = New CUserInfoV74.Parameter.CUserReferLicenceGroup
                        oUserReferLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(oUserReferLicenceGroup)
                    Next

                End With
                ' 20150204 Add for AMS End -->

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies every setting field by field into dest, creating it when Nothing. Because dest is
        ''' ByRef, a caller passing a Nothing variable receives the new object through that variable
        ''' as well as through the return value.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As CUserInfoV63.Parameter.CAuthUserSetting, _
            ByRef dest As CUserInfoV74.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoV74.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New CUserInfoV74.Parameter.CAuthUserSetting
            End If

            With dest
                ' Nested settings such as TotalPrint and FunctionLimit are written through dest's
                ' existing sub-objects, so these must already exist on the V74 object.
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
                    ' 20150302 Add Start for USBダイレクト印刷
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' 20150302 Add End for USBダイレクト印刷
                    ' 20150302 Add Start for WebBrowser
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    ' 20150302 Add End for WebBrowser
                    ' 20150302 Add Start for CubicGate OEM機能
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' 20150302 Add End for CubicGate OEM機能

                    'AMS AFIでのデバイス出力制限制御対応 20151211 Start
                    If Not IsMonochrome Then
                        ' On colour devices the three output limits are copied unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On monochrome devices a "BlackOnly" limit becomes "All", and any other
                        ' value is copied. Example: EnableCopy2 "BlackOnly" becomes "All", while
                        ' EnablePrint2 "None" stays "None".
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
                        If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    'AMS AFIでのデバイス出力制限制御対応 20151211 End
                    ' 20150302 Add Start for ER-10471
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    ' 20150302 Add End for ER-10471
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' Both limit flag pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied.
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
        ''' Copies the counter type and count into dest, creating it when Nothing. ConvertItem
        ''' always passes Nothing, so each call yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounterV63.CTypeCounter, _
            ByRef dest As CTypeCounterV74.CTypeCounter) As CTypeCounterV74.CTypeCounter

            If dest Is Nothing Then
                dest = New CTypeCounterV74.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but keyed by size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CTypeCounterV63.CSizeCounter, _
           ByRef dest As CTypeCounterV74.CSizeCounter) As CTypeCounterV74.CSizeCounter

            If dest Is Nothing Then
                dest = New CTypeCounterV74.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class
End Namespace
