' Converts V5.0 user-authentication records into the V5.3 object model. CreateCollection builds a
' new V5.3 list with one converted user per source entry. MoveCollection instead overwrites
' selected entries already in a V5.3 list, in place. Both send each user through ConvertItem,
' which uses ConvertAuthUserSetting for the settings block and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry. IsMonochrome is passed down only to change how three
' colour-mode limits are copied; oAppOption is passed along but never read here, and the class
' keeps no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV53.UserAuth

    '----------------------------------------------------------------------
    ' <summary>ユーザー情報クラス群</summary>
    ' <methodlist>
    '  <method>Public Shared Function CreateCollection</method>
    '  <method>Public Shared Function MoveCollection</method>
    '  <method>Public Shared Function ConvertItem</method>
    '  <method>Public Shared Function ConvertAuthUserSetting</method>
    '  <method>Public Shared Function ConvertTypeCounter</method>
    '  <method>Public Shared Function ConvertSizeCounter</method>
    ' </methodlist>
    '----------------------------------------------------------------------
    Public Class CUser

        '---------------------------------------------------------------------
        ' <summary>
        ' V5.0 から V5.3 への変換 : ユーザー情報の生成
        ' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CUserInfoCollection

            ' The result keeps source order, one entry per source item; a Nothing item in
            ' sourceList becomes a Nothing entry, because ConvertItem returns Nothing for it.
            Dim ret As DataObjectV53.Device.UserAuth.CUserInfoCollection
            ret = New DataObjectV53.Device.UserAuth.CUserInfoCollection()

            For Each info As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V5.3 user for each
                ' entry.
                ret.Add(ConvertItem(info, Nothing, oAppOption, IsMonochrome))
            Next

            Return ret

        End Function

        '-------------------------------------------------
        ' V5.0 から V5.3 版へ移行
        ' ターゲット リストへソース コレクションを移動
        '-------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean _
                                              ) As Integer

            ' i walks destList, j counts the source items written and is the return value, idx
            ' collects the destList indexes that may be overwritten, and updIdx is the current
            ' length of idx.
            Dim i As Integer, j As Integer
            Dim idx() As Integer = Nothing
            Dim updIdx As Integer = 0

            j = 0
            With (destList)
                ' Nothing is converted and 0 is returned when intStartIndex is beyond the last
                ' index of destList. For example, with Count 5, a start of 5 skips the whole
                ' step.
                If intStartIndex <= .Count - 1 Then
                    ' Collects, in ascending order, the indexes from intStartIndex onward whose
                    ' EditFlag is Appended or Registered. For example, with intStartIndex 1 and
                    ' only items 2 and 4 carrying those flags, idx becomes {2, 4} and updIdx 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' idx starts as Nothing, so the first ReDim creates a one-element
                                ' array; each later hit grows it by one and Preserve keeps the
                                ' indexes already stored.
                                ReDim Preserve idx(updIdx)
                                idx(updIdx) = i
                                updIdx += 1
                        End Select
                    Next
                    ' With no eligible slot the source list is never read and 0 is returned.
                    If updIdx > 0 Then
                        For Each info As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                            Select Case info.EditFlag
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The j-th source item with flag Active, Add or Update is
                                    ' written over the j-th collected slot, in order. Source items
                                    ' with any other flag are skipped and use no slot. Such source
                                    ' items beyond the last slot are not written.
                                    If j >= updIdx Then Exit For
                                    ' The existing destination object is changed in place, so the
                                    ' returned reference is not needed. Its AuthUserSetting is
                                    ' always replaced by a new object, and its AuthCounter is
                                    ' replaced whenever the source has one; neither is merged with
                                    ' old values.
                                    ConvertItem(info, .Item(idx(j)), oAppOption, IsMonochrome)
                                    j += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The count written is bounded both by updIdx and by the number of source items with
            ' one of the three accepted flags.
            Return j

        End Function

        '-------------------------------------------------
        ' V5.3 版でのクラス構成へ変換
        '-------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CUserInfo

            Dim i As Integer, referID As Integer

            ' A Nothing source leaves dest untouched and yields Nothing.
            If (source Is Nothing) Then Return Nothing
            ' When the caller supplies dest, as MoveCollection does, that same object is filled
            ' and returned; otherwise a new one is made.
            If (dest Is Nothing) Then dest = New DataObjectV53.Device.UserAuth.CUserInfo()

            With (dest)

                ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, which
                ' replaces any settings dest already had; the card data and refer-licence steps
                ' below write into this new object, so they must run after this line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If Not (source.UserAuthData Is Nothing) Then
                    With (.UserAuthData)
                        ' The string comparison is exact and case-sensitive; for any other method
                        ' dest's UserAuthData is left as it was, and the source card data is not
                        ' copied to the settings either.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no counter, dest keeps whatever AuthCounter it had.
                If Not (source.AuthCounter Is Nothing) Then
                    .AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter()
                    With (.AuthCounter)
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        ' Each counter list is rebuilt from scratch and filled one-to-one in
                        ' source order, so an empty source list gives an empty list. Each source
                        ' list is read without a Nothing check.
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        ' Size counters go through ConvertSizeCounter; the four lists above use
                        ' ConvertTypeCounter.
                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With

                End If

                '前の処理でユーザ情報の値が入ってしまうため値を初期化　「00005789」のfix *合わせて、コピーでも値が入ってしまうのを戻す

                With (.AuthUserSetting.ReferLicence.ReferLevelSetting)
                    ' ConvertAuthUserSetting does not touch ReferLicence, so the level setting is
                    ' taken from the source only here.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With (.AuthUserSetting.ReferLicence.ReferGroupSetting)
                    ' Adds twenty groups numbered "1" to "20" with default settings.
                    For referID = 1 To 20
                        Dim g As DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup = New DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        ' The group number is the plain string of the loop counter, so referID 7
                        ' gives "7" with no padding. The groups are appended to the list on the
                        ' settings object created above, and no group values are read from the
                        ' source.
                        g.ReferGroupNo = referID.ToString()
                        .ReferGroupList.Add(g)
                    Next

                End With

                ' The V5.0 edit flag is mapped to its V5.3 counterpart by the shared helper rather
                ' than copied as a number.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is carried over as is.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        '-------------------------------------------------
        ' V5.3 版でのクラス構成へ変換
        '-------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so when it is Nothing the caller's variable also receives the new
            ' object; ConvertItem passes a literal Nothing and uses only the return value.
            If (dest Is Nothing) Then dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting()

            With (dest)
                ' source is read without a Nothing check, and so are its FunctionLimit and limit
                ' sub-objects.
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
                ' The flag follows the copied TrackName: "Sales" gives "On", while Nothing or ""
                ' gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                With (.FunctionLimit)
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
                    ' On a colour device the three values are copied verbatim. On a monochrome
                    ' device only the value "BlackOnly" is replaced with "All", and any other
                    ' value is copied. For example, EnablePrint2 "BlackOnly" becomes "All" on a
                    ' monochrome device but stays "BlackOnly" on a colour one.
                    If Not (IsMonochrome) Then
                        ' カラー機の場合は値をそのまま入れる
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        '00005784のfix
                        ' モノクロ機の場合は強制的にAllに変更する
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
                    ' Scan and fax-send limits are copied the same way on both device types.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' The remaining blocks are copied field by field into the sub-objects dest already
                ' holds, so those sub-objects must exist on dest.
                With (.TotalPrint)
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With (.BwPrint)
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                With (.ColorPrint)
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' Only IsSend is carried over for colour sending.
                With (.ColorSend)
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied.
                With (.BoxNumberLimit)
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With
            Return dest
        End Function

        '-------------------------------------------------
        ' V5.3 版でのクラス構成へ変換
        '-------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and its count; dest is ByRef, so a Nothing argument is
            ' replaced by the new object for the caller too.
            If (dest Is Nothing) Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()
            With (dest)
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function

        '-------------------------------------------------
        ' V5.3 版でのクラス構成へ変換
        '-------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            ' Copies the size code and its count in the same way; the source must not be Nothing.
            If (dest Is Nothing) Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter()
            With (dest)
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function

    End Class

End Namespace
