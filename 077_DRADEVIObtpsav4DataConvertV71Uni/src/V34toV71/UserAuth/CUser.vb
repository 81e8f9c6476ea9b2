' Converts user authentication records from the V34 data model into the V71 model.
' CreateCollection builds a new V71 collection by converting every source record. MoveCollection
' overwrites existing V71 records flagged as registered or modified, pairing them in order with
' edited source records. Both go through ConvertItem, which builds one record from
' ConvertAuthUserSetting for the settings, ConvertTypeCounter and ConvertSizeCounter for counter
' lists, and direct copies for the remaining fields. The CAppOption passed down decides whether
' allowed print, send, scan, copy and fax functions become "All" or "BlackOnly" in the V71 text
' settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V34toV71.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V34toV71.UserAuth
''' <summary>
''' Holds only shared conversion functions and keeps no state of its own, so its functions can be
''' called in any order.
''' </summary>
Public Class CUser


    ''' <summary>
    ''' Each source record is converted into a new V71 object and appended in source order, so the
    ''' result has one entry per source entry. An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
        Dim destList As New CUserInfoCollection

        Dim source As v4.DataObjectV34.Device.UserAuth.CUserInfo
        For Each source In sourceList
            ' Passing Nothing as dest makes ConvertItem create a new record. A Nothing entry in
            ' the source is added as Nothing, because ConvertItem returns Nothing for it.
            destList.Add(ConvertItem(source, Nothing, oAppOption))
        Next source

        Return destList
    End Function

    ''' <summary>
    ''' Writes converted source records over existing destination records instead of adding new
    ''' ones, and returns how many were overwritten. Example: with five destination items,
    ''' intStartIndex 2, and items 2 and 4 flagged Modified and Registered, the indices {2, 4} are
    ''' collected. The first two edited source records are converted into items 2 and 4, a third
    ''' edited source record ends the loop, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption) As Integer
        Dim source As v4.DataObjectV34.Device.UserAuth.CUserInfo
        ' Ascending positions in destList, at or after intStartIndex, of records flagged
        ' Registered or Modified. intEditIndexCount holds how many are stored.
        Dim intEditIndex() As Integer = Nothing
        Dim intEditIndexCount As Integer = 0
        Dim intSourceEditCount As Integer = 0
        Dim intCount As Integer
        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                'EditFlag Check
                For intCount = intStartIndex To .Count - 1
                    Select Case .Item(intCount).EditFlag
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one slot per match and keeps the earlier indices,
                            ' so it stays Nothing when no record matches.
                            ReDim Preserve intEditIndex(intEditIndexCount)
                            intEditIndex(intEditIndexCount) = intCount
                            intEditIndexCount += 1
                    End Select
                Next intCount 'EditFlag Check

                ' With no editable destination slot, the source list is never read and 0 is
                ' returned.
                If intEditIndexCount > 0 Then
                    For Each source In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every collected slot has been filled, so any further
                                ' edited source records are dropped rather than appended.
                                If intSourceEditCount >= intEditIndexCount Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' the entry in destList is updated without being replaced. Source
                                ' records with other flags are skipped and do not use up a slot.
                                ConvertItem(source, destList(intEditIndex(intSourceEditCount)), oAppOption)
                                intSourceEditCount += 1
                        End Select
                    Next source
                End If
            End If
        End With

        Return intSourceEditCount
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise it fills dest, creating it when Nothing, and
    ''' returns it. The authentication setting is converted first because the card data copy and the
    ''' refer-level and group steps below write into dest.AuthUserSetting.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV34.Device.UserAuth.CUserInfo, _
                                       ByVal dest As CUserInfo, _
                                       ByVal oAppOption As CAppOption) As CUserInfo
        If IsNothing(source) Then Return Nothing

        If IsNothing(dest) Then dest = New CUserInfo

        With dest
            'Auth User Setting
            If Not IsNothing(source.AuthUserSetting) Then
                ' Passing Nothing means a new setting object replaces any setting dest already
                ' held.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If
            'UserAuthData
            If Not IsNothing(source.UserAuthData) Then
                ' These values go into the UserAuthData object dest already holds, not into a new
                ' one.
                With .UserAuthData
                    ' For a source method of "BiometricAuth" nothing in this block is copied,
                    ' including the card authentication data, so dest keeps its existing values.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' Card authentication data comes from the source's setting and is copied
                        ' only together with the non-biometric UserAuthData fields.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            'Auth Counter
            If Not IsNothing(source.AuthCounter) Then
                Dim intCount As Integer
                Dim intMax As Integer
                ' When the source has counters, the counter object is replaced. Each of its lists
                ' is rebuilt by converting the source entries one by one from index 0 to Count -
                ' 1, so an empty source list gives an empty list.
                .AuthCounter = New DataObjectV71.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    intCount = 0
                    'Total Counter
                    .TotalCounterList = New CTypeCounterCollection
                    intMax = source.AuthCounter.TotalCounterList.Count - 1
                    For intCount = 0 To intMax
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                    Next intCount
                    'Copy Counter
                    .CopyCounterList = New CTypeCounterCollection
                    intMax = source.AuthCounter.CopyCounterList.Count - 1
                    For intCount = 0 To intMax
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                    Next intCount
                    'Print Counter
                    .PrintCounterList = New CTypeCounterCollection
                    intMax = source.AuthCounter.PrintCounterList.Count - 1
                    For intCount = 0 To intMax
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                    Next intCount
                    'ScanFax Counter
                    .ScanFaxCounterList = New CTypeCounterCollection
                    intMax = source.AuthCounter.ScanFaxCounterList.Count - 1
                    For intCount = 0 To intMax
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                    Next intCount
                    'TotalSizeCounter
                    .TotalSizeCounterList = New CSizeCounterCollection
                    intMax = source.AuthCounter.TotalSizeCounterList.Count - 1
                    For intCount = 0 To intMax
                        ' Size counters go through ConvertSizeCounter, while the four type-counter
                        ' lists above use ConvertTypeCounter.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                    Next intCount
                End With 'Auth Counter
            End If

            'Refer Level
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The refer-level flag and value are copied unchanged from the source's refer
                ' licence.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim instance As CUserReferLicenceGroup
                ' Adds twenty group entries whose numbers are the strings "1" to "20". No group
                ' data is read from the source, so only the numbers are set.
                For intGroupCount As Integer = 1 To 20
                    instance = New CUserReferLicenceGroup
                    instance.ReferGroupNo = intGroupCount.ToString()
                    .ReferGroupList.Add(instance)
                Next
            End With

            'EditFlag
            .EditFlag = CCommon.GetEditFlag( _
                source.EditFlag _
                )

            'IsExecuteCounterClear
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With 'dest

        ' When a dest was passed in, this is that same object, so MoveCollection can ignore the
        ' return value.
        Return dest
    End Function

    ''' <summary>
    ''' Copies a V34 user setting into dest, creating dest when it is Nothing. Because dest is
    ''' ByRef, a caller's Nothing variable receives the new object, which is also returned.
    ''' Sub-objects such as FunctionLimit, TotalPrint and BoxNumberLimit are written into, not
    ''' replaced.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As CAuthUserSetting
        If IsNothing(dest) Then dest = New CAuthUserSetting

        With dest
            'AuthNo
            .AuthNo = source.AuthNo
            'UserType
            .UserType = source.UserType
            'Address
            .Address = source.Address
            'UserName
            .UserName = source.UserName
            'OverWritePassword
            .OverWritePassword = source.OverWritePassword
            'Password
            .Password = source.Password
            'TargetTrackType
            .TargetTrackType = source.TargetTrackType
            'TrackID
            .TrackID = source.TrackID
            'TrackName
            .TrackName = source.TrackName
            'IconID
            .IconID = source.IconID
            '20150810 ver2.1 sync login add start
            If Not String.IsNullOrEmpty(.TrackName) Then
                ' Tests the track name already copied into dest. For example, TrackName "T1" gives
                ' "On", while Nothing or an empty string gives "Off".
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If
            '20150810 ver2.1 sync login add end
            With .FunctionLimit
                'IsEnablePrint
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                'IsEnableScan
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                'IsEnablePrintSend
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                'IsEnableCopy
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                'IsEnableFaxSend
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                'IsEnableBox
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                'IsEnableAddressManualInput
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                'IsEnableScanToUsb
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                '20150910 bug #73 start
                'ÝÊÝ»¼ÝºÝ(¶Ì¸ÞÝ)Ýº°ÙÊÞ(ÐÝæÌÞ°¸Þ)
                '------------------------------------------------------
                If source.FunctionLimit.IsEnablePrint = True Then
                    ' An allowed function maps to "All" when the option treats True as colour and
                    ' to "BlackOnly" otherwise; a disallowed one maps to "Off". For example,
                    ' IsEnableCopy True with BulkFunctionConvertTrueIsColor False gives
                    ' EnableCopy2 "BlackOnly". Box, manual address input and scan to USB get no
                    ' such text setting and keep only their copied booleans.
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If


                'ÝÊÝ»¼ÝºÝ(¶Ì¸ÞÝ)Ýº°ÙÊÞ(ÐÝæÌÞ°¸Þ)
                '------------------------------------------------------
                If source.FunctionLimit.IsEnablePrintSend = True Then
                    ' Same three-way mapping, driven by the print-send permission.
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If


                'ÓÝ¶ÞÝ ¶³ÀÞ
                '------------------------------------------------------
                If source.FunctionLimit.IsEnableScan = True Then
                    ' The colour choice comes only from the application option, not from any
                    ' colour field of the source record.
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If


                'º¨Ô
                '------------------------------------------------------
                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If


                'ÌÀØ¶ÞÝÂÞ°
                '------------------------------------------------------
                If source.FunctionLimit.IsEnableFaxSend = True Then
                    ' Fax send follows the same rule, so an allowed fax send also becomes "All" or
                    ' "BlackOnly" depending on the option.
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
                '20150910 bug #73 end
            End With

            ' Limits are copied field by field into dest's existing limit objects, so any of their
            ' fields not listed here keep their current values.
            With .TotalPrint
                'Limit 
                .Limit = source.TotalPrint.Limit
                'IsLimitOn
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With 'Total Print

            With .BwPrint
                'IsLimitOn
                .IsLimitOn = source.BwPrint.IsLimitOn
                'IsPrint
                .IsPrint = source.BwPrint.IsPrint
                'Limit
                .Limit = source.BwPrint.Limit
            End With 'Bw Print

            With .ColorPrint
                'IsLimitOn
                .IsLimitOn = source.ColorPrint.IsLimitOn
                'IsPrint
                .IsPrint = source.ColorPrint.IsPrint
                'Limit
                .Limit = source.ColorPrint.Limit
            End With 'Color Print

            'ColorSend
            .ColorSend.IsSend = source.ColorSend.IsSend

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so all
            ' four box-limit fields match the source.
            With .BoxNumberLimit
                'IsLimitOn
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                'Limit
                .Limit = source.BoxNumberLimit.Limit
                'LimitOn
                .LimitOn = source.BoxNumberLimit.LimitOn
                'LimitValue
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With 'Box Number Limit
        End With 'dest

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when it is Nothing. ByRef lets a
    ''' caller's Nothing variable receive the new object; ConvertItem passes Nothing and adds the
    ''' returned object to its list.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As CTypeCounter) As CTypeCounter
        If IsNothing(dest) Then dest = New CTypeCounter

        With dest
            'CounterType
            .CounterType = source.CounterType
            'Count
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter for size counters: the size code and count are copied
    ''' into dest, which is created when Nothing and then returned.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As CSizeCounter) As CSizeCounter
        If IsNothing(dest) Then dest = New CSizeCounter

        With dest
            'SizeCode
            .SizeCode = source.SizeCode
            'Count
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
