' Derives filtered collections from a device's two address snapshots, DeviceData and
' DeviceDataB02, by pairing their abbreviations, group abbreviations and program keys at the same
' index and choosing entries by EditFlag. The register builders keep Appended or Modified entries,
' and the delete builders keep entries flagged Deleted in both snapshots. The public-box builders
' turn Appended or Modified entries that send to "Box" without a BoxID into new CBoxInfo items.
' They record, in a caller-supplied Hashtable, which AbbrNo or KeyNo each new box came from.
' UpdateBoxNameForAddress later copies box names from a CUserBoxList back onto entries whose BoxID
' matches.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address

Namespace SdkLibV422.Converter

    ''' <summary>
    ''' Holds only Shared members and no state, so every call works purely on its arguments and on
    ''' the collections reachable from them.
    ''' </summary>
    Public Class CAddressDataUtility

#Region "Add Private Functions"

        ''' <summary>
        ''' Walks the device-side and B02-side abbreviation lists in step and returns copies of the
        ''' device-side entries that are Appended or Modified, for use as the set to register.
        ''' </summary>
        Public Shared Function CreateRegistAbbrList(ByVal device As CDevice) As CAbbrCollection

            Dim oAbbrFromDevice As CAbbr
            Dim oAbbrListFromDevice As CAbbrCollection
            Dim oAbbrListFromDeviceB02 As CAbbrCollection
            Dim oAbbr As CAbbr
            Dim oAbbrCollection As CAbbrCollection

            'Get oAbbrCollection of oDataDeviceB02 
            oAbbrListFromDeviceB02 = device.DeviceDataB02.Address.AbbrCollection

            'Get oAbbrCollection of oDevice 
            oAbbrListFromDevice = device.DeviceData.Address.AbbrCollection

            'Create new oAbbrCollection 
            oAbbrCollection = New CAbbrCollection

            'Verify oAbbrCollection of Device and oAbbrCollection of DeviceB02, so it have different count 
            If oAbbrListFromDeviceB02.Count <> oAbbrListFromDevice.Count Then
                ' A count mismatch means the lists cannot be paired by index, so the caller gets
                ' Nothing rather than an empty collection and must test for it; for example, 3
                ' device entries against 4 B02 entries return Nothing.
                Return Nothing
            End If

            ' Position k in one list is assumed to describe the same abbreviation as position k in
            ' the other, so the order of both lists must match.
            For k = 0 To oAbbrListFromDeviceB02.Count - 1
                oAbbr = oAbbrListFromDeviceB02.Item(k)
                oAbbrFromDevice = oAbbrListFromDevice.Item(k)
                'Check MAJOR 3 
                Select Case oAbbrFromDevice.EditFlag
                    ' Entries deleted on the device side are never registered.
                    Case EEditFlag.Deleted
                        Continue For
                    ' Only the device-side flag decides here; the B02 entry at the same index is
                    ' read but does not affect these cases.
                    Case EEditFlag.Appended, EEditFlag.Modified
                        oAbbrCollection.Add(oAbbrFromDevice.Copy)
                    Case EEditFlag.DELETED
                        If oAbbr.EditFlag = EEditFlag.Deleted Then
                            oAbbrCollection.Add(oAbbrFromDevice.Copy)
                        End If
                End Select
            Next

            ' If no entry qualifies, the result is an empty collection, not Nothing.
            Return oAbbrCollection

        End Function

        ''' <summary>
        ''' Lists the boxes that still have to be created: each Appended or Modified abbreviation
        ''' that sends to a box with no BoxID yields a CBoxInfo carrying only its box name, and
        ''' linkList records which AbbrNo produced it.
        ''' </summary>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As CAbbrCollection, ByVal linkList As Hashtable) As CUserBoxList
            Dim oResultBoxList As CUserBoxList = New CUserBoxList
            Dim oBoxInfo As CBoxInfo
            Dim _idx_Ret_ As Integer

            ' Empty or Nothing input returns an empty list and leaves linkList untouched, so
            ' linkList may then be Nothing without harm.
            If list Is Nothing OrElse list.Count = 0 Then Return oResultBoxList

            For _idx_List_ As Integer = 0 To list.Count - 1


                ' The empty Appended/Modified branch falls through to the box checks, and every
                ' other flag skips the entry.
                Select Case list.Item(_idx_List_).EditFlag
                    Case EEditFlag.Appended, EEditFlag.Modified
                    Case Else
                        Continue For
                End Select

                ' String.Equals here is ordinal and case-sensitive, so "box" does not match, and a
                ' Nothing SendMode would throw.
                If list.Item(_idx_List_).SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    ' OrElse stops before Equals when BoxID is Nothing, so both Nothing and ""
                    ' count as having no box yet; entries that already have a BoxID are skipped.
                    If list.Item(_idx_List_).SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse
                    list.Item(_idx_List_).SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then

                        oBoxInfo = New CBoxInfo
                        oBoxInfo.ComInf.BoxName = list.Item(_idx_List_).SendConfiguration.AddressInfo.BoxMode.Name
                        ' The key is whatever Add returns for the new box, so callers can map a
                        ' created box back to its entry; for example, if AbbrNo 12 qualifies,
                        ' linkList gets that return value mapped to 12, and an existing key is
                        ' overwritten.
                        _idx_Ret_ = oResultBoxList.Add(oBoxInfo)
                        linkList(_idx_Ret_) = list.Item(_idx_List_).AbbrNo
                    End If
                End If
            Next

            Return oResultBoxList
        End Function

        ''' <summary>
        ''' Same selection as the abbreviation overload, applied to program keys, with KeyNo stored
        ''' in linkList instead of AbbrNo.
        ''' </summary>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As CProgramKeyCollection, ByVal linkList As Hashtable) As CUserBoxList
            Dim oResultBoxList As CUserBoxList = New CUserBoxList
            Dim oBoxInfo As CBoxInfo
            Dim _idx_Ret_ As Integer

            If list Is Nothing OrElse list.Count = 0 Then Return oResultBoxList

            For _idx_List_ As Integer = 0 To list.Count - 1


                Select Case list.Item(_idx_List_).EditFlag
                    Case EEditFlag.Appended, EEditFlag.Modified
                    Case Else
                        Continue For
                End Select

                If list.Item(_idx_List_).SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If list.Item(_idx_List_).SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse
                    list.Item(_idx_List_).SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then

                        oBoxInfo = New CBoxInfo
                        oBoxInfo.ComInf.BoxName = list.Item(_idx_List_).SendConfiguration.AddressInfo.BoxMode.Name
                        _idx_Ret_ = oResultBoxList.Add(oBoxInfo)
                        ' linkList is written only for qualifying keys, so any entries it already
                        ' held for other keys remain.
                        linkList(_idx_Ret_) = list.Item(_idx_List_).KeyNo
                    End If
                End If
            Next

            Return oResultBoxList
        End Function

        ''' <summary>
        ''' Group-abbreviation counterpart of CreateRegistAbbrList, with the same index pairing and
        ''' the same flag rules.
        ''' </summary>
        Public Shared Function CreateRegistGroupAbbrList(ByVal device As CDevice) As CGroupAbbrCollection
            Dim oGroupAbbrFromDevice As CGroupAbbr
            Dim oGroupAbbrListFromDevice As CGroupAbbrCollection
            Dim oGroupAbbrListFromDeviceB02 As CGroupAbbrCollection
            Dim oGroupAbbr As CGroupAbbr
            Dim oGourpAbbrCollection As CGroupAbbrCollection

            'Get oAbbrCollection of oDataDeviceB02 
            oGroupAbbrListFromDeviceB02 = device.DeviceDataB02.Address.GroupAbbrCollection

            'Get oAbbrCollection of oDevice 
            oGroupAbbrListFromDevice = device.DeviceData.Address.GroupAbbrCollection

            'Create new oAbbrCollection 
            oGourpAbbrCollection = New CGroupAbbrCollection

            'Verify oAbbrCollection of Device and oAbbrCollection of DeviceB02, so it have different count 
            If oGroupAbbrListFromDeviceB02.Count <> oGroupAbbrListFromDevice.Count Then
                ' As with abbreviations, unequal counts return Nothing instead of an empty
                ' collection.
                Return Nothing
            End If

            ' Pairing is again by position, so both group lists must be in matching order.
            For k = 0 To oGroupAbbrListFromDeviceB02.Count - 1
                oGroupAbbr = oGroupAbbrListFromDeviceB02.Item(k)
                oGroupAbbrFromDevice = oGroupAbbrListFromDevice.Item(k)
                'Check MAJOR 3 
                Select Case oGroupAbbrFromDevice.EditFlag
                    Case EEditFlag.Deleted
                        Continue For
                    Case EEditFlag.Appended, EEditFlag.Modified
                        oGourpAbbrCollection.Add(oGroupAbbrFromDevice.Copy)
                    Case EEditFlag.DELETED
                        If oGroupAbbr.EditFlag = EEditFlag.Deleted Then
                            oGourpAbbrCollection.Add(oGroupAbbrFromDevice.Copy)
                        End If
                End Select
            Next

            Return oGourpAbbrCollection
        End Function

        ''' <summary>
        ''' Program-key counterpart of CreateRegistAbbrList; it returns copies of the device-side
        ''' keys that are Appended or Modified.
        ''' </summary>
        Public Shared Function CreateRegistProgramKeyList(ByVal device As CDevice) As CProgramKeyCollection
            Dim oProgramKeyFromDevice As CProgramKey
            Dim oProgramKeyListFromDevice As CProgramKeyCollection
            Dim oProgramKeyListFromDeviceB02 As CProgramKeyCollection
            Dim oProgramKey As CProgramKey
            Dim oProgramKeyCollection As CProgramKeyCollection

            'Get oAbbrCollection of oDataDeviceB02 
            oProgramKeyListFromDeviceB02 = device.DeviceDataB02.Address.ProgramKeyCollection

            'Get oAbbrCollection of oDevice 
            oProgramKeyListFromDevice = device.DeviceData.Address.ProgramKeyCollection

            'Create new oAbbrCollection 
            oProgramKeyCollection = New CProgramKeyCollection

            'Verify oAbbrCollection of Device and oAbbrCollection of DeviceB02, so it have different count 
            If oProgramKeyListFromDeviceB02.Count <> oProgramKeyListFromDevice.Count Then
                ' Unequal counts give Nothing, which the caller must tell apart from an empty
                ' result.
                Return Nothing
            End If

            For k = 0 To oProgramKeyListFromDeviceB02.Count - 1
                oProgramKey = oProgramKeyListFromDeviceB02.Item(k)
                oProgramKeyFromDevice = oProgramKeyListFromDevice.Item(k)
                'Check MAJOR 3 
                Select Case oProgramKeyFromDevice.EditFlag
                    Case EEditFlag.Deleted
                        Continue For
                    Case EEditFlag.Appended, EEditFlag.Modified
                        oProgramKeyCollection.Add(oProgramKeyFromDevice.Copy)
                    Case EEditFlag.DELETED
                        If oProgramKey.EditFlag = EEditFlag.Deleted Then
                            oProgramKeyCollection.Add(oProgramKeyFromDevice.Copy)
                        End If
                End Select
            Next

            Return oProgramKeyCollection
        End Function

        ''' <summary>
        ''' Returns copies of device-side abbreviations flagged Deleted, but only when the B02 entry
        ''' at the same index is Deleted too; for example, device flags [Deleted, Modified] with B02
        ''' flags [Deleted, Deleted] yield just the first entry.
        ''' </summary>
        Public Shared Function CreateDeleteAbbrList(ByVal device As CDevice) As CAbbrCollection

            Dim oAbbr As CAbbr
            Dim oAbbrCollection As CAbbrCollection
            Dim oAbbrListFromDevice As CAbbrCollection
            Dim oAbbrListFromDeviceB02 As CAbbrCollection
            Dim oAbbrFromDeviceB02 As CAbbr

            'Get oAbbrCollection of oDataDeviceB02 
            oAbbrListFromDeviceB02 = device.DeviceDataB02.Address.AbbrCollection

            'Get oAbbrCollection of oDevice 
            oAbbrListFromDevice = device.DeviceData.Address.AbbrCollection

            'Create new oAbbrCollection 
            oAbbrCollection = New CAbbrCollection

            'Verify oAbbrCollection of Device and oAbbrCollection of DeviceB02, so it have different count 
            If oAbbrListFromDeviceB02.Count <> oAbbrListFromDevice.Count Then
                ' Unequal counts return Nothing, so a caller cannot treat the result as always
                ' iterable.
                Return Nothing
            End If

            For k = 0 To oAbbrListFromDeviceB02.Count - 1
                oAbbrFromDeviceB02 = oAbbrListFromDeviceB02.Item(k)
                oAbbr = oAbbrListFromDevice.Item(k)
                'Check MAJOR 3 
                Select Case oAbbr.EditFlag
                    ' Any other flag falls out of the Select without adding anything.
                    Case EEditFlag.Deleted, EEditFlag.Deleted
                        If oAbbrFromDeviceB02.EditFlag = EEditFlag.DELETED Then
                            ' The device-side entry is copied, not the B02 one, even though both
                            ' flags are checked.
                            oAbbrCollection.Add(oAbbr.Copy)
                        End If

                End Select
            Next


            Return oAbbrCollection

        End Function

        ''' <summary>
        ''' Group-abbreviation counterpart of CreateDeleteAbbrList: an entry is kept only if both
        ''' snapshots flag it Deleted at the same index.
        ''' </summary>
        Public Shared Function CreateDeleteGroupAbbrList(ByVal device As CDevice) As CGroupAbbrCollection
            Dim oGroupAbbr As CGroupAbbr
            Dim oGroupAbbrCollection As CGroupAbbrCollection
            Dim oGroupAbbrListFromDevice As CGroupAbbrCollection
            Dim oGroupAbbrListFromDeviceB02 As CGroupAbbrCollection
            Dim oGroupAbbrFromDeviceB02 As CGroupAbbr

            'Get oAbbrCollection of oDataDeviceB02 
            oGroupAbbrListFromDeviceB02 = device.DeviceDataB02.Address.GroupAbbrCollection

            'Get oAbbrCollection of oDevice 
            oGroupAbbrListFromDevice = device.DeviceData.Address.GroupAbbrCollection

            'Create new oAbbrCollection 
            oGroupAbbrCollection = New CGroupAbbrCollection

            'Verify oAbbrCollection of Device and oAbbrCollection of DeviceB02, so it have different count 
            If oGroupAbbrListFromDeviceB02.Count <> oGroupAbbrListFromDevice.Count Then
                ' Unequal counts return Nothing.
                Return Nothing
            End If

            For k = 0 To oGroupAbbrListFromDeviceB02.Count - 1
                oGroupAbbrFromDeviceB02 = oGroupAbbrListFromDeviceB02.Item(k)
                oGroupAbbr = oGroupAbbrListFromDevice.Item(k)
                'Check MAJOR 3 
                Select Case oGroupAbbr.EditFlag
                    Case EEditFlag.Deleted, EEditFlag.Deleted
                        If oGroupAbbrFromDeviceB02.EditFlag = EEditFlag.DELETED Then
                            oGroupAbbrCollection.Add(oGroupAbbr.Copy)
                        End If

                End Select
            Next


            Return oGroupAbbrCollection

        End Function

        ''' <summary>
        ''' Program-key counterpart of CreateDeleteAbbrList, with the same both-sides-Deleted rule.
        ''' </summary>
        Public Shared Function CreateDeleteProgramKeyList(ByVal device As CDevice) As CProgramKeyCollection
            Dim oProgramKey As CProgramKey
            Dim oProgramKeyCollection As CProgramKeyCollection
            Dim oProgramKeyListFromDevice As CProgramKeyCollection
            Dim oProgramKeyListFromDeviceB02 As CProgramKeyCollection
            Dim oProgramKeyFromDeviceB02 As CProgramKey

            'Get oAbbrCollection of oDataDeviceB02 
            oProgramKeyListFromDeviceB02 = device.DeviceDataB02.Address.ProgramKeyCollection

            'Get oAbbrCollection of oDevice 
            oProgramKeyListFromDevice = device.DeviceData.Address.ProgramKeyCollection

            'Create new oAbbrCollection 
            oProgramKeyCollection = New CProgramKeyCollection

            'Verify oAbbrCollection of Device and oAbbrCollection of DeviceB02, so it have different count 
            If oProgramKeyListFromDeviceB02.Count <> oProgramKeyListFromDevice.Count Then
                ' Unequal counts return Nothing.
                Return Nothing
            End If

            For k = 0 To oProgramKeyListFromDeviceB02.Count - 1
                oProgramKeyFromDeviceB02 = oProgramKeyListFromDeviceB02.Item(k)
                oProgramKey = oProgramKeyListFromDevice.Item(k)
                'Check MAJOR 3 
                Select Case oProgramKey.EditFlag
                    Case EEditFlag.Deleted, EEditFlag.Deleted
                        If oProgramKeyFromDeviceB02.EditFlag = EEditFlag.DELETED Then
                            oProgramKeyCollection.Add(oProgramKey.Copy)
                        End If

                End Select
            Next


            Return oProgramKeyCollection

        End Function

        ''' <summary>
        ''' Scans one collection and returns copies of the entries whose EditFlag is Deleted; an
        ''' empty input yields an empty result, and a Nothing input would throw at Count.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As CAbbrCollection) As CAbbrCollection

            Dim oAbbrFromDevice As CAbbr
            Dim oResultCollection As New CAbbrCollection

            'Check Abbr in oAbbrCollection with EditFlag.DELETED
            For k = 0 To _AbbrCollection.Count - 1
                oAbbrFromDevice = _AbbrCollection.Item(k)
                'Check MAJOR 3 
                If oAbbrFromDevice.EditFlag = EEditFlag.DELETED Then
                    oResultCollection.Add(_AbbrCollection.Item(k).Copy)
                End If
            Next

            Return oResultCollection
        End Function

        ''' <summary>
        ''' Same scan for group abbreviations, returning new copies and leaving the input unchanged.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As CGroupAbbrCollection) As CGroupAbbrCollection

            Dim oGroupAbbrFromDevice As CGroupAbbr
            Dim oResultCollection As New CGroupAbbrCollection

            'Check Abbr in oAbbrCollection with EditFlag.DELETED
            For k = 0 To _GroupAbbrCollection.Count - 1
                oGroupAbbrFromDevice = _GroupAbbrCollection.Item(k)
                'Check MAJOR 3 
                If oGroupAbbrFromDevice.EditFlag = EEditFlag.DELETED Then
                    oResultCollection.Add(_GroupAbbrCollection.Item(k).Copy)
                End If
            Next

            Return oResultCollection
        End Function

        ''' <summary>
        ''' Same scan for program keys, again returning copies and never the input's own objects.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As CProgramKeyCollection) As CProgramKeyCollection

            Dim oProgramKeyFromDevice As CProgramKey
            Dim oResultCollection As New CProgramKeyCollection

            'Check Abbr in oAbbrCollection with EditFlag.DELETED
            For k = 0 To _ProgramKeyCollection.Count - 1
                oProgramKeyFromDevice = _ProgramKeyCollection.Item(k)
                'Check MAJOR 3 
                If oProgramKeyFromDevice.EditFlag = EEditFlag.DELETED Then
                    oResultCollection.Add(_ProgramKeyCollection.Item(k).Copy)
                End If
            Next

            Return oResultCollection
        End Function

        ''' <summary>
        ''' Modifies the given abbreviations in place: each one whose BoxID matches a box in
        ''' oUserBoxList gets that box's current name.
        ''' </summary>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As CAbbrCollection, ByVal oUserBoxList As CUserBoxList)
            ' Nothing or empty input on either side leaves every entry unchanged.
            If oAbbrCollection Is Nothing Then Return
            If oAbbrCollection.Count = 0 Then Return
            If oUserBoxList Is Nothing Then Return
            If oUserBoxList.Count = 0 Then Return

            ' Maps BoxID to box name; if two boxes share a BoxID, the later one in the list wins.
            Dim _boxIdVsNameTable As Hashtable = New Hashtable
            For _idx_box_ As Integer = 0 To oUserBoxList.Count - 1
                _boxIdVsNameTable(oUserBoxList.Item(_idx_box_).BoxID) = _
                oUserBoxList.Item(_idx_box_).ComInf.BoxName
            Next

            Dim _boxId As String
            For _idx_abbr_ As Integer = 0 To oAbbrCollection.Count - 1
                _boxId = oAbbrCollection.Item(_idx_abbr_).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' Only numeric BoxIDs are looked up, so "" and "abc" are skipped; for example,
                ' BoxID "5" whose box is named "Sales" sets the name to "Sales".
                If Not _boxId Is Nothing AndAlso IsNumeric(_boxId) AndAlso _boxIdVsNameTable.Contains(_boxId) Then
                    ' Convert.ToString turns a Nothing box name into an empty string rather than
                    ' Nothing.
                    oAbbrCollection.Item(_idx_abbr_).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(_boxIdVsNameTable(_boxId))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Program-key counterpart of the abbreviation overload; it also renames matching entries
        ''' in place and returns nothing.
        ''' </summary>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As CProgramKeyCollection, ByVal oUserBoxList As CUserBoxList)
            If oProgramKeyCollection Is Nothing Then Return
            If oProgramKeyCollection.Count = 0 Then Return
            If oUserBoxList Is Nothing Then Return
            If oUserBoxList.Count = 0 Then Return

            ' Built afresh on each call from the current box list, so names come from whatever
            ' that list holds at call time.
            Dim _boxIdVsNameTable As Hashtable = New Hashtable
            For _idx_box_ As Integer = 0 To oUserBoxList.Count - 1
                _boxIdVsNameTable(oUserBoxList.Item(_idx_box_).BoxID) = _
                oUserBoxList.Item(_idx_box_).ComInf.BoxName
            Next

            Dim _boxId As String
            For _idx_abbr_ As Integer = 0 To oProgramKeyCollection.Count - 1
                _boxId = oProgramKeyCollection.Item(_idx_abbr_).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' The same numeric and existence checks apply; entries whose BoxID is missing from
                ' the table keep their current name.
                If Not _boxId Is Nothing AndAlso IsNumeric(_boxId) AndAlso _boxIdVsNameTable.Contains(_boxId) Then
                    oProgramKeyCollection.Item(_idx_abbr_).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(_boxIdVsNameTable(_boxId))

                End If
            Next
        End Sub

#End Region
    End Class

End Namespace
