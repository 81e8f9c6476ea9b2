' Converts user-authentication records from the 5.11sp1 data objects into the 7.2 (Unity) data
' objects. CreateCollection builds a fresh destination list with one converted item per source
' item. MoveCollection instead overwrites existing destination items in place, pairing them in
' order with eligible source items. Both go through ConvertItem, which calls
' ConvertAuthUserSetting for the settings block and ConvertTypeCounter or ConvertSizeCounter for
' each counter entry. The methods are Shared and keep no state between calls, so they can be
' called in any order.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V511stoV72.Common

Namespace V511stoV72.UserAuth
    ''' <summary>
    ''' Stateless holder of Shared conversion methods; each result depends only on the arguments
    ''' passed in.
    ''' </summary>
    Public Class CUser


#Region " Unity function "
        ''' ****************************************************************************************
        ''' <summary>
        ''' Create To Unity List
        ''' </summary>
        ''' <param name="sourceList">The To 5.11sp1 CUserInfoCollection.</param>
        ''' <param name="oAppOption">The App option.</param>
        ''' <returns>The To Unity CUserInfoCollection.</returns>
        ''' ****************************************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
            ' A new destination list is returned on each call, so nothing in a caller's existing
            ' list is modified.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
            ' Source order is kept, and the result has one entry per source entry, including
            ' entries that are Nothing.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new 7.2 item. For a source
                ' entry that is Nothing, ConvertItem returns Nothing and that value is what is
                ' passed to Add.
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' ****************************************************************************************
        ''' <summary>
        ''' To Unity「To 5.11sp1 CUserInfo 」to「To Unity CUserInfo 」
        ''' </summary>
        ''' <param name="sourceList">The To 5.11sp1 CUserInfoCollection.</param>
        ''' <param name="destList">The To Unity CUserInfoCollection.</param>
        ''' <param name="intStartIndex">The list start index.</param>
        ''' <param name="oAppOption">The app option.</param>
        ''' <returns>Return the consume count.</returns>
        ''' ****************************************************************************************
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' Holds destination positions whose EditFlag marks them as registered. It starts as
            ' Nothing and grows by one slot per match through ReDim Preserve, so its length always
            ' equals selectedCount.
            Dim selectedIndex() As Integer = Nothing
            Dim selectedCount As Integer = 0
            ' Counts source items written into destination slots. It doubles as the index of the
            ' next free slot in selectedIndex and becomes the return value.
            Dim consumerCount As Integer = 0
            Dim loop1 As Integer


            With destList
                ' Nothing is converted unless intStartIndex is below Count. For example, with
                ' 5 destination items a start index of 4 scans item 4, but a start index of
                ' 5 scans nothing and returns 0.
                If intStartIndex < .Count Then
                    For loop1 = intStartIndex To .Count - 1
                        Select Case .Item(loop1).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' ReDim Preserve with upper bound selectedCount gives an array of
                                ' selectedCount + 1 elements and keeps the earlier indexes.
                                ReDim Preserve selectedIndex(selectedCount)
                                selectedIndex(selectedCount) = loop1
                                selectedCount += 1
                            Case Else

                        End Select
                    Next loop1

                    ' With no registered destination slots, the source list is never read and the
                    ' method returns 0.
                    If selectedCount > 0 Then
                        ' Source items whose flag is neither Registered nor Appended match no Case
                        ' and are skipped without using a slot. Example: the destination has 5
                        ' items, intStartIndex is 1, and items 1 and 3 are Registered, so
                        ' selectedIndex is {1, 3}. With three eligible source items, the first
                        ' overwrites item 1 and the second overwrites item 3. The third reaches
                        ' Exit For, and the method returns 2.
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo In sourceList
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' Stops once every selected slot is filled, so surplus source
                                    ' items are left unconverted. The caller can use the returned
                                    ' count to see how many were consumed.
                                    If consumerCount >= selectedCount Then Exit For
                                    ' Because a non-Nothing dest is passed, ConvertItem writes
                                    ' into the existing destination object. The return value can
                                    ' be ignored because the same reference comes back.
                                    ConvertItem(source, .Item(selectedIndex(consumerCount)), oAppOption)
                                    consumerCount += 1

                            End Select
                        Next
                    End If
                End If
            End With

            ' The returned count is the number of source items converted. It is never larger than
            ' the number of registered destination slots at or after intStartIndex.
            Return consumerCount
        End Function

        ''' ****************************************************************************************
        ''' <summary>
        ''' Convert「To 5.11sp1 CUserInfo 」to「To Unity CUserInfo 」
        ''' </summary>
        ''' <param name="source">To 5.11sp1 CUserInfo</param>
        ''' <param name="dest">Destination To Unity CUserInfo</param>
        ''' <returns>Return To Unity CUserInfo</returns>
        ''' ****************************************************************************************
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
            ' A missing source gives Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            ' Callers that want a new object pass Nothing. Callers that pass an object get that
            ' same object back, filled in.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Nothing is passed as the target, so a freshly built settings object replaces
                ' whatever AuthUserSetting dest already held, even when dest was reused. This also
                ' has to run before the card-auth branch below, which writes CardAuthData onto
                ' this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                ' When the source has no UserAuthData, or its method is not exactly "CardAuth",
                ' none of the destination UserAuthData fields are written and they keep their
                ' prior values.
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            '書き込み対象はカード認証のみ
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            'カード認証情報は スキャン時にカードIDの読み込みを要求するのに必要なため常に設定する
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' A new counter object replaces the destination one only when the source has
                ' counters. Otherwise dest.AuthCounter is left as it was.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intLoop1 As Integer

                        ' Each of the four type-counter lists is rebuilt from scratch and copied
                        ' entry by entry in source order, so the destination list ends up with the
                        ' same count as the source list. Each source list is read directly and
                        ' must be non-Nothing.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop1 = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intLoop1), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop1 = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intLoop1), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop1 = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intLoop1), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop1 = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intLoop1), Nothing))
                        Next

                        ' Size counters follow the same one-to-one copy, using ConvertSizeCounter
                        ' in place of ConvertTypeCounter.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoop1 = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intLoop1), Nothing))
                        Next
                    End With
                End If

                ' The refer-level values are copied onto the AuthUserSetting object created above.
                ' source.AuthUserSetting and its ReferLicence chain are read without a Nothing
                ' check.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                Dim intLoop2 As Integer
                Dim oReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty group entries whose ReferGroupNo values are the strings "1"
                    ' through "20". Only the group number is set on each entry, and nothing is
                    ' copied from the source's group settings.
                    For intLoop2 = 1 To 20
                        Dim sReferGroupNo As String
                        sReferGroupNo = intLoop2.ToString
                        oReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oReferLicenceGroup.ReferGroupNo = sReferGroupNo
                        .ReferGroupList.Add(oReferLicenceGroup)
                    Next
                End With
                ' The 5.11sp1 edit flag is mapped to the 7.2 enumeration through the shared common
                ' helper rather than being cast directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' For a non-Nothing source this is the same reference as the incoming dest when one
            ' was supplied, or the new object otherwise.
            Return dest
        End Function

        ''' ****************************************************************************************
        ''' <summary>
        ''' Convert「To 5.11sp1 CAuthUserSetting」to「To Unity CAuthUserSetting」
        ''' </summary>
        ''' <param name="source">To 5.11sp1 CAuthUserSetting</param>
        ''' <param name="dest">Destination To Unity CAuthUserSetting</param>
        ''' <returns>Return To Unity CAuthUserSetting</returns>
        ''' ****************************************************************************************
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller that passes a Nothing variable gets the new object in
            ' that variable as well as in the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            With dest

                ' source is dereferenced throughout with no Nothing check, so it must be supplied.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword 'v50:P-5
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType 'v50:P-5
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                .IconID = source.IconID
                ' SynchronizedTrack is derived rather than copied. For example, TrackName "Sales"
                ' gives "On", and Nothing or an empty string gives "Off".
                If String.IsNullOrEmpty(.TrackName) = False Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                ' Inside this block the flags are copied one to one, then the "2" string settings
                ' on FunctionLimit are derived. The derivation reads the source's colour and B/W
                ' print and send data, so it does not depend on the copies made further down.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' For print, print-send and copy, an enabled function gets "All" when colour
                    ' printing is allowed. If only B/W printing is allowed it gets "BlackOnly",
                    ' and if neither is allowed it stays "Off". Example: IsEnablePrint True,
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint Then
                        .EnablePrint2 = "Off"
                        If source.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend Then
                        .EnablePrintSend2 = "Off"
                        If source.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If


                    ' Scan and fax differ from print: when enabled they never become "Off". They
                    ' are "All" when ColorSend.IsSend is True and "BlackOnly" otherwise.
                    If source.FunctionLimit.IsEnableScan Then
                        If source.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy Then
                        .EnableCopy2 = "Off"
                        If source.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend Then
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' The limit blocks are copied field for field onto the sub-objects that already
                ' exist on dest. No new instances are created here.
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
                ' Only the IsSend flag of ColorSend is carried over.
                .ColorSend.IsSend = source.ColorSend.IsSend
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                ' either pair can be read from the 7.2 object.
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
        ''' Copies one counter's type and count. dest is ByRef and is created when Nothing;
        ''' ConvertItem always passes Nothing, so each list entry is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, _
                                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                ' source is read without a Nothing check, so a Nothing entry in a source counter
                ' list cannot be converted.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but for paper-size counters: it copies SizeCode and
        ''' Count, creating dest when Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, _
                                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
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
