' Converts V345 user-authentication records into their V40 form, either by building a new V40
' collection or by overwriting chosen entries of an existing one. Both collection routines send
' each record through ConvertItem. ConvertItem rebuilds the user's setting block through
' ConvertAuthUserSetting and, when the source carries counters, rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. MoveCollection first picks destination slots by their
' V40 edit flag and then fills them in order from source entries picked by their V345 edit flag.
' All members are shared, and the class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V345toV40.UserAuth
    Public Class CUser
        '--------- for collection
        ''' <summary>
        ''' Create V40 Collection
        ''' </summary>
        Public Shared Function CreateCollection( _
                    ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection _
                    ) _
                    As DataObjectV40.Device.UserAuth.CUserInfoCollection

            '-----------------------------------------
            'create collection
            '-----------------------------------------
            Dim destList As New DataObjectV40.Device.UserAuth.CUserInfoCollection()

            ' Each source entry yields a newly created V40 item, since Nothing is passed as the
            ' target. A Nothing entry in the source list makes ConvertItem return Nothing, which
            ' is then added as is. An empty source list gives an empty collection.
            For Each source As DataObjectV345.Device.UserAuth.CUserInfo In sourceList

                'add collection
                destList.Add(ConvertItem( _
                                        source, _
                                        Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Convert V345 Collection to V40 Collection after collection replace 
        ''' </summary>
        Public Shared Function MoveCollection( _
                    ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                    ByRef destList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                    ByVal intStartIndex As Integer _
                    ) _
                    As Integer

            ' Holds the destination indexes of the slots that may be overwritten; it stays Nothing
            ' until the first match, when ReDim Preserve creates it.
            Dim intDestListNewAddedItemIndex() As Integer = Nothing
            ' Number of slots found so far, which is also the next free position in the index
            ' array.
            Dim intNewAddedItemIndex As Integer = 0
            ' Number of source entries written so far; it is returned as the count of moved items.
            Dim intMyIndex As Integer = 0

            ' Only items at collected positions are changed: the list is never grown, shrunk or
            ' reassigned, even though it is passed ByRef.
            With destList
                '-----------------------------------------
                'get new added item index
                '-----------------------------------------
                If intStartIndex <= (.Count - 1) Then
                    ' Reached only when intStartIndex lies within the list; otherwise the whole
                    ' body is skipped and 0 is returned.
                    For i As Integer = intStartIndex To (.Count - 1) Step 1
                        ' Only V40 items flagged Appended or Modified become candidate slots; an
                        ' item with any other flag is neither collected nor changed.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Grows the array by exactly one slot per match while keeping the
                                ' indexes already stored.
                                ReDim Preserve intDestListNewAddedItemIndex(intNewAddedItemIndex)
                                intDestListNewAddedItemIndex(intNewAddedItemIndex) = i
                                intNewAddedItemIndex += 1

                            Case Else
                            'Nothing

                        End Select
                    Next

                    '-----------------------------------------
                    'convert new added item data
                    '-----------------------------------------
                    If intNewAddedItemIndex > 0 Then
                        ' Pairing is by order: the n-th source entry flagged Invalid, Update or
                        ' Delete overwrites the destination entry at the n-th collected position.
                        ' Once every collected position is filled, the loop stops and the
                        ' remaining such entries are not moved.
                        For Each item As DataObjectV345.Device.UserAuth.CUserInfo _
                                        In sourceList

                            ' Source entries are chosen by the V345 flags NotRegistered, Modified
                            ' or Deleted; all other source entries are skipped and do not use up a
                            ' slot.
                            Select Case item.EditFlag
                                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                                        DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    '-----------------------------------------
                                    'update the new added data
                                    '-----------------------------------------
                                    If intMyIndex >= intNewAddedItemIndex Then Exit For
                                    ' ConvertItem fills the existing V40 object in place, so its
                                    ' return value is not needed. Example: from intStartIndex 2,
                                    ' the destination flags are Appended at 2, another flag at 3
                                    ' and Modified at 4, which gives slots {2, 4}. With source
                                    ' flags Modified, another flag, Deleted and NotRegistered, the
                                    ' first entry goes to index 2 and the third to index 4. The
                                    ' fourth hits Exit For, so 2 is returned.
                                    ConvertItem(item, _
                                            .Item(intDestListNewAddedItemIndex(intMyIndex)))

                                    ' Advances to the next collected slot; after the loop this is
                                    ' also the number of items moved.
                                    intMyIndex += 1

                                Case Else
                                'Nothing: dont update old data

                            End Select
                        Next
                    End If
                Else
                    'Nothing
                End If

            End With

            'get new added item count  
            Return intMyIndex
        End Function

        ''' <summary>
        ''' Convert DataObjectV345.CUserInfo to DataObjectV40.CUserInfo
        ''' </summary>
        Public Shared Function ConvertItem( _
                        ByVal source As DataObjectV345.Device.UserAuth.CUserInfo, _
                        ByVal dest As DataObjectV40.Device.UserAuth.CUserInfo _
                        ) _
                    As DataObjectV40.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing at once and leaves any supplied dest unchanged.
            If source Is Nothing Then
                Return Nothing
            Else
                '-----------------------------------------
                'create new object if null
                '-----------------------------------------
                If dest Is Nothing Then
                    ' Without a target a new V40 item is made; with one, that same object is
                    ' filled and returned, which is what MoveCollection relies on.
                    dest = New DataObjectV40.Device.UserAuth.CUserInfo()
                End If

                ' Order within the block: AuthUserSetting is always replaced by a fresh object
                ' built from the source. AuthCounter and the refer-licence data are set only when
                ' the source has an AuthCounter. The edit flag and the counter-clear switch are
                ' copied last. When an existing item is filled from a source without an
                ' AuthCounter, the item's previous AuthCounter is left in place.
                With dest
                    '-----------------------------------------
                    'convert Simple Propertyes
                    '-----------------------------------------
                    .AuthUserSetting = ConvertAuthUserSetting( _
                                                source.AuthUserSetting, _
                                                Nothing)

                    '-----------------------------------------
                    'convert Reference Propertyes
                    '-----------------------------------------
                    '------------------
                    'AuthCounter
                    '------------------
                    If source.AuthCounter Is Nothing Then
                        'Nothing to convert
                    Else
                        '------------------
                        'create obj
                        '------------------
                        .AuthCounter = New DataObjectV40.Device.UserAuth.Parameter.CAuthCounter()

                        ' The new AuthCounter gets fresh collections for all five counter lists,
                        ' each filled in source order, so no entry from an earlier AuthCounter
                        ' survives.
                        With .AuthCounter
                            '------------------
                            'convert Simple Propertyes
                            '------------------
                            .AuthNo = source.AuthCounter.AuthNo
                            .UserType = source.AuthCounter.UserType

                            '------------------
                            'convert Reference Propertyes
                            '------------------
                            Dim i As Integer = 0

                            '------------------
                            'TotalCounterList
                            '------------------
                            .TotalCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                            ' Each source counter list is read through Count directly, so all five
                            ' lists must be non-null whenever AuthCounter is set; an empty list
                            ' gives an empty V40 collection.
                            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add( _
                                        ConvertTypeCounter( _
                                            source.AuthCounter.TotalCounterList(i), _
                                            Nothing))
                            Next

                            '------------------
                            'CopyCounterList
                            '------------------
                            .CopyCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                            ' Same element-by-element conversion as the total counters, into its
                            ' own new collection.
                            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add( _
                                        ConvertTypeCounter( _
                                            source.AuthCounter.CopyCounterList(i), _
                                            Nothing))
                            Next

                            '------------------
                            'PrintCounterList
                            '------------------
                            .PrintCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add( _
                                        ConvertTypeCounter( _
                                            source.AuthCounter.PrintCounterList(i), _
                                            Nothing))
                            Next

                            '------------------
                            'ScanFaxCounterList
                            '------------------
                            .ScanFaxCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                            ' Scan and fax counters use the same CTypeCounter conversion as the
                            ' other type-counter lists.
                            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add( _
                                        ConvertTypeCounter( _
                                            source.AuthCounter.ScanFaxCounterList(i), _
                                            Nothing))
                            Next

                            '------------------
                            'TotalSizeCounterList
                            '------------------
                            .TotalSizeCounterList = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection()
                            ' Size counters go through ConvertSizeCounter instead of
                            ' ConvertTypeCounter, keeping SizeCode rather than CounterType.
                            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add( _
                                        ConvertSizeCounter( _
                                            source.AuthCounter.TotalSizeCounterList(i), _
                                            Nothing))
                            Next
                        End With

                        '-----------------------------------------
                        'convert ReferLicenceGroup
                        '-----------------------------------------
                        '------------------
                        'IsEnableReferLevel
                        '------------------
                        With .AuthUserSetting.ReferLicence.ReferLevelSetting

                            ' This copy sits inside the AuthCounter branch, so a source without an
                            ' AuthCounter leaves the refer level at whatever the new
                            ' AuthUserSetting holds. It writes through the V40 AuthUserSetting
                            ' assigned above, so that object's ReferLicence chain must already be
                            ' non-null.
                            .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                            .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                        End With

                        '------------------
                        'ReferGroupList
                        '------------------
                        With .AuthUserSetting.ReferLicence.ReferGroupSetting

                            Dim referGroup As DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            ' Exactly 20 groups are appended, numbered 1 to 20, whatever the
                            ' source holds; no source group data is read. They go into the list of
                            ' the AuthUserSetting created earlier in this call, not into one from
                            ' a previous conversion.
                            For i As Integer = 1 To 20 Step 1

                                referGroup = New DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                                ' i.ToString gives plain digits without padding, for example "7"
                                ' and "20".
                                referGroup.ReferGroupNo = i.ToString()

                                .ReferGroupList.Add( _
                                        referGroup)
                            Next

                        End With
                    End If

                    '-----------------------------------------
                    'convert EditFlag.
                    '-----------------------------------------
                    .EditFlag = V345toV40.Common.CCommon.GetEditFlag( _
                                                source.EditFlag)

                    '-----------------------
                    'IsExecuteCounterClear
                    '-----------------------
                    .IsExecuteCounterClear = source.IsExecuteCounterClear

                End With

                ' This is the same instance as dest when one was given.
                Return dest
            End If

        End Function

        '---------------------------
        'Device.UserAuth.Parameter
        '---------------------------
        ''' <summary>
        ''' Convert CAuthUserSetting
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
                        ByVal source As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting _
                        ) _
                    As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

            '-----------------------------------------
            'create new object if null
            '-----------------------------------------
            If dest Is Nothing Then
                ' Because dest is ByRef, the newly created object is also written back to the
                ' caller's variable. ConvertItem passes Nothing, so from there a new object is
                ' always built.
                dest = New DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            ' source and each of its sub-objects are read without a Nothing check. The nested With
            ' blocks write into dest's existing FunctionLimit, TotalPrint, BwPrint, ColorPrint,
            ' ColorSend and BoxNumberLimit objects rather than creating them, so those objects
            ' must already be present.
            With dest
                '-----------------------------------------
                'convert Simple Propertyes
                '-----------------------------------------
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                ' The password text and its overwrite switch are carried across unchanged, like
                ' every other field in this group.
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                '-----------------------------------------
                'convert Reference Propertyes
                '-----------------------------------------
                '------------------
                'FunctionLimit
                '------------------
                With .FunctionLimit

                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                End With

                '------------------
                'TotalPrint
                '------------------
                With .TotalPrint

                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '------------------
                'BwPrint
                '------------------
                With .BwPrint

                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '------------------
                'ColorPrint
                '------------------
                With .ColorPrint

                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '------------------
                'ColorSend
                '------------------
                With .ColorSend

                    .IsSend = source.ColorSend.IsSend
                End With

                '------------------
                'BoxNumberLimit
                '------------------
                With .BoxNumberLimit

                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied separately;
                    ' no value is derived from the other pair.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue

                End With
            End With

            ' Returns the same object that dest now holds.
            Return dest
        End Function

        ''' <summary>
        ''' Convert CTypeCounter
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                        ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
                        ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter _
                        ) _
                    As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

            '-----------------------------------------
            'create new object if null
            '-----------------------------------------
            If dest Is Nothing Then
                ' A new target is created when dest is Nothing, handed back through ByRef and also
                ' returned; ConvertItem always passes Nothing here.
                dest = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                '-----------------------------------------
                'convert Simple Propertyes
                '-----------------------------------------
                .CounterType = source.CounterType
                ' Only CounterType and Count are copied, and source must be non-null.
                .Count = source.Count

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert CSizeCounter
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                        ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
                        ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter _
                        ) _
                    As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

            '-----------------------------------------
            'create new object if null
            '-----------------------------------------
            If dest Is Nothing Then
                ' Uses the same create-if-missing rule as ConvertTypeCounter.
                dest = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                '-----------------------------------------
                'convert Simple Propertyes
                '-----------------------------------------
                .SizeCode = source.SizeCode
                ' Copies SizeCode and Count; a Nothing source is not handled.
                .Count = source.Count

            End With

            Return dest
        End Function

    End Class
End Namespace
