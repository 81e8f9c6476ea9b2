' Compares two snapshots that a device holds, DeviceDataB02 and DeviceData, for abbreviations,
' group abbreviations and program keys, and derives what must be registered or deleted. Entries
' are paired strictly by position: entry i of the DeviceData collection is judged against entry i
' of the DeviceDataB02 collection. Each pairing method therefore needs both collections to have
' the same count, and returns Nothing when they differ. Other helpers gather new box definitions
' for entries that send to a box that has no ID yet, keep only Registered entries, and write box
' names from a user box list back into the address entries.
Namespace SdkLibV67.Converter
    Public Class CAddressDataUtility

       ''' <summary>
       ''' Builds the register list for abbreviations. For each index it reads the current flag from
       ''' DeviceData and the flag from DeviceDataB02, then adds the current entry's Copy when that
       ''' pair calls for registration. Order in the result follows the collection order.
       ''' </summary>
       Public Shared Function CreateRegistAbbrList(ByVal device As DataObjectV67.CDevice) As DataObjectV67.Device.Address.CAbbrCollection
            Dim registedList As DataObjectV67.Device.Address.CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            Dim currentList As DataObjectV67.Device.Address.CAbbrCollection = device.DeviceData.Address.AbbrCollection
            Dim registAbbrCollection As New DataObjectV67.Device.Address.CAbbrCollection

            Dim registOneAbbr As DataObjectV67.Device.Address.CAbbr
            Dim currentOneAbbr As DataObjectV67.Device.Address.CAbbr

            ' A count mismatch returns Nothing, not an empty collection, so callers must test for
            ' Nothing before using the result. Two empty collections pass this check and give an
            ' empty collection.
            If registedList.Count <> currentList.Count Then
                Return Nothing
            End If

            For num As Integer = 0 To registedList.Count - 1
                registOneAbbr = registedList(num)
                currentOneAbbr = currentList(num)

                ' NotRegistered is never added, and Appended or Modified is always added.
                ' Registered is added only when the DeviceDataB02 entry is NotRegistered. For
                ' example, current Registered with DeviceDataB02 NotRegistered is added, while
                ' Registered on both sides is skipped. Deleted and any other flag match no case
                ' and are skipped.
                Select Case currentOneAbbr.EditFlag
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                        registAbbrCollection.Add(currentOneAbbr.Copy)

                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                        If (registOneAbbr.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered) Then
                            registAbbrCollection.Add(currentOneAbbr.Copy)
                        End If

                End Select
            Next
            Return registAbbrCollection
        End Function

        ''' <summary>
        ''' Creates a CBoxInfo for each Appended or Modified abbreviation that sends in "Box" mode
        ''' but has no BoxID. The box takes its name and IsGenFormatAutoCnv from the entry's
        ''' BoxMode. A Nothing or empty list returns an empty box list and leaves linkList
        ''' untouched.
        ''' </summary>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV67.Device.Address.CAbbrCollection, ByVal linkList As Hashtable) As DataObjectV67.Device.Box.CUserBoxList
            Dim tmpList As New DataObjectV67.Device.Box.CUserBoxList
            If list Is Nothing OrElse list.Count = 0 Then
                Return tmpList
            End If

            Dim oneAbbr As DataObjectV67.Device.Address.CAbbr
            Dim oneBoxInfo As DataObjectV67.Device.Box.CBoxInfo
            Dim boxIndex As Integer
            For num As Integer = 0 To list.Count - 1
                oneAbbr = list(num)


                ' The empty Case body lets Appended and Modified fall through to the box checks,
                ' and every other flag skips to the next entry.
                Select Case oneAbbr.EditFlag
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select

                ' String.Equals here is an ordinal, case-sensitive comparison, so only the exact
                ' text "Box" qualifies. Within box mode, only a BoxID that is Nothing or empty
                ' makes a new box.
                If oneAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If oneAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse oneAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        oneBoxInfo = New DataObjectV67.Device.Box.CBoxInfo
                        oneBoxInfo.ComInf.BoxName = oneAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                        oneBoxInfo.IsGenFormatAutoCnv = oneAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        ' linkList is keyed by whatever tmpList.Add returns for the new box. The
                        ' value is the entry's AbbrNo, which lets the caller match each new box
                        ' back to its abbreviation. The caller must therefore pass a non-Nothing
                        ' Hashtable whenever any entry qualifies.
                        boxIndex = tmpList.Add(oneBoxInfo)
                        linkList(boxIndex) = oneAbbr.AbbrNo
                    End If
                End If

            Next
            Return tmpList
        End Function

        ''' <summary>
        ''' Program-key form of the box builder, with the same filters and the same empty-input
        ''' result. The difference is that linkList values are each entry's KeyNo instead of an
        ''' AbbrNo.
        ''' </summary>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV67.Device.Address.CProgramKeyCollection, ByVal linkList As Hashtable) As DataObjectV67.Device.Box.CUserBoxList
            Dim tmpList As New DataObjectV67.Device.Box.CUserBoxList
            If list Is Nothing OrElse list.Count = 0 Then
                Return tmpList
            End If

            Dim oneAbbr As DataObjectV67.Device.Address.CProgramKey
            Dim oneBoxInfo As DataObjectV67.Device.Box.CBoxInfo
            Dim boxIndex As Integer
            For num As Integer = 0 To list.Count - 1
                oneAbbr = list(num)


                Select Case oneAbbr.EditFlag
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select

                If oneAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If oneAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse oneAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        oneBoxInfo = New DataObjectV67.Device.Box.CBoxInfo
                        oneBoxInfo.ComInf.BoxName = oneAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                        oneBoxInfo.IsGenFormatAutoCnv = oneAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        boxIndex = tmpList.Add(oneBoxInfo)
                        linkList(boxIndex) = oneAbbr.KeyNo
                    End If
                End If

            Next
            Return tmpList
        End Function

        ''' <summary>
        ''' Group-abbreviation register list. It uses the same index pairing, count check and flag
        ''' rules as the abbreviation version: Appended or Modified is always added, and Registered
        ''' only when the DeviceDataB02 entry is NotRegistered.
        ''' </summary>
        Public Shared Function CreateRegistGroupAbbrList(ByVal device As DataObjectV67.CDevice) As DataObjectV67.Device.Address.CGroupAbbrCollection
            Dim registedList As DataObjectV67.Device.Address.CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            Dim currentList As DataObjectV67.Device.Address.CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            Dim registGroupAbbrCollection As New DataObjectV67.Device.Address.CGroupAbbrCollection

            Dim registOneAbbr As DataObjectV67.Device.Address.CGroupAbbr
            Dim currentOneAbbr As DataObjectV67.Device.Address.CGroupAbbr

            If registedList.Count <> currentList.Count Then
                Return Nothing
            End If

            For num As Integer = 0 To registedList.Count - 1
                registOneAbbr = registedList(num)
                currentOneAbbr = currentList(num)

                Select Case currentOneAbbr.EditFlag
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                        registGroupAbbrCollection.Add(currentOneAbbr.Copy)

                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                        If (registOneAbbr.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered) Then
                            registGroupAbbrCollection.Add(currentOneAbbr.Copy)
                        End If

                End Select
            Next
            Return registGroupAbbrCollection
        End Function

        ''' <summary>
        ''' Program-key register list, with the same pairing and flag rules. A count mismatch
        ''' between the two snapshots again returns Nothing.
        ''' </summary>
        Public Shared Function CreateRegistProgramKeyList(ByVal device As DataObjectV67.CDevice) As DataObjectV67.Device.Address.CProgramKeyCollection
            Dim registedList As DataObjectV67.Device.Address.CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            Dim currentList As DataObjectV67.Device.Address.CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            Dim registProgramKeyCollection As New DataObjectV67.Device.Address.CProgramKeyCollection

            Dim registOneAbbr As DataObjectV67.Device.Address.CProgramKey
            Dim currentOneAbbr As DataObjectV67.Device.Address.CProgramKey

            If registedList.Count <> currentList.Count Then
                Return Nothing
            End If

            For num As Integer = 0 To registedList.Count - 1
                registOneAbbr = registedList(num)
                currentOneAbbr = currentList(num)

                Select Case currentOneAbbr.EditFlag
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                        registProgramKeyCollection.Add(currentOneAbbr.Copy)

                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                        If (registOneAbbr.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered) Then
                            registProgramKeyCollection.Add(currentOneAbbr.Copy)
                        End If

                End Select
            Next
            Return registProgramKeyCollection
        End Function

        ''' <summary>
        ''' Builds the delete list for abbreviations. A current entry is added only when it is
        ''' flagged Deleted or NotRegistered and its DeviceDataB02 counterpart at the same index is
        ''' Registered. For example, current Deleted with DeviceDataB02 Registered is added, while
        ''' current Deleted with DeviceDataB02 NotRegistered is skipped.
        ''' </summary>
        Public Shared Function CreateDeleteAbbrList(ByVal device As DataObjectV67.CDevice) As DataObjectV67.Device.Address.CAbbrCollection
            Dim registedList As DataObjectV67.Device.Address.CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            Dim currentList As DataObjectV67.Device.Address.CAbbrCollection = device.DeviceData.Address.AbbrCollection
            Dim deleteAbbrCollection As New DataObjectV67.Device.Address.CAbbrCollection

            Dim registOneAbbr As DataObjectV67.Device.Address.CAbbr
            Dim currentOneAbbr As DataObjectV67.Device.Address.CAbbr

            If registedList.Count <> currentList.Count Then
                Return Nothing
            End If

            For num As Integer = 0 To registedList.Count - 1
                registOneAbbr = registedList(num)
                currentOneAbbr = currentList(num)

                ' Deleted and NotRegistered have empty bodies, so they leave the Select and reach
                ' the Registered check below. Every other current flag skips to the next index.
                Select Case currentOneAbbr.EditFlag
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case Else
                        Continue For
                End Select
                ' Only a Registered DeviceDataB02 entry produces a delete, so entries that were
                ' never registered there are not sent for deletion.
                If (registOneAbbr.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered) Then
                    deleteAbbrCollection.Add(currentOneAbbr.Copy)
                End If
            Next
            Return deleteAbbrCollection
        End Function

        ''' <summary>
        ''' Group-abbreviation delete list, using the same rule: current Deleted or NotRegistered
        ''' paired with DeviceDataB02 Registered. A count mismatch returns Nothing.
        ''' </summary>
        Public Shared Function CreateDeleteGroupAbbrList(ByVal device As DataObjectV67.CDevice) As DataObjectV67.Device.Address.CGroupAbbrCollection
            Dim registedList As DataObjectV67.Device.Address.CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            Dim currentList As DataObjectV67.Device.Address.CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            Dim deleteAbbrCollection As New DataObjectV67.Device.Address.CGroupAbbrCollection

            Dim registOneAbbr As DataObjectV67.Device.Address.CGroupAbbr
            Dim currentOneAbbr As DataObjectV67.Device.Address.CGroupAbbr

            If registedList.Count <> currentList.Count Then
                Return Nothing
            End If

            For num As Integer = 0 To registedList.Count - 1
                registOneAbbr = registedList(num)
                currentOneAbbr = currentList(num)

                Select Case currentOneAbbr.EditFlag
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case Else
                        Continue For
                End Select
                If (registOneAbbr.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered) Then
                    deleteAbbrCollection.Add(currentOneAbbr.Copy)
                End If
            Next
            Return deleteAbbrCollection
        End Function

        ''' <summary>
        ''' Program-key delete list, using the same index pairing and flag rule as the other delete
        ''' builders.
        ''' </summary>
        Public Shared Function CreateDeleteProgramKeyList(ByVal device As DataObjectV67.CDevice) As DataObjectV67.Device.Address.CProgramKeyCollection
            Dim registedList As DataObjectV67.Device.Address.CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            Dim currentList As DataObjectV67.Device.Address.CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            Dim deleteAbbrCollection As New DataObjectV67.Device.Address.CProgramKeyCollection

            Dim registOneAbbr As DataObjectV67.Device.Address.CProgramKey
            Dim currentOneAbbr As DataObjectV67.Device.Address.CProgramKey

            If registedList.Count <> currentList.Count Then
                Return Nothing
            End If

            For num As Integer = 0 To registedList.Count - 1
                registOneAbbr = registedList(num)
                currentOneAbbr = currentList(num)

                Select Case currentOneAbbr.EditFlag
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case Else
                        Continue For
                End Select
                If (registOneAbbr.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered) Then
                    deleteAbbrCollection.Add(currentOneAbbr.Copy)
                End If
            Next
            Return deleteAbbrCollection
        End Function

        ''' <summary>
        ''' Returns a new collection holding the Copy of each entry flagged Registered, in the
        ''' original order. An empty input gives an empty result.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As DataObjectV67.Device.Address.CAbbrCollection) As DataObjectV67.Device.Address.CAbbrCollection
            Dim registedList As New DataObjectV67.Device.Address.CAbbrCollection
            Dim num As Integer
            For num = 0 To _AbbrCollection.Count - 1
                If (_AbbrCollection(num).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered) Then
                    registedList.Add(_AbbrCollection(num).Copy)
                End If
            Next
            Return registedList
        End Function

        ''' <summary>
        ''' Group-abbreviation form of the Registered filter. Entries with any other flag are
        ''' dropped.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As DataObjectV67.Device.Address.CGroupAbbrCollection) As DataObjectV67.Device.Address.CGroupAbbrCollection
            Dim registedList As New DataObjectV67.Device.Address.CGroupAbbrCollection
            Dim num As Integer
            For num = 0 To _GroupAbbrCollection.Count - 1
                If (_GroupAbbrCollection(num).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered) Then
                    registedList.Add(_GroupAbbrCollection(num).Copy)
                End If
            Next
            Return registedList
        End Function

        ''' <summary>
        ''' Program-key form of the Registered filter, keeping the input order.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As DataObjectV67.Device.Address.CProgramKeyCollection) As DataObjectV67.Device.Address.CProgramKeyCollection
            Dim registedList As New DataObjectV67.Device.Address.CProgramKeyCollection
            Dim num As Integer
            For num = 0 To _ProgramKeyCollection.Count - 1
                If (_ProgramKeyCollection(num).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered) Then
                    registedList.Add(_ProgramKeyCollection(num).Copy)
                End If
            Next
            Return registedList
        End Function

        ''' <summary>
        ''' Overwrites BoxMode.Name on each abbreviation whose BoxID names a box in oUserBoxList. It
        ''' changes the passed entries in place and returns nothing. If either collection is Nothing
        ''' or empty, it returns with no change.
        ''' </summary>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As DataObjectV67.Device.Address.CAbbrCollection, ByVal oUserBoxList As DataObjectV67.Device.Box.CUserBoxList)
            If (oAbbrCollection Is Nothing) Then Return
            If (oAbbrCollection.Count = 0) Then Return
            If (oUserBoxList Is Nothing) Then Return
            If (oUserBoxList.Count = 0) Then Return

            ' Maps BoxID to BoxName. When two boxes share a BoxID, the later one in the list
            ' overwrites the earlier.
            Dim hashtable As New Hashtable
            Dim idx As Integer
            For idx = 0 To oUserBoxList.Count - 1
                hashtable(oUserBoxList(idx).BoxID) = oUserBoxList(idx).ComInf.BoxName
            Next

            Dim sBoxID As String
            For idx = 0 To oAbbrCollection.Count - 1
                sBoxID = oAbbrCollection(idx).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' AndAlso short-circuits, so IsNumeric and the lookup only run on a non-Nothing
                ' ID. A non-numeric ID such as "abc" is skipped even if it is a key in the map.
                ' For example, an ID of "12" that is a key in the map gets that box's name.
                If (Not (sBoxID Is Nothing)) AndAlso (IsNumeric(sBoxID)) AndAlso (hashtable.Contains(sBoxID)) Then
                    ' Convert.ToString turns a Nothing box name into an empty string, so a matched
                    ' entry never keeps its old name.
                    oAbbrCollection(idx).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(hashtable(sBoxID))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Program-key form of the box-name update. It uses the same guards, lookup map and
        ''' numeric-ID filter, and it also changes the entries in place.
        ''' </summary>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As DataObjectV67.Device.Address.CProgramKeyCollection, ByVal oUserBoxList As DataObjectV67.Device.Box.CUserBoxList)
            If (oProgramKeyCollection Is Nothing) Then Return
            If (oProgramKeyCollection.Count = 0) Then Return
            If (oUserBoxList Is Nothing) Then Return
            If (oUserBoxList.Count = 0) Then Return

            Dim hashtable As New Hashtable
            Dim idx As Integer
            For idx = 0 To oUserBoxList.Count - 1
                hashtable(oUserBoxList(idx).BoxID) = oUserBoxList(idx).ComInf.BoxName
            Next

            Dim sBoxID As String
            For idx = 0 To oProgramKeyCollection.Count - 1
                sBoxID = oProgramKeyCollection(idx).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' As in the abbreviation version, the Nothing check must come first, and only
                ' numeric IDs present in the map are renamed.
                If (Not (sBoxID Is Nothing)) AndAlso (IsNumeric(sBoxID)) AndAlso (hashtable.Contains(sBoxID)) Then
                    oProgramKeyCollection(idx).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(hashtable(sBoxID))
                End If
            Next
        End Sub

   End Class
End Namespace
