Namespace SdkLibV55.Converter
Public Class CAddressDataUtility

    ''' <summary>
    ''' Pairs DeviceDataB02 (latest) with DeviceData (original) by position, so index idx must refer
    ''' to the same entry in both collections. The result holds originals that are flagged Appended or
    ''' Modified, plus Registered originals whose latest counterpart is Deleted. Any other original
    ''' flag, such as NotRegistered, adds nothing.
    ''' </summary>
    Public Shared Function CreateRegistAbbrList(ByVal device As DataObjectV55.CDevice) As DataObjectV55.Device.Address.CAbbrCollection
        Dim abbrLatest As DataObjectV55.Device.Address.CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
        Dim abbrOriginal As DataObjectV55.Device.Address.CAbbrCollection = device.DeviceData.Address.AbbrCollection

        Dim registAbbrList As New DataObjectV55.Device.Address.CAbbrCollection

        ' With unequal counts the index pairing is meaningless. The function returns Nothing
        ' rather than an empty collection, so callers must test for Nothing before using Count.
        If abbrLatest.Count <> abbrOriginal.Count Then
            Return Nothing
        End If

        For idx As Integer = 0 To abbrLatest.Count - 1
            Dim abbrLatestProperty As DataObjectV55.Device.Address.CAbbr = abbrLatest(idx)
            Dim abbrOriginalProperty As DataObjectV55.Device.Address.CAbbr = abbrOriginal(idx)
            If abbrOriginalProperty.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted Then Continue For

            Select Case abbrOriginalProperty.EditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

                    registAbbrList.Add(abbrOriginalProperty.Copy)
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    ' An entry left untouched in the original but flagged Deleted in the latest
                    ' read is registered again. For example, original Registered with latest
                    ' Deleted is added, and original Registered with latest Registered is not.
                    If abbrLatestProperty.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                        registAbbrList.Add(abbrOriginalProperty.Copy)
                    End If
            End Select
        Next

        Return registAbbrList
    End Function


    ''' <summary>
    ''' Collects a new box for each Appended or Modified entry whose SendMode is "Box" and that has no
    ''' BoxID yet. Null or empty input returns an empty list, not Nothing. linkList must not be
    ''' Nothing once any box is created, and it is not cleared here.
    ''' </summary>
    Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV55.Device.Address.CAbbrCollection, ByVal linkList As Hashtable) As DataObjectV55.Device.Box.CUserBoxList
        Dim retBoxList As DataObjectV55.Device.Box.CUserBoxList = New DataObjectV55.Device.Box.CUserBoxList
        If list Is Nothing OrElse list.Count = 0 Then Return retBoxList

        Dim boxIdx As Integer

        For i As Integer = 0 To list.Count - 1
            Dim abbr As DataObjectV55.Device.Address.CAbbr = list(i)
            Select Case abbr.EditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Else
                    Continue For
            End Select

            ' SendMode must not be Nothing for any Appended or Modified entry, or the Equals call below
            ' throws.
            Dim abbrMode As String = abbr.SendConfiguration.AddressInfo.SendMode

            ' The match is case-sensitive, so "box" or "BOX" entries are skipped.
            If abbrMode.Equals("Box") = False Then
                Continue For
            End If
            ' Entries that already carry a BoxID refer to an existing box and get no new one.
            If abbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse abbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") = True Then
                Dim boxInfo As DataObjectV55.Device.Box.CBoxInfo = New DataObjectV55.Device.Box.CBoxInfo
                boxInfo.ComInf.BoxName = abbr.SendConfiguration.AddressInfo.BoxMode.Name
                boxInfo.IsGenFormatAutoCnv = abbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                ' The value returned by Add becomes the linkList key. This lets the caller map
                ' each created box back to the AbbrNo that requested it, and any earlier value
                ' under the same key is overwritten.
                boxIdx = retBoxList.Add(boxInfo)
                linkList.Item(boxIdx) = abbr.AbbrNo

            End If

        Next

        Return retBoxList
    End Function


    ''' <summary>
    ''' Same rules as the address overload, with linkList values taken from KeyNo instead of AbbrNo.
    ''' </summary>
    Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV55.Device.Address.CProgramKeyCollection, ByVal linkList As Hashtable) As DataObjectV55.Device.Box.CUserBoxList
        Dim retBoxList As DataObjectV55.Device.Box.CUserBoxList = New DataObjectV55.Device.Box.CUserBoxList
        If list Is Nothing OrElse list.Count = 0 Then Return retBoxList

        Dim boxIdx As Integer

        For i As Integer = 0 To list.Count - 1
            Dim programKey As DataObjectV55.Device.Address.CProgramKey = list(i)
            Select Case programKey.EditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Else
                    Continue For
            End Select

            Dim abbrMode As String = programKey.SendConfiguration.AddressInfo.SendMode

            If abbrMode.Equals("Box") = False Then
                Continue For
            End If
            If programKey.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse programKey.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") = True Then
                Dim boxInfo As DataObjectV55.Device.Box.CBoxInfo = New DataObjectV55.Device.Box.CBoxInfo
                boxInfo.ComInf.BoxName = programKey.SendConfiguration.AddressInfo.BoxMode.Name
                boxInfo.IsGenFormatAutoCnv = programKey.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                boxIdx = retBoxList.Add(boxInfo)
                ' The value returned by Add keys linkList. An existing value under the same key is
                ' overwritten.
                linkList.Item(boxIdx) = programKey.KeyNo

            End If

        Next

        Return retBoxList
    End Function

    ''' <summary>
    ''' target data gets from device
    ''' </summary>
    ''' <param name="device">A device data</param>
    ''' <returns>1.Only registered data. 2.Nothing if the difference occurs between latest data and original data.</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistGroupAbbrList(ByVal device As DataObjectV55.CDevice) As DataObjectV55.Device.Address.CGroupAbbrCollection
        ' Same position-by-position pairing and rules as CreateRegistAbbrList, applied to group
        ' entries.
        Dim groupAbbrLatest As DataObjectV55.Device.Address.CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
        Dim groupAbbrOriginal As DataObjectV55.Device.Address.CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection

        Dim registGroupAbbrList As New DataObjectV55.Device.Address.CGroupAbbrCollection

        ' Returns Nothing, not an empty collection, when the counts differ.
        If groupAbbrLatest.Count <> groupAbbrOriginal.Count Then
            Return Nothing
        End If

        For idx As Integer = 0 To groupAbbrLatest.Count - 1
            Dim groupAbbrLatestProperty As DataObjectV55.Device.Address.CGroupAbbr = groupAbbrLatest(idx)
            Dim groupAbbrOriginalProperty As DataObjectV55.Device.Address.CGroupAbbr = groupAbbrOriginal(idx)
            If groupAbbrOriginalProperty.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted Then Continue For

            Select Case groupAbbrOriginalProperty.EditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

                    registGroupAbbrList.Add(groupAbbrOriginalProperty.Copy)
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    If groupAbbrLatestProperty.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                        registGroupAbbrList.Add(groupAbbrOriginalProperty.Copy)
                    End If
            End Select
        Next

        Return registGroupAbbrList
    End Function

    ''' <summary>
    ''' target data gets from device
    ''' </summary>
    ''' <param name="device">A device data</param>
    ''' <returns>1.Only registered data. 2.Nothing if the difference occurs between latest data and original data.</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistProgramKeyList(ByVal device As DataObjectV55.CDevice) As DataObjectV55.Device.Address.CProgramKeyCollection
        ' Same position-by-position pairing and rules as CreateRegistAbbrList, applied to program
        ' keys.
        Dim programKeyLatest As DataObjectV55.Device.Address.CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
        Dim programKeyOriginal As DataObjectV55.Device.Address.CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection

        Dim registProgramKeyList As New DataObjectV55.Device.Address.CProgramKeyCollection

        ' Returns Nothing, not an empty collection, when the counts differ.
        If programKeyLatest.Count <> programKeyOriginal.Count Then
            Return Nothing
        End If

        For idx As Integer = 0 To programKeyLatest.Count - 1
            Dim programKeyLatestProperty As DataObjectV55.Device.Address.CProgramKey = programKeyLatest(idx)
            Dim programKeyOriginalProperty As DataObjectV55.Device.Address.CProgramKey = programKeyOriginal(idx)
            If programKeyOriginalProperty.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted Then Continue For

            Select Case programKeyOriginalProperty.EditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

                    registProgramKeyList.Add(programKeyOriginalProperty.Copy)
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    If programKeyLatestProperty.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                        registProgramKeyList.Add(programKeyOriginalProperty.Copy)
                    End If
            End Select
        Next

        Return registProgramKeyList
    End Function

    ''' <summary>
    ''' target data gets from device
    ''' </summary>
    ''' <param name="device">A device data</param>
    ''' <returns>1.Only data to delete. 2.Nothing if the difference occurs between latest data and original data.</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDeleteAbbrList(ByVal device As DataObjectV55.CDevice) As DataObjectV55.Device.Address.CAbbrCollection
        ' An entry goes to the delete list only when its original flag is NotRegistered or Deleted and its
        ' latest counterpart is Registered. For example, original Deleted with latest Registered is
        ' included, while original Deleted with latest Deleted is not. Unequal counts return
        ' Nothing.
        Dim abbrLatest As DataObjectV55.Device.Address.CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
        Dim abbrOriginal As DataObjectV55.Device.Address.CAbbrCollection = device.DeviceData.Address.AbbrCollection

        Dim deleteAbbrList As New DataObjectV55.Device.Address.CAbbrCollection

        If abbrLatest.Count <> abbrOriginal.Count Then
            Return Nothing
        End If

        For idx As Integer = 0 To abbrLatest.Count - 1
            Dim abbrLatestProperty As DataObjectV55.Device.Address.CAbbr = abbrLatest(idx)
            Dim abbrOriginalProperty As DataObjectV55.Device.Address.CAbbr = abbrOriginal(idx)
            Select Case abbrOriginalProperty.EditFlag
                ' NotRegistered and Deleted fall through to the check below. Appended, Modified and Registered
                ' originals are never deleted here.
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Else
                    Continue For
            End Select

            If abbrLatestProperty.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then
                deleteAbbrList.Add(abbrOriginalProperty.Copy)

            End If
        Next

        Return deleteAbbrList
    End Function

    ''' <summary>
    ''' target data gets from device
    ''' </summary>
    ''' <param name="device">A device data</param>
    ''' <returns>1.Only data to delete. 2.Nothing if the difference occurs between latest data and original data.</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDeleteGroupAbbrList(ByVal device As DataObjectV55.CDevice) As DataObjectV55.Device.Address.CGroupAbbrCollection
        ' Same pairing and flag rules as CreateDeleteAbbrList, applied to group entries.
        Dim groupAbbrLatest As DataObjectV55.Device.Address.CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
        Dim groupAbbrOriginal As DataObjectV55.Device.Address.CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection

        Dim deleteGroupAbbrList As New DataObjectV55.Device.Address.CGroupAbbrCollection

        If groupAbbrLatest.Count <> groupAbbrOriginal.Count Then
            Return Nothing
        End If

        For idx As Integer = 0 To groupAbbrLatest.Count - 1
            Dim groupAbbrLatestProperty As DataObjectV55.Device.Address.CGroupAbbr = groupAbbrLatest(idx)
            Dim groupAbbrOriginalProperty As DataObjectV55.Device.Address.CGroupAbbr = groupAbbrOriginal(idx)
            Select Case groupAbbrOriginalProperty.EditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Else
                    Continue For
            End Select

            If groupAbbrLatestProperty.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then
                deleteGroupAbbrList.Add(groupAbbrOriginalProperty.Copy)

            End If
        Next

        Return deleteGroupAbbrList
    End Function

    ''' <summary>
    ''' target data gets from device
    ''' </summary>
    ''' <param name="device">A device data</param>
    ''' <returns>1.Only data to delete. 2.Nothing if the difference occurs between latest data and original data.</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDeleteProgramKeyList(ByVal device As DataObjectV55.CDevice) As DataObjectV55.Device.Address.CProgramKeyCollection
        ' Same pairing and flag rules as CreateDeleteAbbrList, applied to program keys.
        Dim programKeyLatest As DataObjectV55.Device.Address.CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
        Dim programKeyOriginal As DataObjectV55.Device.Address.CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection

        Dim deleteProgramKeyList As New DataObjectV55.Device.Address.CProgramKeyCollection

        If programKeyLatest.Count <> programKeyOriginal.Count Then
            Return Nothing
        End If

        For idx As Integer = 0 To programKeyLatest.Count - 1
            Dim programKeyLatestProperty As DataObjectV55.Device.Address.CProgramKey = programKeyLatest(idx)
            Dim programKeyOriginalProperty As DataObjectV55.Device.Address.CProgramKey = programKeyOriginal(idx)
            Select Case programKeyOriginalProperty.EditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Else
                    Continue For
            End Select

            If programKeyLatestProperty.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then
                deleteProgramKeyList.Add(programKeyOriginalProperty.Copy)

            End If
        Next

        Return deleteProgramKeyList
    End Function

    ''' <summary>
    ''' Keeps only Registered entries, so Appended and Modified entries are left out. The collection must
    ''' not be Nothing, because Count is read without a check.
    ''' </summary>
    Public Shared Function GetRegisteredData(ByVal _AbbrCollection As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV55.Device.Address.CAbbrCollection
        Dim registeredAbbrList As New DataObjectV55.Device.Address.CAbbrCollection

        For i As Integer = 0 To _AbbrCollection.Count - 1
            If _AbbrCollection(i).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then
                registeredAbbrList.Add(_AbbrCollection(i).Copy)
            End If
        Next

        Return registeredAbbrList
    End Function

    ''' <summary>
    ''' Keeps only Registered group entries, and the collection must not be Nothing.
    ''' </summary>
    Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV55.Device.Address.CGroupAbbrCollection
        Dim registeredGroupAbbrList As New DataObjectV55.Device.Address.CGroupAbbrCollection

        For i As Integer = 0 To _GroupAbbrCollection.Count - 1
            If _GroupAbbrCollection(i).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then
                registeredGroupAbbrList.Add(_GroupAbbrCollection(i).Copy)
            End If
        Next

        Return registeredGroupAbbrList
    End Function

    ''' <summary>
    ''' Keeps only Registered program keys, and the collection must not be Nothing.
    ''' </summary>
    Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV55.Device.Address.CProgramKeyCollection
        Dim registeredProgramKeyList As New DataObjectV55.Device.Address.CProgramKeyCollection

        For i As Integer = 0 To _ProgramKeyCollection.Count - 1
            If _ProgramKeyCollection(i).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then
                registeredProgramKeyList.Add(_ProgramKeyCollection(i).Copy)
            End If
        Next

        Return registeredProgramKeyList
    End Function

    ''' <summary>
    ''' Overwrites BoxMode.Name on each address whose BoxID matches a box in oUserBoxList. Entries
    ''' with no match keep their name, and nothing changes if either list is Nothing or empty.
    ''' </summary>
    Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As DataObjectV55.Device.Address.CAbbrCollection, ByVal oUserBoxList As DataObjectV55.Device.Box.CUserBoxList)
        If oAbbrCollection Is Nothing OrElse oAbbrCollection.Count = 0 Then Return
        If oUserBoxList Is Nothing OrElse oUserBoxList.Count = 0 Then Return

        Dim htBoxList As New Hashtable

        For i As Integer = 0 To oUserBoxList.Count - 1
            ' If two boxes share a BoxID, the later one's name wins.
            htBoxList(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
        Next
        Dim boxIdX As String = Nothing
        For i As Integer = 0 To oAbbrCollection.Count - 1
            boxIdX = oAbbrCollection(i).SendConfiguration.AddressInfo.BoxMode.BoxID
            If boxIdX Is Nothing Then
                Continue For
            End If
            ' Non-numeric IDs are skipped even when present in the table. The lookup uses the
            ' string as is, so "007" will not find a box stored under "7".
            If IsNumeric(boxIdX) = True AndAlso htBoxList.Contains(boxIdX) Then
                ' A box whose BoxName is Nothing sets the entry's name to "", because
                ' Convert.ToString returns an empty string for Nothing.
                oAbbrCollection(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(htBoxList(boxIdX))
            End If
        Next
    End Sub


    ''' <summary>
    ''' Same BoxID-to-name update as the address overload, applied to program keys.
    ''' </summary>
    Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As DataObjectV55.Device.Address.CProgramKeyCollection, ByVal oUserBoxList As DataObjectV55.Device.Box.CUserBoxList)
        If oProgramKeyCollection Is Nothing OrElse oProgramKeyCollection.Count = 0 Then Return
        If oUserBoxList Is Nothing OrElse oUserBoxList.Count = 0 Then Return

        Dim htBoxList As New Hashtable

        For i As Integer = 0 To oUserBoxList.Count - 1
            htBoxList(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
        Next
        Dim boxIdX As String = Nothing
        For i As Integer = 0 To oProgramKeyCollection.Count - 1
            boxIdX = oProgramKeyCollection(i).SendConfiguration.AddressInfo.BoxMode.BoxID
            If boxIdX Is Nothing Then
                Continue For
            End If
            ' Only numeric IDs that match a box's BoxID exactly are updated.
            If IsNumeric(boxIdX) = True AndAlso htBoxList.Contains(boxIdX) Then
                oProgramKeyCollection(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(htBoxList(boxIdX))
            End If
        Next
    End Sub

End Class
End Namespace
