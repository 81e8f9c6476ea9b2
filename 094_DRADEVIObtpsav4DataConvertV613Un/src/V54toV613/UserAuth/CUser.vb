' Turns V54 user-authentication entries into V613 user objects. It either builds a new collection
' or overwrites edited destination entries in place. Both collection paths go through ConvertItem.
' ConvertItem first builds the settings with ConvertAuthUserSetting, then copies card data,
' counters and refer-level values, and finally adds refer groups. oAppOption and IsMonochrome are
' passed down unchanged to ConvertAuthUserSetting. The card-data and refer-licence steps write
' into the settings object that call returns, so they must come after it.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine

Namespace V54toV613.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Builds a new collection with one converted entry per source entry, in source order.
        ''' Every entry is freshly created because ConvertItem gets Nothing as its destination. A
        ''' Nothing source entry adds a Nothing element.
        ''' </summary>
        Public Shared Function CreateCollection( _
                                         sourceList As DataObjectV54.Device.UserAuth.CUserInfoCollection, _
                                         oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.CUserInfoCollection
            Dim ret As New DataObjectV613.Device.UserAuth.CUserInfoCollection

            For Each sourceItem As DataObjectV54.Device.UserAuth.CUserInfo In sourceList
                ret.Add( _
                                         ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome) _
                    )
            Next sourceItem

            Return ret
        End Function

        ''' <summary>
        ''' Works like the track version, but the target slots are destination entries from
        ''' intStartIndex onward flagged Appended or Edit. It returns the number of entries
        ''' overwritten. Example: four destination entries, intStartIndex 0, entries 0 and 3 flagged
        ''' Edit, and a single qualifying source entry. Only entry 0 is overwritten, entry 3 keeps
        ''' its old content, and 1 is returned.
        ''' </summary>
        Public Shared Function MoveCollection( _
                                         sourceList As DataObjectV54.Device.UserAuth.CUserInfoCollection, _
                                         ByRef destList As DataObjectV613.Device.UserAuth.CUserInfoCollection, _
                                         ByVal intStartIndex As Integer, _
                                         oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) As Integer
            '更新対象の取得
            Dim intEditAry() As Integer = Nothing
            ' intEditNumber counts the collected target slots; intHitNumber counts the slots
            ' written so far and becomes the result.
            Dim intEditNumber As Integer = 0
            Dim intHitNumber As Integer = 0

            With destList
                ' A start index past the last entry skips everything, and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For index As Integer = intStartIndex To .Count - 1
                        Select Case .Item(index).EditFlag
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edit
                                ' The upper bound equals the current count, so each hit adds
                                ' exactly one element.
                                ReDim Preserve intEditAry(intEditNumber)
                                intEditAry(intEditNumber) = index
                                intEditNumber += 1
                        End Select
                    Next

                    ' With no target slots the source list is never read.
                    If intEditNumber > 0 Then
                        For Each sourceItem As DataObjectV54.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Registered
                                    ' Source and destination entries are paired by order: the n-th
                                    ' edited source item overwrites the destination entry at
                                    ' intEditAry(n). Source items beyond the intEditNumber slots
                                    ' are not written.
                                    If intHitNumber >= intEditNumber Then Exit For
                                    ' The converted data lands in the existing destination entry,
                                    ' so the returned reference is not needed.
                                    ConvertItem(sourceItem, .Item(intEditAry(intHitNumber)), oAppOption, IsMonochrome)
                                    intHitNumber += 1
                            End Select
                        Next
                    End If
                End If
            End With

            MoveCollection = intHitNumber
        End Function

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, and returns it; a Nothing source
        ''' returns Nothing. AuthUserSetting is always replaced by a newly created object.
        ''' source.AuthUserSetting must be non-Nothing, since later steps read its members.
        ''' </summary>
        Public Shared Function ConvertItem( _
                                          source As DataObjectV54.Device.UserAuth.CUserInfo, _
                                          dest As DataObjectV613.Device.UserAuth.CUserInfo, _
                                          oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                          ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then dest = New DataObjectV613.Device.UserAuth.CUserInfo

            With dest
                .AuthUserSetting = _
                                         ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                ' Card data is copied only when the method is exactly "CardAuth"; other methods
                ' leave the destination's UserAuthData as it was. The values go into the
                ' UserAuthData object dest already holds, not into a new one.
                If Not (source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This writes into the settings object created by
                            ' ConvertAuthUserSetting above. If it ran earlier, the replacement of
                            ' AuthUserSetting would discard it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not (source.AuthCounter Is Nothing) Then
                    ' A new counter object and new lists are built only when the source has
                    ' counters; otherwise dest keeps its own AuthCounter.
                    .AuthCounter = New DataObjectV613.Device.UserAuth.Parameter.CAuthCounter   '2.5以降で追加
                    With dest.AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim index As Integer = 0
                        .TotalCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is copied element by element in source order. An empty
                        ' source list leaves an empty destination list; the copy, print, scan/fax
                        ' and size lists repeat this pattern.
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                         ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing) _
                                        )
                        Next

                        '2012.09.19 コピーカウンタ追加によりコピー用を追加 
                        .CopyCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                         ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing) _
                                        )
                        Next

                        .PrintCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                         ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing) _
                                        )
                        Next

                        .ScanFaxCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                         ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing) _
                                        )
                        Next

                        .TotalSizeCounterList = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                         ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing) _
                                        )
                        Next
                    End With
                End If

                ' ConvertAuthUserSetting does not copy refer-licence values. They are filled in
                ' here on the new settings object.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting  '2.5で追加
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '2014.05.13 キーカウンター対応
                With .AuthUserSetting.ReferLicence.ReferGroupSetting  '2.5以降で追加
                    Dim ReferLicenceGroup As DataObjectV613.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Adds 20 groups numbered "1" to "20" to the settings object's group list,
                    ' each with only ReferGroupNo set. None of this group data comes from the
                    ' source entry.
                    For index As Integer = 1 To 20
                        ReferLicenceGroup = New DataObjectV613.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ReferLicenceGroup.ReferGroupNo = index.ToString
                        .ReferGroupList.Add(ReferLicenceGroup)
                    Next
                End With

                ' The edit flag is mapped through the shared helper because the V54 and V613 flags
                ' are separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return (dest)
        End Function

        ''' <summary>
        ''' Copies user identity, password, track link, limits and function permissions field by
        ''' field, creating dest when it is Nothing. Because dest is ByRef, the caller's variable
        ''' also receives the new object. Sub-blocks are written through the members dest already
        ''' has. Card data and refer-licence values are not set here; ConvertItem fills them
        ''' afterward.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
                                     source As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting, _
                                     ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, _
                                     oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                     ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting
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

                    ' Colour devices get the three values unchanged. On monochrome devices
                    ' "BlackOnly" is written as "All"; for example, EnablePrint2 "BlackOnly"
                    ' becomes "All". Any other value is copied as it is.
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
                    ' These two permissions are copied unchanged whatever IsMonochrome says.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Both pairs of box-limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are
                ' copied independently.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue

                End With

            End With

            Return (dest)
        End Function

        ''' <summary>
        ''' Copies the counter type and count, creating dest when it is Nothing. The result is
        ''' returned and also reaches the caller through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                                         source As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter, _
                                         ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return (dest)
        End Function

        ''' <summary>
        ''' Copies the size code and count in the same way, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                                         source As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter, _
                                         ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return (dest)
        End Function
    End Class
End Namespace
