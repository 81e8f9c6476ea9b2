' Works out which address-book entries of a device must be written or removed by comparing two
' parallel collections slot by slot: the DeviceDataB02 (or DeviceDataB02VLAN) collections, held as
' originalList, and the DeviceData (or DeviceDataVLAN) collections, held as updateList. The
' CreateRegist* functions collect entries to register and the CreateDelete* functions collect
' entries to delete, each returning copies of the updated-side entries. The register list can then
' go to CreateCreatePublicBoxList, which builds new user boxes for box-send entries that have no
' BoxID yet and records which entry each box came from. CheckPublicBoxListForDeviceLock tests the
' same condition without building anything. UpdateBoxNameForAddress writes box names back into
' entries by BoxID, and GetRegisteredData filters a collection down to Registered entries. Every
' member is Shared and works only on the objects passed in, so there is no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbrCollection
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box.CUserBoxList

Namespace SdkLibV71.Converter
''' <summary>
''' Each of the three entry kinds (CAbbr, CGroupAbbr, CProgramKey) gets its own overload or
''' near-identical copy of every algorithm. A change to one selection rule normally has to be made
''' in all its copies to keep them consistent.
''' </summary>
Public Class CAddressDataUtility

    ''' <summary>
    ''' Builds the list of individual entries to register by pairing originalList(idx) with
    ''' updateList(idx), so both collections must hold the same slots in the same order.
    ''' </summary>
    Public Shared Function CreateRegistAbbrList( _
            ByVal device As DataObjectV71.CDevice, _
            Optional ByVal isVLAN As Boolean = False) As DataObjectV71.Device.Address.CAbbrCollection

        Dim originalList As DataObjectV71.Device.Address.CAbbrCollection
        Dim updateList As DataObjectV71.Device.Address.CAbbrCollection
        ' isVLAN only selects which pair of device data sets is compared; the selection logic
        ' below is the same for both.
        If isVLAN Then
            originalList = device.DeviceDataB02VLAN.Address.AbbrCollection
            updateList = device.DeviceDataVLAN.Address.AbbrCollection
        Else
            originalList = device.DeviceDataB02.Address.AbbrCollection
            updateList = device.DeviceData.Address.AbbrCollection
        End If
        Dim oAbbr As DataObjectV71.Device.Address.CAbbr
        Dim uAbbr As DataObjectV71.Device.Address.CAbbr
        Dim list As New DataObjectV71.Device.Address.CAbbrCollection
        ' A count mismatch means the slots cannot be paired, so the function returns Nothing
        ' rather than an empty list. Callers must treat Nothing (cannot compare) differently from
        ' an empty collection (nothing to register).
        If originalList.Count <> updateList.Count Then
            Return Nothing
        End If
        For idx As Integer = 0 To originalList.Count - 1
            oAbbr = originalList(idx)
            uAbbr = updateList(idx)
            ' The decision is driven by the updated entry's flag; the original flag is consulted
            ' only in the Registered case.
            Select Case uAbbr.EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Continue For
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    ' Appended and Modified entries are always registered, whatever the original slot
                    ' held.
                    list.Add(uAbbr.Copy())
                ' With updated Registered and original NotRegistered, the slot became filled and
                ' is included. With updated Registered and original Registered, the slot is
                ' unchanged and is skipped.
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                    If oAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                        list.Add(uAbbr.Copy())
                    End If
            End Select
        Next
        Return list
    End Function

    ''' <summary>
    ''' Creates a CBoxInfo for each Appended or Modified entry that sends to "Box" but has no BoxID
    ''' yet, copying name, password and the two flags from its BoxMode. linkList receives the value
    ''' returned by userBoxList.Add as key and the entry's AbbrNo as value, so each new box can be
    ''' traced back to its address entry.
    ''' </summary>
    Public Shared Function CreateCreatePublicBoxList( _
            ByVal list As DataObjectV71.Device.Address.CAbbrCollection, _
            ByVal linkList As Hashtable) As DataObjectV71.Device.Box.CUserBoxList

        Dim userBoxList As New DataObjectV71.Device.Box.CUserBoxList
        ' Nothing or an empty input yields an empty box list, not Nothing. Passing the Nothing
        ' that CreateRegistAbbrList returns on a count mismatch is therefore harmless here.
        If list Is Nothing OrElse list.Count = 0 Then
            Return userBoxList
        End If

        Dim oAbbr As DataObjectV71.Device.Address.CAbbr
        Dim userBox As DataObjectV71.Device.Box.CBoxInfo
        Dim idx As Integer
        For i As Integer = 0 To (list.Count - 1)
            oAbbr = list.Item(i)
            ' Entries flagged Registered are not considered, even if CreateRegistAbbrList included
            ' them because their original slot was NotRegistered; only Appended and Modified
            ' entries can create boxes.
            Select Case oAbbr.EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    ' The comparison with "Box" is an exact, case-sensitive String.Equals, and it
                    ' requires SendMode to be non-Nothing for Appended and Modified entries.
                    If oAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                        ' An entry that already carries a non-empty BoxID refers to an existing
                        ' box and is left alone.
                        If oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                           oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            userBox = New DataObjectV71.Device.Box.CBoxInfo
                            userBox.ComInf.BoxName = oAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                            userBox.Password = oAbbr.SendConfiguration.AddressInfo.BoxMode.Password
                            userBox.IsGenFormatAutoCnv = oAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                            userBox.IsSmbEncryption = oAbbr.SendConfiguration.AddressInfo.BoxMode.IsSmbEncryption
                            ' linkList is only touched when an entry qualifies, so a Nothing
                            ' linkList fails only in that case. If Add ever returned a key already
                            ' present in linkList, assigning through Item would overwrite the
                            ' earlier mapping instead of throwing.
                            idx = userBoxList.Add(userBox)
                            linkList.Item(idx) = oAbbr.AbbrNo
                        End If
                    End If
            End Select
        Next

        Return userBoxList
    End Function

    ''' <summary>
    ''' Returns True as soon as one entry meets exactly the condition under which
    ''' CreateCreatePublicBoxList would build a box. It is therefore True only when that function
    ''' would return a non-empty list. Nothing or an empty list gives False.
    ''' </summary>
    Public Shared Function CheckPublicBoxListForDeviceLock( _
               ByVal list As DataObjectV71.Device.Address.CAbbrCollection) As Boolean

        If list Is Nothing OrElse list.Count = 0 Then
            Return False
        End If

        Dim oAbbr As DataObjectV71.Device.Address.CAbbr

        For i As Integer = 0 To (list.Count - 1)
            oAbbr = list.Item(i)
            Select Case oAbbr.EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    If oAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                        If oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                           oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            Return True
                        End If
                    End If
            End Select
        Next

        Return False
    End Function

    ''' <summary>
    ''' Program-key overload of the same check; the filter conditions must stay identical to the
    ''' CProgramKey version of CreateCreatePublicBoxList.
    ''' </summary>
    Public Shared Function CheckPublicBoxListForDeviceLock( _
               ByVal list As DataObjectV71.Device.Address.CProgramKeyCollection) As Boolean

        If list Is Nothing OrElse list.Count = 0 Then
            Return False
        End If

        Dim oAbbr As DataObjectV71.Device.Address.CProgramKey

        For i As Integer = 0 To (list.Count - 1)
            oAbbr = list.Item(i)
            Select Case oAbbr.EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    If oAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                        If oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                           oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            Return True
                        End If
                    End If
            End Select
        Next

        Return False
    End Function

    ''' <summary>
    ''' Program-key counterpart of the box-building pass; the only difference is that linkList maps
    ''' to KeyNo instead of AbbrNo.
    ''' </summary>
    Public Shared Function CreateCreatePublicBoxList( _
            ByVal list As DataObjectV71.Device.Address.CProgramKeyCollection, _
            ByVal linkList As Hashtable) As DataObjectV71.Device.Box.CUserBoxList

        Dim userBoxList As New DataObjectV71.Device.Box.CUserBoxList
        If list Is Nothing OrElse list.Count = 0 Then
            Return userBoxList
        End If

        Dim oAbbr As DataObjectV71.Device.Address.CProgramKey
        Dim userBox As DataObjectV71.Device.Box.CBoxInfo
        Dim idx As Integer
        For i As Integer = 0 To (list.Count - 1)
            oAbbr = list.Item(i)
            Select Case oAbbr.EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    If oAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                        If oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                           oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            userBox = New DataObjectV71.Device.Box.CBoxInfo
                            userBox.ComInf.BoxName = oAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                            userBox.Password = oAbbr.SendConfiguration.AddressInfo.BoxMode.Password
                            userBox.IsGenFormatAutoCnv = oAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                            userBox.IsSmbEncryption = oAbbr.SendConfiguration.AddressInfo.BoxMode.IsSmbEncryption
                            idx = userBoxList.Add(userBox)
                            linkList.Item(idx) = oAbbr.KeyNo
                        End If
                    End If
            End Select
        Next

        Return userBoxList
    End Function

    ''' <summary>
    ''' Group-entry version of CreateRegistAbbrList with the same pairing rule and the same
    ''' selection by flags.
    ''' </summary>
    Public Shared Function CreateRegistGroupAbbrList( _
            ByVal device As DataObjectV71.CDevice, _
            Optional ByVal isVLAN As Boolean = False) As DataObjectV71.Device.Address.CGroupAbbrCollection

        Dim originalList As DataObjectV71.Device.Address.CGroupAbbrCollection
        Dim updateList As DataObjectV71.Device.Address.CGroupAbbrCollection
        If isVLAN Then
            originalList = device.DeviceDataB02VLAN.Address.GroupAbbrCollection
            updateList = device.DeviceDataVLAN.Address.GroupAbbrCollection
        Else
            originalList = device.DeviceDataB02.Address.GroupAbbrCollection
            updateList = device.DeviceData.Address.GroupAbbrCollection
        End If
        Dim oAbbr As DataObjectV71.Device.Address.CGroupAbbr
        Dim uAbbr As DataObjectV71.Device.Address.CGroupAbbr
        Dim list As New DataObjectV71.Device.Address.CGroupAbbrCollection
        ' Same rule as for individual entries: Nothing signals unpairable collections, distinct
        ' from an empty result.
        If originalList.Count <> updateList.Count Then
            Return Nothing
        End If
        For idx As Integer = 0 To originalList.Count - 1
            oAbbr = originalList(idx)
            uAbbr = updateList(idx)
            Select Case uAbbr.EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Continue For
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    list.Add(uAbbr.Copy())
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                    If oAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                        list.Add(uAbbr.Copy())
                    End If
            End Select
        Next
        Return list
    End Function


    ''' <summary>
    ''' Program-key version of the register selection; entries are added through Copy() of the
    ''' updated-side key.
    ''' </summary>
    Public Shared Function CreateRegistProgramKeyList( _
            ByVal device As DataObjectV71.CDevice, _
            Optional ByVal isVLAN As Boolean = False) As DataObjectV71.Device.Address.CProgramKeyCollection

        Dim originalList As DataObjectV71.Device.Address.CProgramKeyCollection
        Dim updateList As DataObjectV71.Device.Address.CProgramKeyCollection
        If isVLAN Then
            originalList = device.DeviceDataB02VLAN.Address.ProgramKeyCollection
            updateList = device.DeviceDataVLAN.Address.ProgramKeyCollection
        Else
            originalList = device.DeviceDataB02.Address.ProgramKeyCollection
            updateList = device.DeviceData.Address.ProgramKeyCollection
        End If
        Dim oAbbr As DataObjectV71.Device.Address.CProgramKey
        Dim uAbbr As DataObjectV71.Device.Address.CProgramKey
        Dim list As New DataObjectV71.Device.Address.CProgramKeyCollection
        ' A count mismatch returns Nothing before any slot is examined.
        If originalList.Count <> updateList.Count Then
            Return Nothing
        End If
        For idx As Integer = 0 To originalList.Count - 1
            oAbbr = originalList(idx)
            uAbbr = updateList(idx)
            Select Case uAbbr.EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Continue For
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    list.Add(uAbbr.Copy())
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                    If oAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                        list.Add(uAbbr.Copy())
                    End If
            End Select
        Next
        Return list
    End Function

    ''' <summary>
    ''' Collects individual entries whose updated flag is DELETED or NotRegistered while the
    ''' original slot was Registered, meaning something that was registered has gone.
    ''' </summary>
    Public Shared Function CreateDeleteAbbrList( _
            ByVal device As DataObjectV71.CDevice, _
            Optional ByVal isVLAN As Boolean = False) As DataObjectV71.Device.Address.CAbbrCollection


        Dim originalList As DataObjectV71.Device.Address.CAbbrCollection
        Dim updateList As DataObjectV71.Device.Address.CAbbrCollection
        If isVLAN Then
            originalList = device.DeviceDataB02VLAN.Address.AbbrCollection
            updateList = device.DeviceDataVLAN.Address.AbbrCollection
        Else
            originalList = device.DeviceDataB02.Address.AbbrCollection
            updateList = device.DeviceData.Address.AbbrCollection
        End If
        Dim oAbbr As DataObjectV71.Device.Address.CAbbr
        Dim uAbbr As DataObjectV71.Device.Address.CAbbr
        Dim list As New DataObjectV71.Device.Address.CAbbrCollection
        If originalList.Count <> updateList.Count Then
            Return Nothing
        End If

        ' Pairing is again positional, so the same slot index must refer to the same entry on both
        ' sides.
        For idx As Integer = 0 To originalList.Count - 1
            oAbbr = originalList(idx)
            uAbbr = updateList(idx)
            Select Case uAbbr.EditFlag
                ' For example, original Registered with updated DELETED is included, as is
                ' original Registered with updated NotRegistered. Original NotRegistered with
                ' updated DELETED is skipped because the original slot was not Registered. An
                ' original flag of Appended or Modified is also skipped.
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.DELETED, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    If oAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered _
                    Then
                        ' The copy comes from the updated side, so the result carries the updated
                        ' entry's data and its DELETED or NotRegistered flag.
                        list.Add(uAbbr.Copy())
                    End If
            End Select
        Next

        Return list
    End Function
    ''' <summary>
    ''' Group-entry version of the delete selection, with the same pairing and the same flag
    ''' combination rule.
    ''' </summary>
    Public Shared Function CreateDeleteGroupAbbrList( _
              ByVal device As DataObjectV71.CDevice, _
              Optional ByVal isVLAN As Boolean = False) As DataObjectV71.Device.Address.CGroupAbbrCollection
        Dim originalList As DataObjectV71.Device.Address.CGroupAbbrCollection
        Dim updateList As DataObjectV71.Device.Address.CGroupAbbrCollection
        If isVLAN Then
            originalList = device.DeviceDataB02VLAN.Address.GroupAbbrCollection
            updateList = device.DeviceDataVLAN.Address.GroupAbbrCollection
        Else
            originalList = device.DeviceDataB02.Address.GroupAbbrCollection
            updateList = device.DeviceData.Address.GroupAbbrCollection
        End If
        Dim oAbbr As DataObjectV71.Device.Address.CGroupAbbr
        Dim uAbbr As DataObjectV71.Device.Address.CGroupAbbr
        Dim list As New DataObjectV71.Device.Address.CGroupAbbrCollection
        If originalList.Count <> updateList.Count Then
            Return Nothing
        End If

        For idx As Integer = 0 To originalList.Count - 1
            oAbbr = originalList(idx)
            uAbbr = updateList(idx)
            Select Case uAbbr.EditFlag
                ' Only an original Registered flag qualifies; the updated DELETED and
                ' NotRegistered flags are treated alike.
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.DELETED, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    If oAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered _
                    Then
                        list.Add(uAbbr.Copy())
                    End If
            End Select
        Next

        Return list
    End Function

    ''' <summary>
    ''' Program-key version of the delete selection.
    ''' </summary>
    Public Shared Function CreateDeleteProgramKeyList( _
             ByVal device As DataObjectV71.CDevice, _
             Optional ByVal isVLAN As Boolean = False) As DataObjectV71.Device.Address.CProgramKeyCollection
        Dim originalList As DataObjectV71.Device.Address.CProgramKeyCollection
        Dim updateList As DataObjectV71.Device.Address.CProgramKeyCollection
        If isVLAN Then
            originalList = device.DeviceDataB02VLAN.Address.ProgramKeyCollection
            updateList = device.DeviceDataVLAN.Address.ProgramKeyCollection
        Else
            originalList = device.DeviceDataB02.Address.ProgramKeyCollection
            updateList = device.DeviceData.Address.ProgramKeyCollection
        End If
        Dim oAbbr As DataObjectV71.Device.Address.CProgramKey
        Dim uAbbr As DataObjectV71.Device.Address.CProgramKey
        Dim list As New DataObjectV71.Device.Address.CProgramKeyCollection
        If originalList.Count <> updateList.Count Then
            Return Nothing
        End If

        For idx As Integer = 0 To originalList.Count - 1
            oAbbr = originalList(idx)
            uAbbr = updateList(idx)
            Select Case uAbbr.EditFlag
                ' The updated flag alone is not enough; the original slot must also have been
                ' Registered for the key to be returned.
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.DELETED, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    If oAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered _
                    Then
                        list.Add(uAbbr.Copy())
                    End If
            End Select
        Next

        Return list
    End Function

    ''' <summary>
    ''' Returns copies of the entries whose own flag is Registered, without comparing against any
    ''' other collection. The input must not be Nothing, because Count is read without a check; an
    ''' empty input gives an empty result.
    ''' </summary>
    Public Shared Function GetRegisteredData( _
            ByVal _AbbrCollection As DataObjectV71.Device.Address.CAbbrCollection) _
              As DataObjectV71.Device.Address.CAbbrCollection

        Dim _NeedCollection As New DataObjectV71.Device.Address.CAbbrCollection

        For i As Integer = 0 To _AbbrCollection.Count - 1
            If _AbbrCollection(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered Then
                _NeedCollection.Add(_AbbrCollection(i).Copy())
            End If

        Next
        Return _NeedCollection

    End Function
    ''' <summary>
    ''' Group-entry overload of the Registered filter, with the same rules.
    ''' </summary>
    Public Shared Function GetRegisteredData( _
           ByVal _GroupAbbrCollection As DataObjectV71.Device.Address.CGroupAbbrCollection) _
             As DataObjectV71.Device.Address.CGroupAbbrCollection

        Dim _NeedCollection As New DataObjectV71.Device.Address.CGroupAbbrCollection

        For i As Integer = 0 To _GroupAbbrCollection.Count - 1
            If _GroupAbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered Then
                _NeedCollection.Add(_GroupAbbrCollection.Item(i).Copy())
            End If

        Next
        Return _NeedCollection

    End Function

    ''' <summary>
    ''' Program-key overload of the Registered filter; entries keep their order from the source
    ''' collection.
    ''' </summary>
    Public Shared Function GetRegisteredData( _
          ByVal _ProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection) _
            As DataObjectV71.Device.Address.CProgramKeyCollection

        Dim _NeedCollection As New DataObjectV71.Device.Address.CProgramKeyCollection

        For i As Integer = 0 To _ProgramKeyCollection.Count - 1
            If _ProgramKeyCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered Then
                _NeedCollection.Add(_ProgramKeyCollection.Item(i).Copy())
            End If

        Next
        Return _NeedCollection

    End Function

    ''' <summary>
    ''' Overwrites BoxMode.Name in place on the passed entries with the box name currently held in
    ''' oUserBoxList, matched by BoxID. It does nothing when either collection is Nothing or empty.
    ''' </summary>
    Public Shared Sub UpdateBoxNameForAddress( _
            ByVal oAbbrCollection As DataObjectV71.Device.Address.CAbbrCollection, _
            ByVal oUserBoxList As DataObjectV71.Device.Box.CUserBoxList)

        If oAbbrCollection Is Nothing OrElse oAbbrCollection.Count = 0 OrElse _
            oUserBoxList Is Nothing OrElse oUserBoxList.Count = 0 Then
            Return
        End If

        Dim list As New Hashtable
        Dim boxId As String

        ' Builds a BoxID-to-BoxName lookup table. If two boxes share a BoxID, the later one's name
        ' wins because Item assignment replaces the earlier value.
        For i As Integer = 0 To (oUserBoxList.Count - 1)
            list.Item(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
        Next

        For i As Integer = 0 To (oAbbrCollection.Count - 1)
            boxId = oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID

            ' Only numeric, non-Nothing BoxIDs are looked up. For example, BoxID "12" with a box
            ' keyed "12" gets that box's name, while a non-numeric BoxID is skipped even if it is
            ' present as a key.
            If boxId IsNot Nothing AndAlso _
               IsNumeric(boxId) AndAlso _
               list.Contains(boxId) = True Then

                ' Convert.ToString turns a Nothing box name into an empty string, so a matched
                ' entry never ends up with a Nothing Name.
                oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(list.Item(boxId))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Program-key overload of the box-name refresh, with identical matching rules.
    ''' </summary>
    Public Shared Sub UpdateBoxNameForAddress( _
            ByVal oProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection, _
            ByVal oUserBoxList As DataObjectV71.Device.Box.CUserBoxList)

        If oProgramKeyCollection Is Nothing OrElse oProgramKeyCollection.Count = 0 OrElse _
            oUserBoxList Is Nothing OrElse oUserBoxList.Count = 0 Then
            Return
        End If

        Dim list As New Hashtable
        Dim boxId As String

        ' A duplicate BoxID in oUserBoxList keeps only the last box name.
        For i As Integer = 0 To (oUserBoxList.Count - 1)
            list.Item(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
        Next

        For i As Integer = 0 To (oProgramKeyCollection.Count - 1)
            boxId = oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID

            ' Entries whose BoxID is Nothing, non-numeric or absent from the table keep their
            ' existing Name unchanged.
            If boxId IsNot Nothing AndAlso _
               IsNumeric(boxId) AndAlso _
               list.Contains(boxId) = True Then

                oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(list.Item(boxId))
            End If
        Next
    End Sub

End Class
End Namespace
