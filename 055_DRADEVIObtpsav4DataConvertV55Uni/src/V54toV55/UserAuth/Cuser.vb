' Converts user authentication records from the V5.4 object model to V5.5. CreateCollection builds
' a new V5.5 collection by passing each source entry through ConvertItem with no destination.
' MoveCollection instead writes converted source entries over existing V5.5 entries marked Deleted
' or Modified, from a start index onward. ConvertItem hands the settings block to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter, then
' adds card data, refer-licence fields and the edit flag on top. IsMonochrome is passed down to
' ConvertAuthUserSetting, where it changes how the function-limit colour modes are mapped.
Option Strict On
Option Explicit On
Option Compare Binary
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V54toV55.Common

Namespace V54toV55.UserAuth
    ''' <summary>
    ''' Holds only shared conversion functions and keeps no state between calls.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Create the collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV54.Device.UserAuth.CUserInfoCollection _
                                                          , ByVal oAppOption As CAppOption _
                                                          , ByVal IsMonochrome As Boolean) _
                                                          As v4.DataObjectV55.Device.UserAuth.CUserInfoCollection
            ' A new collection is created on every call, so results never share entries with
            ' earlier calls; an empty source list yields an empty collection.
            Dim objDestColl As New v4.DataObjectV55.Device.UserAuth.CUserInfoCollection()

            For Each objSrc As v4.DataObjectV54.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V5.5 entry;
                ' for a Nothing source entry ConvertItem returns Nothing, and that is what gets
                ' added.
                objDestColl.Add(ConvertItem(objSrc, Nothing, oAppOption, IsMonochrome))
            Next

            Return objDestColl
        End Function

        ''' <summary>
        ''' Move the collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV54.Device.UserAuth.CUserInfoCollection _
                                                        , ByRef destList As v4.DataObjectV55.Device.UserAuth.CUserInfoCollection _
                                                        , ByVal intStartIndex As Integer _
                                                        , ByVal oAppOption As CAppOption _
                                                        , ByVal IsMonochrome As Boolean) _
                                                        As Integer

            ' Holds the destination indexes of entries that may be overwritten, in ascending
            ' order, grown one slot at a time by ReDim Preserve.
            Dim arrDestIndex() As Integer = Nothing
            Dim intDestCount As Integer = 0
            Dim nCnt As Integer = 0
            ' objDest refers to the same collection object as destList, so ConvertItem updates
            ' entries of the caller's collection in place.
            Dim objDest As v4.DataObjectV55.Device.UserAuth.CUserInfoCollection = destList

            ' The scan runs only when intStartIndex is at most Count - 1. At least one entry must
            ' therefore lie at or after the start index.
            If intStartIndex <= objDest.Count - 1 Then
                ' Example: with Count 5 and intStartIndex 2, indexes 2, 3 and 4 are checked; if
                ' entries 2 and 4 are Deleted or Modified, arrDestIndex becomes {2, 4} and
                ' intDestCount 2.
                For i As Integer = intStartIndex To objDest.Count - 1
                    Select Case objDest(i).EditFlag
                        Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted _
                            , v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            '	削除及び、dest側で編集されているデータのインデックスを記録
                            ReDim Preserve arrDestIndex(intDestCount)
                            arrDestIndex(intDestCount) = i
                            intDestCount = intDestCount + 1
                    End Select
                Next i

                ' With no eligible slot the source list is not read at all and the function
                ' returns 0.
                If intDestCount > 0 Then
                    ' Source entries are paired with slots in order: the first Appended, Deleted
                    ' or Modified source entry fills the first recorded slot, the next fills the
                    ' second, and entries with any other flag are skipped without using a slot.
                    For Each objSrc As v4.DataObjectV54.Device.UserAuth.CUserInfo In sourceList
                        Select Case objSrc.EditFlag
                            Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted _
                                , v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The existing destination entry is passed in, so ConvertItem
                                ' writes into it instead of allocating; the return value is not
                                ' needed.
                                ConvertItem(objSrc, objDest(arrDestIndex(nCnt)), oAppOption, IsMonochrome)
                                nCnt += 1
                                ' Stops once every recorded slot is used, so changed source
                                ' entries beyond the slot count are not converted. Example: three
                                ' changed source entries and slots {2, 4} convert two entries and
                                ' return 2.
                                If nCnt >= intDestCount Then Exit For
                        End Select
                    Next
                End If
            End If
            ' Returns how many destination entries were overwritten; this is 0 when the start
            ' index is past the end of the destination.
            Return nCnt
        End Function

        ''' <summary>
        ''' Convert item from v5.4 to v5.5
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV54.Device.UserAuth.CUserInfo _
                                                    , ByVal dest As v4.DataObjectV55.Device.UserAuth.CUserInfo _
                                                    , ByVal oAppOption As CAppOption _
                                                    , ByVal IsMonochrome As Boolean) _
                                                    As v4.DataObjectV55.Device.UserAuth.CUserInfo
            ' A Nothing source yields Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            '	Set defalut value
            If dest Is Nothing Then
                ' Without a supplied destination, a new V5.5 entry starts from that object's
                ' default values.
                dest = New v4.DataObjectV55.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' Nothing is passed as the destination, so ConvertAuthUserSetting builds a new
                ' settings object and any AuthUserSetting already on dest is replaced rather than
                ' updated.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If Not source.UserAuthData Is Nothing Then
                    ' The UserAuthData object already present on dest is filled in place; it is
                    ' not created here.
                    With .UserAuthData
                        ' Only the "CardAuth" method is carried across; for any other value the
                        ' destination's authentication data keeps whatever it already held.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' Card data is set on the AuthUserSetting built above; if this ran
                                ' before that call, the value would be lost when AuthUserSetting
                                ' is replaced.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one, so counters are rebuilt
                    ' rather than merged; when the source has no counters, dest keeps its own.
                    .AuthCounter = New v4.DataObjectV55.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim nCount As Integer = 0
                        ' Each of the five counter lists is rebuilt as a new collection and filled
                        ' element by element in source order; an empty source list gives an empty
                        ' collection.
                        .TotalCounterList = New v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For nCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Passing Nothing as the destination makes every counter a new V5.5
                            ' object.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(nCount), Nothing))
                        Next

                        .CopyCounterList = New v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For nCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(nCount), Nothing))
                        Next

                        .PrintCounterList = New v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For nCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(nCount), Nothing))
                        Next

                        .ScanFaxCounterList = New v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For nCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(nCount), Nothing))
                        Next

                        .TotalSizeCounterList = New v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For nCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(nCount), Nothing))
                        Next
                    End With
                End If

                '	Re-Refer Licence Action Item
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' These refer-level fields go onto the settings object built earlier, because
                    ' ConvertAuthUserSetting does not copy the refer licence itself.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '	Re Refer Group for 20 items
                Dim objGroupSetting As v4.DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" through "20", as strings, are appended with
                    ' otherwise default settings; no group data is read from the source.
                    For i As Integer = 1 To 20
                        objGroupSetting = New v4.DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        objGroupSetting.ReferGroupNo = i.ToString()

                        '	Add Item
                        .ReferGroupList.Add(objGroupSetting)
                    Next
                End With

                ' The V5.4 edit flag is translated to its V5.5 value by CCommon.GetEditFlag rather
                ' than copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ' Returns the object passed in as dest when one was given, otherwise the newly created
            ' entry.
            Return dest
        End Function

        ''' <summary>
        ''' Convert AuthUserSetting from V5.4 to V5.5
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByRef dest As v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByVal oAppOption As CAppOption _
                                                      , ByVal IsMonochrome As Boolean) _
                                                      As v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a newly created object also reaches the caller's variable;
            ' ConvertItem passes Nothing and uses the return value.
            If dest Is Nothing Then
                dest = New v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' Scalar fields, the password among them, are copied directly with no
                ' transformation.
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

                ' Nested limit objects on dest are filled in place, so they must already exist on
                ' the V5.5 settings object; only the listed fields are copied.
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

                '	Function Limit 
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
                    ' On colour devices the three colour-dependent modes are copied verbatim.
                    If Not IsMonochrome Then
                        'color
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'monochrome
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
                    ' Scan and fax-send modes are copied as they are, whatever IsMonochrome says.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                '	UserBoxLimitation
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    ' independently, with no check that they agree.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert TypeCounter from v5.4 to v5.5
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            ' Creates a destination when none is given, and ByRef hands it back to the caller's
            ' variable; only CounterType and Count are copied.
            If dest Is Nothing Then
                dest = New v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert SizeCounter from v5.4 to v5.5
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, copying only SizeCode and Count.
            If dest Is Nothing Then
                dest = New v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
