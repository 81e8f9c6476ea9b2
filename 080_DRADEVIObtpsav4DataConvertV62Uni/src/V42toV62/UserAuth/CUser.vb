' Converts user-authentication records from the V4.2 data model to the V6.2 model. It can either
' build a new V6.2 collection or write converted records over chosen slots of an existing one.
' CreateCollection and MoveCollection both send each record through ConvertItem. ConvertItem hands
' the nested user setting to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter
' or ConvertSizeCounter. Every converter takes an optional destination, creates one when it is
' Nothing, and returns the object it filled. The methods are Shared and keep no state between
' calls; the application option object is read only in ConvertAuthUserSetting, where it decides
' how enabled functions map to colour modes.
Imports ConvC = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V42toV62.Common
Imports InDataV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports OutDataV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports OutDataV62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports PluginV20 = DRADEVIO.bt.psa.v2.Plugin

'*******************************************************************************************************
'  Summary : Class for external operation. 
'*******************************************************************************************************
Namespace V42toV62.UserAuth
    '''<summary>
    ''' user Infomation info convert class
    '''</summary>
    ''' <remarks></remarks>
    Public Class CUser

        '-------------------------------------------------------------------------------------------------
        ' Summary  : Create collection of Dest from Source
        '------------------------------------------------------------------------------------------------- 
        ''' <summary>
        ''' Create collection of CUserInfo V6.2 from collection of CUserInfo V4.2
        ''' </summary>
        ''' <param name="sourceList">[IN]source collection</param>
        ''' <param name="oAppOption">[IN]Application setting object</param>
        ''' <returns>section of Dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As OutDataV42.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As PluginV20.InterfaceDefine.AppOption.CAppOption) _
                                            As OutDataV62.Device.UserAuth.CUserInfoCollection
            ' Builds a new V6.2 collection with one entry per source item, in source order; an
            ' empty source gives an empty collection, and sourceList must not be Nothing because
            ' the For Each enumerates it directly.
            Dim destCollection As OutDataV62.Device.UserAuth.CUserInfoCollection

            destCollection = New OutDataV62.Device.UserAuth.CUserInfoCollection()

            For Each item As OutDataV42.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as destination makes ConvertItem allocate a fresh V6.2 item; a
                ' Nothing source item comes back as Nothing and is still added, so positions match
                ' the source.
                destCollection.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destCollection

        End Function

        '''<summary>
        ''' Copy the items in collection of V4.2 by EditFlag to corresponding items of V6.2.
        '''</summary>
        '''<param name="sourceList">[IN]collection of v4.2.</param>
        '''<param name="destList">[IN/OUT]collection of v6.2.</param>
        '''<param name="intStartIndex">[IN]Destination start index.</param>
        '''<param name="oAppOption">[IN]Application setting object</param>
        '''<returns>Number of item converted and moved.</returns>
        '''<remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As OutDataV42.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As OutDataV62.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As PluginV20.InterfaceDefine.AppOption.CAppOption) As Integer

            ' Overwrites existing destination items in place rather than adding any. Slots from
            ' intStartIndex onward flagged Modified or Deleted are paired in order with source
            ' items flagged Appended, Registered or Modified. Example: dest flags Modified,
            ' Registered, Deleted, Modified with intStartIndex 1 give slots 2 and 3; source flags
            ' Appended, Deleted, Modified, Registered write the Appended item to slot 2 and the
            ' Modified item to slot 3, then stop, returning 2.
            Dim i As Integer
            Dim intDataCount As Integer
            Dim indexes() As Integer
            Dim sourceIndex As Integer

            '----------------------------------------------------------
            'Get index of Dest collection by EditFlag
            '----------------------------------------------------------
            intDataCount = 0
            ' indexes stays Nothing when no slot qualifies; it is read only when intDataCount is
            ' above zero.
            indexes = Nothing
            With destList
                ' A start index at or past the end leaves destList untouched and returns 0.
                If intStartIndex < .Count Then

                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            ' Only these two flags mark a slot as reusable; a slot with any other
                            ' flag keeps its existing item.
                            Case OutDataV62.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 OutDataV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                                'Enlarge array and insert EditFlag item
                                ReDim Preserve indexes(intDataCount)
                                ' The array grows by one element per match, so indexes(0) to
                                ' indexes(intDataCount - 1) hold slot positions in ascending
                                ' order.
                                indexes(intDataCount) = i
                                intDataCount += 1
                        End Select
                    Next

                    '-------------------------------------------------------
                    'Copy collection of V4.2 to corresponding V6.2 items
                    '-------------------------------------------------------
                    sourceIndex = 0
                    If intDataCount > 0 Then
                        For Each sourceItem As OutDataV42.Device.UserAuth.CUserInfo In sourceList
                            ' Source items with any other flag are skipped and use up no slot.
                            Select Case sourceItem.EditFlag
                                ' Each source item with these flags takes the next collected
                                ' index; items beyond intDataCount are not written.
                                Case InDataV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     InDataV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     InDataV42.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If sourceIndex >= intDataCount Then Exit For
                                    ' ConvertItem fills the V6.2 object already held by the
                                    ' collection, so the change shows through destList without
                                    ' reassigning it; it also replaces that slot's Modified or
                                    ' Deleted flag with the one mapped from the source item.
                                    ConvertItem(sourceItem, .Item(indexes(sourceIndex)), oAppOption)
                                    sourceIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of slots written, never more than the number of qualifying
            ' slots, and 0 when none were found.
            Return sourceIndex
        End Function

        '-------------------------------------------------------------------------------------------------
        ' Summary  : Convert collection Item from Source to Dest 
        '-------------------------------------------------------------------------------------------------   
        ''' <summary>
        ''' Convert from CUserInfo V4.2 to CUserInfo V6.2
        ''' </summary>
        ''' <param name="source">[IN]source object</param>
        ''' <param name="dest">[IN/OUT]destination object</param>
        ''' <param name="oAppOption">[IN]Application setting object</param>
        ''' <returns>Converted item data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As OutDataV42.Device.UserAuth.CUserInfo, _
                                           ByVal dest As OutDataV62.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As PluginV20.InterfaceDefine.AppOption.CAppOption) As OutDataV62.Device.UserAuth.CUserInfo
            Dim intLp As Integer
            ' intCtdMax is reused as the last index of each counter list in turn; a list Count of
            ' 0 gives -1, so that loop body does not run.
            Dim intCtdMax As Integer
            Dim objReferAdd As OutDataV62.Device.UserAuth.Parameter.CUserReferLicenceGroup

            'Check source data null
            If source Is Nothing Then
                ' A Nothing source yields Nothing even when a destination was supplied, and that
                ' destination is left unchanged.
                Return Nothing
            End If

            'Check dist data null
            If dest Is Nothing Then
                ' The code below reads UserAuthData and AuthUserSetting.ReferLicence on the
                ' destination without a Nothing check, so those members must already exist on a
                ' supplied or newly built item.
                dest = New OutDataV62.Device.UserAuth.CUserInfo()
            End If

            'Set flagting
            With dest
                '------------------------------------------------------------------------------------------
                ' AuthUserSetting
                '------------------------------------------------------------------------------------------
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' AuthUserSetting has just been replaced by a fresh object from
                ' ConvertAuthUserSetting, whatever the destination held before. The card data
                ' below is therefore copied afterwards, because a copy made earlier would be lost.
                If source.UserAuthData IsNot Nothing Then

                    With .UserAuthData
                        ' Authentication data is carried over only for card authentication; for
                        ' any other method the destination's UserAuthData keeps its prior values
                        ' and no card data is copied into AuthUserSetting.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' dest is named explicitly because the enclosing With block refers to
                            ' UserAuthData, not to the item.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With

                End If
                '------------------------------------------------------------------------------------------
                ' AuthCounter
                '------------------------------------------------------------------------------------------
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one; when the source has no
                    ' counters, the destination's AuthCounter is kept as it was.
                    .AuthCounter = New OutDataV62.Device.UserAuth.Parameter.CAuthCounter()

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'Copy TotalCounterList
                        intCtdMax = source.AuthCounter.TotalCounterList.Count - 1
                        ' Each list is rebuilt from scratch and every entry is converted with a
                        ' Nothing destination, so the V6.2 lists hold new objects in the source's
                        ' order and count; each source list must exist, since its Count is read.
                        .TotalCounterList = New OutDataV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLp = 0 To intCtdMax
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLp), Nothing))
                        Next

                        'Copy CopyCounterList
                        intCtdMax = source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList = New OutDataV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLp = 0 To intCtdMax
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLp), Nothing))
                        Next

                        'Copy PrintCounterList
                        intCtdMax = source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList = New OutDataV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLp = 0 To intCtdMax
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLp), Nothing))
                        Next

                        'Copy ScanFaxCounterList
                        intCtdMax = source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList = New OutDataV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLp = 0 To intCtdMax
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLp), Nothing))
                        Next

                        'Copy TotalSizeCounterList
                        intCtdMax = source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters go through ConvertSizeCounter, which copies a size code,
                        ' while the lists above go through ConvertTypeCounter, which copies a
                        ' counter type.
                        .TotalSizeCounterList = New OutDataV62.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLp = 0 To intCtdMax
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLp), Nothing))
                        Next

                    End With
                End If

                'Update 2013/11/08 Start
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level is copied straight into the AuthUserSetting built at the
                    ' start of this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With


                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' The source's group list is not read. Instead, twenty groups numbered "1" to
                    ' "20" as strings are appended to whatever list the new AuthUserSetting starts
                    ' with, and only ReferGroupNo is set on each.
                    For intLp = 1 To 20
                        objReferAdd = New OutDataV62.Device.UserAuth.Parameter.CUserReferLicenceGroup

                        objReferAdd.ReferGroupNo = intLp.ToString
                        .ReferGroupList.Add(objReferAdd)
                    Next
                End With
                'Update 2013/11/08 End

                '------------------------------------------------------------------------------------------
                .EditFlag = ConvC.CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag is translated by GetEditFlag rather than assigned, since the V4.2
                ' and V6.2 flags are separate enum types.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' This is the supplied destination instance when one was given, otherwise the newly
            ' created item.
            Return dest

        End Function

        'Update 2013/12/09 Start
        '----------------------------------------------------------------
        'Summary Conversion function of a AuthUserSetting
        '-----------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As InDataV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As OutDataV62.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As PluginV20.InterfaceDefine.AppOption.CAppOption) _
                                                          As OutDataV62.Device.UserAuth.Parameter.CAuthUserSetting

            'check null destination
            If dest Is Nothing Then
                ' dest is ByRef, so a newly created object is also written back to the caller's
                ' variable; ConvertItem passes the literal Nothing and uses only the return value.
                ' source must not be Nothing, as its members are read without checks.
                dest = New OutDataV62.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            'Convert process
            With dest
                '-------------------------------------------------------------------------------
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                '===============================================================================
                'DF-04
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop
                ' SynchronizedTrack is derived rather than copied: a TrackName of Nothing or ""
                ' gives "Off", and any other text gives "On".
                If String.IsNullOrEmpty(.TrackName) = False Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '-------------------------------------------------------------------------------
                ' Convert parameter <FunctionLimit>
                '-------------------------------------------------------------------------------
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

                    ' Five of the copied flags also get a three-way string form: False gives
                    ' "Off", and True gives "All" when BulkFunctionConvertTrueIsColor is set, else
                    ' "BlackOnly". Example: IsEnableCopy True with the option False yields
                    ' EnableCopy2 "BlackOnly". oAppOption is read only for functions that are
                    ' enabled.
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                '-------------------------------------------------------------------------------
                ' Convert parameter <TotalPrint>
                '-------------------------------------------------------------------------------
                With .TotalPrint
                    ' The limit groups below are copied field by field into sub-objects the
                    ' destination already holds; none is created here, so the destination must
                    ' provide them.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '-------------------------------------------------------------------------------
                ' Convert parameter <BwPrint>
                '-------------------------------------------------------------------------------
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '-------------------------------------------------------------------------------
                ' Convert parameter <ColorPrint>
                '-------------------------------------------------------------------------------
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '-------------------------------------------------------------------------------------
                ' Convert phương thức <ColorSend>
                '------------------------------------------------------------------------------------- 

                With .ColorSend
                    ' Only the IsSend flag of ColorSend is carried over.
                    .IsSend = source.ColorSend.IsSend
                End With

                '-------------------------------------------------------------------------------
                ' Convert parameter <BoxNumberLimit>
                '-------------------------------------------------------------------------------
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' given, with no check that they agree.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' This is the same instance that the caller's dest now refers to.
            Return dest

        End Function
        'Update 2013/12/09 End

        '----------------------------------------------------------------
        'Summary Conversion function of a TypeCounter
        '----------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As InDataV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                 ByRef dest As OutDataV62.Device.UserAuth.Parameter.CTypeCounter) _
                                                As OutDataV62.Device.UserAuth.Parameter.CTypeCounter

            'check null destination
            If dest Is Nothing Then
                ' Uses the same create-when-Nothing ByRef pattern as ConvertAuthUserSetting, and
                ' source must not be Nothing; only CounterType and Count are copied.
                dest = New OutDataV62.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        '----------------------------------------------------------------
        'Summary Conversion function of a SizeCounter
        '----------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As InDataV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As OutDataV62.Device.UserAuth.Parameter.CSizeCounter) _
                                                 As OutDataV62.Device.UserAuth.Parameter.CSizeCounter
            'check null destination
            If dest Is Nothing Then
                ' A supplied destination is overwritten in place and returned; when none is given,
                ' ConvertItem gets a new object holding the size code and count.
                dest = New OutDataV62.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
