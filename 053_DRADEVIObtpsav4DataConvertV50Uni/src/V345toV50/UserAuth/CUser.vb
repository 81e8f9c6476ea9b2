' Converts user-authentication records from the V345 data objects into their V50 counterparts, one
' user at a time. CreateCollection builds a fresh V50 collection with a new object for each source
' user. MoveCollection instead writes converted users into existing destination entries whose edit
' flag marks them as modified or appended. Both route each user through ConvertItem, which passes
' the settings block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Boolean function permissions also become "All", "BlackOnly" or "Off"
' strings, and the application option passed down every call decides which string a true value
' gets.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V345toV50.UserAuth

    ''' <summary>
    ''' ãŠãŽãŠãŠ<br/>
    ''' </summary>
    ''' <remarks>
    ''' ãŠãŽãŠãŠãŠãŠãŠãŠã㪠<br/>
    ''' </remarks>
    Public Class CUser
        ''' <summary>
        ''' ãŽããŽãŽãŽãŽåä¸ä½ããŽãŽãŽãŽã<br/>
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption">ã¢ããªãŽããŽãŽããªãŽãŽãŽãŽãŽãŽ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

            'ãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽã  
            Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
            'ãŽãŽãŽãŽãŽãŽãŸãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽã  
            Dim objSource As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo

            ' Source order is kept, so the nth source user becomes the nth entry of the result.
            ' Passing Nothing as dest makes ConvertItem allocate a new V50 object each time, so no
            ' entry is shared between results.
            For Each objSource In sourceList
                ' A Nothing element in the source list makes ConvertItem return Nothing, and that
                ' Nothing is still added, so the result count equals the source count.
                retList.Add(ConvertItem(objSource, Nothing, oAppOption))
            Next

            ' An empty source yields an empty, non-null collection.
            Return retList

        End Function

        ''' <summary>
        ''' ãŽãŽãŽãŽãŽãŽãŽãŽãŽã<br/>
        '''  ãŽãŽãŽãŽãŽãŽãŽãŽãŽãŸãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŸãŽã<br/>
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList">ãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽã</param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption">ã¢ããªãŽããŽãŽããªãŽãŽãŽãŽãŽãŽ</param>
        ''' <returns>ãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽ</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim intIndex As Integer

            ' Holds the destination positions found eligible, grown one slot at a time. It stays
            ' Nothing when none qualify, which is why it is read only when intUpdateCount is
            ' positive.
            Dim intUpdateIndex() As Integer = Nothing

            ' Number of eligible destination slots, and so the upper bound on how many source
            ' users can be written.
            Dim intUpdateCount As Integer = 0
            ' Number of source users written so far. It is also the next slot to fill in
            ' intUpdateIndex and the return value.
            Dim intCount As Integer = 0

            Dim objSource As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo
            '--- ãŽãŽãŽãŽ ---

            With destList
                '©ãŽãŽ ©ãŽ ©ãŽãŸãŽãŽãŽãŽãŽãŽ
                If intStartIndex <= destList.Count - 1 Then
                    ' This collects the positions of destination items flagged Edited or Added,
                    ' from intStartIndex on, as the slots to write into in order. The block runs
                    ' only when intStartIndex is at or below the last index, so a start past the
                    ' last item returns 0.
                    For intIndex = intStartIndex To destList.Count - 1
                        ' Example: with five destination items and intStartIndex 1, positions 1 to
                        ' 4 flagged Modified, Registered, Appended and Modified give
                        ' intUpdateIndex = {1, 3, 4} and intUpdateCount = 3. Position 0 is never
                        ' examined.
                        Select Case .Item(intIndex).EditFlag
                            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
                                ' ReDim Preserve with upper bound intUpdateCount makes the array
                                ' one element longer than before and keeps the earlier positions
                                ' in ascending order.
                                ReDim Preserve intUpdateIndex(intUpdateCount)
                                intUpdateIndex(intUpdateCount) = intIndex
                                intUpdateCount += 1
                            ' Any other flag leaves the destination item untouched and unavailable
                            ' as a target.
                            Case Else
                        End Select
                    Next intIndex

                    If intUpdateCount > 0 Then
                        ' Source users are taken in collection order and paired with eligible
                        ' slots in ascending position order.
                        For Each objSource In sourceList
                            ' Stops once every eligible slot has received a user. Continuing the
                            ' example, a fourth qualifying source user would be skipped.
                            If intCount >= intUpdateCount Then Exit For
                            Select Case objSource.EditFlag
                                ' Only source users flagged Registered, Modified or Deleted
                                ' consume a slot. Others are passed over without advancing
                                ' intCount, so they leave no gaps among the written slots.
                                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The existing destination object is passed as dest, so
                                    ' ConvertItem overwrites its fields in place. The returned
                                    ' reference is that same object and is discarded.
                                    Call ConvertItem(objSource, .Item(intUpdateIndex(intCount)), oAppOption)
                                    'âãŽãŽãŽãŽâãŽãŽãŽãŽãŽãŽ
                                    intCount += 1
                                Case Else
                            End Select
                        Next objSource
                    End If

                End If
            End With

            'õãŽãŽãŽãŽãŽãŽ
            Return intCount

        End Function

        ''' <summary>
        ''' ãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽãŽ<br/>
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption">ã¢ããªãŽããŽãŽããªãŽãŽãŽãŽãŽãŽ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo

            'ãŽãŽãŽãŽãŽãŽã
            If source Is Nothing Then
                ' A missing source user gives a Nothing result and leaves dest as it is, even when
                ' a dest was supplied.
                Return Nothing
            End If

            '---- ãŽãŽ ---  
            If dest Is Nothing Then
                ' Reached only when the caller has no target, as in CreateCollection.
                ' MoveCollection passes an existing destination item.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
            End If

            Dim intIndex As Integer
            Dim intCount As Integer
            Dim objUserReferLicenceGroup As CUserReferLicenceGroup

            '---- ãŽãŽ ---  
            With dest
                ' Nothing is passed as the destination here, so the settings block is built as a
                ' new V50 object. It replaces whatever AuthUserSetting dest held before.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, _
                                                                Nothing, _
                                                                oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' The card fields are copied only when the source method equals
                        ' "CardAuth". For any other method, including Nothing, the destination
                        ' UserAuthData keeps its prior values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is copied into the freshly built settings here rather
                            ' than in ConvertAuthUserSetting, so it is carried over only for
                            ' card-authenticated users.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If
                    End With
                End If

                ' When the source has no counters, dest.AuthCounter is left as it was.
                If Not source.AuthCounter Is Nothing Then

                    ' A new counter object replaces any existing one, so counters from a
                    ' previously populated destination item are discarded rather than merged.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        intIndex = 0
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each of the five lists is rebuilt from empty and filled index by index.
                        ' The V50 lists therefore match the source lists in length and order, and
                        ' an empty source list gives an empty V50 list.
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Passing Nothing makes ConvertTypeCounter allocate a fresh entry for
                            ' each element.
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), _
                                                                           Nothing))
                        Next intIndex

                        .CopyCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), _
                                                                          Nothing))
                        Next intIndex

                        .PrintCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), _
                                                                           Nothing))
                        Next intIndex

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), _
                                                                             Nothing))
                        Next intIndex

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which carries a size
                            ' code instead of a counter type.
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), _
                                                                               Nothing))
                        Next intIndex

                    End With

                End If

                ' The refer-level fields are copied here, outside ConvertAuthUserSetting, into the
                ' ReferLicence of the settings built above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Each conversion appends twenty refer-group entries numbered "1" through "20"
                    ' as strings, and no group data comes from the source. ReferGroupList is added
                    ' to without being cleared first.
                    For intCount = 1 To 20
                        objUserReferLicenceGroup = New CUserReferLicenceGroup
                        objUserReferLicenceGroup.ReferGroupNo = intCount.ToString
                        .ReferGroupList.Add(objUserReferLicenceGroup)
                    Next
                End With

                ' The edit flag is translated between the two enum types by the shared GetEditFlag
                ' helper rather than cast directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V345toV50.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns the object passed as dest, or the one allocated above.
            Return dest

        End Function

        ''' <summary>
        ''' ãŽãŽãŽãŽãŽãŽãŽãŽãŽ<br/>
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption">ã¢ããªãŽããŽãŽããªãŽãŽãŽãŽãŽãŽ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            'ãŽãŽãŽãŽ
            If dest Is Nothing Then
                ' Callers in this class pass Nothing, so a new settings object is created. Because
                ' dest is ByRef, the caller's variable also receives it.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' Identity and password fields are copied value for value.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password

                ' 01-02-91078 
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                ' ãŽãŽãŽãŽãŽãŽãžãŽãŽãŽãŽã
                If Not String.IsNullOrEmpty(.TrackName) Then
                    ' A track name that is neither Nothing nor empty marks the track as
                    ' synchronized. For example, TrackName "Sales" gives "On", while "" or Nothing
                    ' gives "Off".
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                'ãŽãŽ
                With .FunctionLimit
                    ' The boolean permissions are copied unchanged first, and five of them are
                    ' then also mapped to string forms below. Box, manual address input and scan
                    ' to USB keep only the boolean.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Each of the five string permissions uses the same mapping: false gives
                    ' "Off", and true gives "All" when BulkFunctionConvertTrueIsColor is set, else
                    ' "BlackOnly". For example, IsEnablePrint True with the option False yields
                    ' EnablePrint2 = "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint = True Then
                        'ãŽãŽãŽãŽãŽãŽãã
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            'ãŽãŽãŽãŽãŽãŽãŽ
                            .EnablePrint2 = "All"
                        Else
                            'ãŽãŽãŽãŽãŽãã
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        'ãŽãŽãŽãŽãŽãŽãã
                        .EnablePrint2 = "Off"
                    End If

                    ' Same three-way mapping as for print, driven by the print-send flag.
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        'ãŽãŽãŽãŽãŽãŽãã
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            'ãŽãŽãŽãŽãŽãŽãŽ
                            .EnablePrintSend2 = "All"
                        Else
                            'ãŽãŽãŽãŽãŽãã
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        'ãŽãŽãŽãŽãŽãŽãã
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Same three-way mapping, driven by the scan flag.
                    If source.FunctionLimit.IsEnableScan = True Then
                        'ãŽãŽãŽãŽãŽãŽãã
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            'ãŽãŽãŽãŽãŽãŽãŽ
                            .EnableScan2 = "All"
                        Else
                            'ãŽãŽãŽãŽãŽãã
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        'ãŽãŽãŽãŽãŽãŽãã
                        .EnableScan2 = "Off"
                    End If

                    ' Same three-way mapping, driven by the copy flag.
                    If source.FunctionLimit.IsEnableCopy = True Then
                        'ãŽãŽãŽãŽãŽãŽãã
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            'ãŽãŽãŽãŽãŽãŽãŽ
                            .EnableCopy2 = "All"
                        Else
                            'ãŽãŽãŽãŽãŽãã
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        'ãŽãŽãŽãŽãŽãŽãã
                        .EnableCopy2 = "Off"
                    End If

                    'ãŽãŽãŽãŽFaxãŽãŽãžãŽ
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        'ãŽãŽãŽãŽãŽãŽãã
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            'ãŽãŽãŽãŽãŽãŽãŽ
                            .EnableFaxSend2 = "All"
                        Else
                            'ãŽãŽãŽãŽãŽãã
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        'ãŽãŽãŽãŽãŽãŽãã
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' ãž
                With .TotalPrint
                    ' Limit values and on/off switches for the total, black-and-white and color
                    ' print limits are copied one for one.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' Print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' ãžãŽãŽãŽãŽãŽãŽãŽãŽãŽ
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' ãžãŽãŽãŽãŽãŽãŽãŽãŽãŽ
                With .ColorSend
                    ' Only the send permission is carried over for color send.
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Boxãž
                With .BoxNumberLimit
                    ' Both pairs of box-number limit fields, IsLimitOn/Limit and
                    ' LimitOn/LimitValue, are copied as they are, with no reconciliation between
                    ' them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' Returns the same object now held in dest.
            Return dest

        End Function

        ''' <summary>
        ''' ãŽãŽãŽãŽãŽãŽãŽãŽãŽ<br/>
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                ' A new counter is created when none is given, which is how ConvertItem calls it.
                ' An existing dest would be overwritten in place.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Counter type and count are copied unchanged.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' ãŽãŽãŽãŽãŽãŽãŽãŽãŽ<br/>
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                ' Same allocation rule as ConvertTypeCounter.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Size code and count are copied unchanged.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class


End Namespace
