' Converts V4.01 user-authentication records into their V5.3 form. CreateCollection builds a new
' list, and MoveCollection overwrites reusable slots of an existing list; both hand each record to
' ConvertItem. ConvertItem builds the user's authentication setting through
' ConvertAuthUserSetting, then copies card data, counters (through ConvertTypeCounter and
' ConvertSizeCounter), refer-licence settings and the edit flag. The application option passed
' down is read only by ConvertAuthUserSetting, where it decides whether an enabled function
' becomes colour or black-only.
Imports DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V401toV53.UserAuth

    ''' <summary>
    '''     データクラス:ユーザークラス変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' Returns a new list with one converted entry per source item, in source order. Because
        ''' ConvertItem receives Nothing as its destination, every entry is a newly created object.
        ''' A Nothing item in sourceList makes ConvertItem return Nothing, and that Nothing is
        ''' passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim destList As New CUserInfoCollection
            For Each oSource As DataObjectV401.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(oSource, Nothing, oAppOption))
            Next

            Return destList
        End Function
        ''' <summary>
        ''' Reuses existing entries of destList instead of appending to it, and returns how many
        ''' entries were written. For example, suppose intStartIndex is 2 and the flags at indexes 2
        ''' to 5 are Registered, Appended, Deleted, Appended. Then pos becomes {3, 4, 5}. If the
        ''' source flags are Deleted, Registered, Appended, Registered, the first three source items
        ''' fill slots 3, 4 and 5, the fourth is dropped, and the function returns 3.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            Dim num As Integer
            ' Holds the indexes of the slots that may be overwritten, in ascending order; it grows
            ' by one element per match through ReDim Preserve.
            Dim pos() As Integer = Nothing
            num = 0
            Dim convertedCount As Integer = 0

            With destList
                ' When intStartIndex is beyond the last index, nothing is converted and 0 is
                ' returned.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' Only slots flagged Appended or Deleted are collected. Slots with any
                        ' other flag are never touched.
                        If .Item(i).EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended OrElse .Item(i).EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            ReDim Preserve pos(num)
                            pos(num) = i
                            num += 1
                        End If
                    Next
                    ' With no reusable slot, the function returns 0 without reading sourceList.
                    If num > 0 Then
                        For Each src As DataObjectV401.Device.UserAuth.CUserInfo In sourceList
                            Select Case src.EditFlag
                                ' Source items with any other edit flag are skipped and use up no
                                ' slot.
                                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops as soon as every collected slot has been filled, so
                                    ' surplus source items are ignored.
                                    If convertedCount >= num Then Exit For
                                    ' The existing slot object is updated in place by ConvertItem,
                                    ' so the returned reference is not needed. Slots are filled in
                                    ' the order their indexes were collected.
                                    ConvertItem(src, .Item(pos(convertedCount)), oAppOption)
                                    convertedCount += 1
                            End Select

                        Next
                    End If

                End If
            End With
            ' Can be smaller than the number of slots collected when sourceList runs out of
            ' eligible items first; the remaining slots keep their old contents.
            Return convertedCount
        End Function

        ''' <summary>
        ''' Fills dest when one is given, or creates a new object when dest is Nothing, and returns
        ''' that object. A Nothing source returns Nothing and leaves dest unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CUserInfo _
                                         , ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo _
                                         , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                         As DataObjectV53.Device.UserAuth.CUserInfo

            If source Is Nothing Then Return Nothing

            Dim userReferLicence As DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CUserInfo
            End If
            With dest
                ' Always replaces dest's setting with a newly built object, because Nothing is
                ' passed as the target. The card data and refer-licence steps below write into
                ' this new object, so this assignment must come first.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    ' dest's UserAuthData is not created here; it has to exist already.
                    With .UserAuthData
                        ' Only the "CardAuth" method is copied. For any other method, dest's
                        ' UserAuthData keeps whatever it held before.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data is read from the source's AuthUserSetting, not from
                            ' its UserAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object and new lists replace any counters dest had before.
                    ' When the source has no counters, dest's existing AuthCounter is kept.
                    .AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is copied element by element in order; an empty source list
                        ' gives an empty destination list because the loop runs from 0 to -1.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, while the four type-counter
                        ' lists above go through ConvertTypeCounter.
                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If
                ' Copies the refer level into the setting that was just built at the start of this
                ' method.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty group entries numbered "1" to "20" as strings. Only
                    ' ReferGroupNo is set on each entry, and the source's group list is not read.
                    For j As Integer = 1 To 20
                        userReferLicence = New DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        userReferLicence.ReferGroupNo = j.ToString

                        .ReferGroupList.Add(userReferLicence)
                    Next
                End With
                ' GetEditFlag maps the V4.01 edit-flag value to the V5.3 enum; MoveCollection
                ' selects its slots by this V5.3 flag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' When dest is Nothing, a new setting is created and also assigned back to the caller's
        ''' variable through ByRef. source and each of its sub-objects are read without a null
        ''' check. The sub-objects of dest, such as FunctionLimit and TotalPrint, must already
        ''' exist.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                    As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' Derives the flag from the copied track name: a name such as "A1" gives "On",
                ' while Nothing or an empty string gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If


                'FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Each of the five "2" fields becomes "Off" when its flag is False. When the
                    ' flag is True, it becomes "All" if BulkFunctionConvertTrueIsColor is set and
                    ' "BlackOnly" otherwise. For example, a copy flag of True with the option off
                    ' gives EnableCopy2 = "BlackOnly". oAppOption is read only for flags that are
                    ' True. Box, manual address input and scan-to-USB have no such field.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                'TotalPrint
                With .TotalPrint
                    ' The limit blocks from here on are copied value by value, with no change of
                    ' meaning.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'BoxNumberLimit
                With .BoxNumberLimit
                    ' Both pairs of fields, IsLimitOn/Limit and LimitOn/LimitValue, are copied as
                    ' they stand.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same ByRef pattern as ConvertAuthUserSetting: a Nothing dest is replaced by
        ''' a new counter, and that counter is returned.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the paper-size code and its count; a Nothing dest is replaced through ByRef.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
