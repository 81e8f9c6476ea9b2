' Compares the address data held in a device's DeviceData with that in its DeviceDataB02 to build
' the abbreviation, group abbreviation and program key lists for registration and deletion.
' Entries are paired purely by index, so both collections must hold matching entries in the same
' order. A count mismatch makes every comparison method return Nothing instead of a list. Further
' helpers pick out Registered entries, collect new boxes for Box-mode entries that lack a box ID,
' and copy box names from a user box list back onto entries by box ID.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Box

Namespace SdkLibV54.Converter
    ''' <summary>
    ''' Holds only Shared members and no state; every method works on the collections passed in or
    ''' reached through the device.
    ''' </summary>
    Public Class CAddressDataUtility

        ''' <summary>
        ''' Returns copies of the DeviceData abbreviations selected by the rule below, or Nothing
        ''' when the two collections differ in length. An empty collection means nothing qualified,
        ''' so callers must tell Nothing apart from empty.
        ''' </summary>
        Public Shared Function CreateRegistAbbrList(ByVal device As DataObjectV54.CDevice) As CAbbrCollection
            Dim _OldAbbr As CAbbr
            Dim _OldList As CAbbrCollection
            Dim _NewList As CAbbrCollection
            Dim _NewAbbr As CAbbr

            _OldList = device.DeviceDataB02.Address.AbbrCollection
            _NewList = device.DeviceData.Address.AbbrCollection

            Dim _RegistList As New CAbbrCollection

            If _OldList.Count <> _NewList.Count Then
                Return Nothing
            End If

            For intIndex As Integer = 0 To _OldList.Count - 1
                ' _NewAbbr receives the DeviceDataB02 item and _OldAbbr the DeviceData item at the
                ' same index. The DeviceData item's flag drives the decision.
                _NewAbbr = _OldList.Item(intIndex)
                _OldAbbr = _NewList.Item(intIndex)
                ' Appended and Modified entries are always included. A Registered entry is
                ' included only when its DeviceDataB02 counterpart is NotRegistered: B02
                ' NotRegistered with DeviceData Registered yields the entry, while both Registered
                ' yields nothing. Any other flag, such as Deleted, matches no Case and is left
                ' out.
                Select Case _OldAbbr.EditFlag
                    Case EEditFlag.NotRegistered
                        Continue For
                    Case EEditFlag.Appended, EEditFlag.Modified
                        _RegistList.Add(_OldAbbr.Copy)
                        Continue For
                    Case EEditFlag.Registered
                        If _NewAbbr.EditFlag = EEditFlag.NotRegistered Then
                            _RegistList.Add(_OldAbbr.Copy)
                        End If
                        Continue For
                End Select
            Next

            Return _RegistList
        End Function

        ''' <summary>
        ''' Builds one new CBoxInfo, carrying over the box name and IsGenFormatAutoCnv, for each
        ''' Appended or Modified abbreviation that sends to a box but has no box ID. linkList gets
        ''' the value returned by Add as key and the entry's AbbrNo as value, so each new box can be
        ''' tied back to its entry. linkList must not be Nothing when any entry qualifies, and
        ''' existing keys in it are overwritten.
        ''' </summary>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As CAbbrCollection, ByVal linkList As Hashtable) As CUserBoxList
            Dim returnList As CUserBoxList
            Dim oBoxName As CBoxInfo
            Dim _Index As Integer

            returnList = New CUserBoxList
            ' Nothing or an empty list yields an empty CUserBoxList, never Nothing, and leaves
            ' linkList untouched.
            If (list Is Nothing) OrElse (list.Count = 0) Then
                Return returnList
            End If

            For _i As Integer = 0 To list.Count - 1
                Dim _OldAbbr As CAbbr = list(_i)

                If Not (_OldAbbr.EditFlag = EEditFlag.Appended OrElse _OldAbbr.EditFlag = EEditFlag.Modified) Then
                    Continue For
                End If

                ' SendMode must equal "Box" exactly, since String.Equals is case-sensitive. Only
                ' an entry whose BoxID is Nothing or "" gets a new box; one that already has an ID
                ' is skipped.
                If _OldAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If _OldAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        _OldAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") = True Then
                        oBoxName = New CBoxInfo
                        oBoxName.ComInf.BoxName = _OldAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                        oBoxName.IsGenFormatAutoCnv = _OldAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv

                        _Index = returnList.Add(oBoxName)
                        linkList(_Index) = _OldAbbr.AbbrNo
                    End If
                End If
            Next

            Return returnList
        End Function

        ''' <summary>
        ''' Same selection as the CAbbrCollection overload, applied to program keys, with KeyNo
        ''' recorded in linkList in place of AbbrNo.
        ''' </summary>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As CProgramKeyCollection, ByVal linkList As Hashtable) As CUserBoxList
            Dim returnList As CUserBoxList
            Dim oBoxName As CBoxInfo
            Dim _Index As Integer

            returnList = New CUserBoxList
            If (list Is Nothing) OrElse (list.Count = 0) Then
                Return returnList
            End If

            For _i As Integer = 0 To list.Count - 1
                Dim _OldAbbr As CProgramKey = list(_i)

                If Not (_OldAbbr.EditFlag = EEditFlag.Appended OrElse _OldAbbr.EditFlag = EEditFlag.Modified) Then
                    Continue For
                End If

                If _OldAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If _OldAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        _OldAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") = True Then
                        oBoxName = New CBoxInfo
                        oBoxName.ComInf.BoxName = _OldAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                        oBoxName.IsGenFormatAutoCnv = _OldAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv

                        _Index = returnList.Add(oBoxName)
                        linkList(_Index) = _OldAbbr.KeyNo
                    End If
                End If
            Next

            Return returnList
        End Function

        ''' <summary>
        ''' Same index-by-index rule as CreateRegistAbbrList, applied to group abbreviations,
        ''' including Nothing on a count mismatch.
        ''' </summary>
        Public Shared Function CreateRegistGroupAbbrList(ByVal device As DataObjectV54.CDevice) As CGroupAbbrCollection
            Dim _OldAbbr As CGroupAbbr
            Dim _OldList As CGroupAbbrCollection
            Dim _NewList As CGroupAbbrCollection
            Dim _NewAbbr As CGroupAbbr

            _OldList = device.DeviceDataB02.Address.GroupAbbrCollection
            _NewList = device.DeviceData.Address.GroupAbbrCollection

            Dim _RegistList As New CGroupAbbrCollection

            If _OldList.Count <> _NewList.Count Then
                Return Nothing
            End If

            For intIndex As Integer = 0 To _OldList.Count - 1
                _NewAbbr = _OldList.Item(intIndex)
                _OldAbbr = _NewList.Item(intIndex)
                Select Case _OldAbbr.EditFlag
                    Case EEditFlag.NotRegistered
                        Continue For
                    Case EEditFlag.Appended, EEditFlag.Modified
                        _RegistList.Add(_OldAbbr.Copy)
                        Continue For
                    Case EEditFlag.Registered
                        If _NewAbbr.EditFlag = EEditFlag.NotRegistered Then
                            _RegistList.Add(_OldAbbr.Copy)
                        End If
                        Continue For
                End Select
            Next

            Return _RegistList
        End Function

        ''' <summary>
        ''' Same rule for program keys; here _NewKey holds the DeviceDataB02 item and _OldAbbr the
        ''' DeviceData item.
        ''' </summary>
        Public Shared Function CreateRegistProgramKeyList(ByVal device As DataObjectV54.CDevice) As CProgramKeyCollection
            Dim _OldAbbr As CProgramKey
            Dim _OldList As CProgramKeyCollection
            Dim _NewList As CProgramKeyCollection
            Dim _NewKey As CProgramKey

            _OldList = device.DeviceDataB02.Address.ProgramKeyCollection
            _NewList = device.DeviceData.Address.ProgramKeyCollection

            Dim _RegistList As New CProgramKeyCollection

            If _OldList.Count <> _NewList.Count Then
                Return Nothing
            End If

            For intIndex As Integer = 0 To _OldList.Count - 1
                _NewKey = _OldList.Item(intIndex)
                _OldAbbr = _NewList.Item(intIndex)
                Select Case _OldAbbr.EditFlag
                    Case EEditFlag.NotRegistered
                        Continue For
                    Case EEditFlag.Appended, EEditFlag.Modified
                        _RegistList.Add(_OldAbbr.Copy)
                        Continue For
                    Case EEditFlag.Registered
                        If _NewKey.EditFlag = EEditFlag.NotRegistered Then
                            _RegistList.Add(_OldAbbr.Copy)
                        End If
                        Continue For
                End Select
            Next

            Return _RegistList
        End Function

        ''' <summary>
        ''' Returns copies of DeviceData abbreviations flagged Deleted or NotRegistered whose
        ''' DeviceDataB02 counterpart at the same index is Registered, or Nothing on a count
        ''' mismatch. For example, DeviceData Deleted with B02 Registered is listed, while
        ''' DeviceData Deleted with B02 NotRegistered is not.
        ''' </summary>
        Public Shared Function CreateDeleteAbbrList(ByVal device As DataObjectV54.CDevice) As CAbbrCollection
            Dim _OldAbbr As CAbbr
            Dim _OldList As CAbbrCollection
            Dim _NewList As CAbbrCollection
            Dim _NewAbbr As CAbbr

            _OldList = device.DeviceDataB02.Address.AbbrCollection
            _NewList = device.DeviceData.Address.AbbrCollection

            Dim _DeleteList As New CAbbrCollection

            If _OldList.Count <> _NewList.Count Then
                Return Nothing
            End If

            For intIndex As Integer = 0 To _OldList.Count - 1
                _NewAbbr = _OldList.Item(intIndex)
                _OldAbbr = _NewList.Item(intIndex)
                ' The empty Case lets Deleted and NotRegistered fall through to the Registered
                ' check below; every other flag skips the index.
                Select Case _OldAbbr.EditFlag
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                    Case Else
                        Continue For
                End Select

                If _NewAbbr.EditFlag = EEditFlag.Registered Then
                    _DeleteList.Add(_OldAbbr.Copy)
                End If
            Next

            Return _DeleteList
        End Function

        ''' <summary>
        ''' Same rule as CreateDeleteAbbrList, applied to group abbreviations.
        ''' </summary>
        Public Shared Function CreateDeleteGroupAbbrList(ByVal device As DataObjectV54.CDevice) As CGroupAbbrCollection
            Dim _OldAbbr As CGroupAbbr
            Dim _OldList As CGroupAbbrCollection
            Dim _NewList As CGroupAbbrCollection
            Dim _NewAbbr As CGroupAbbr

            _OldList = device.DeviceDataB02.Address.GroupAbbrCollection
            _NewList = device.DeviceData.Address.GroupAbbrCollection

            Dim _DeleteList As New CGroupAbbrCollection

            If _OldList.Count <> _NewList.Count Then
                Return Nothing
            End If

            For intIndex As Integer = 0 To _OldList.Count - 1
                _NewAbbr = _OldList.Item(intIndex)
                _OldAbbr = _NewList.Item(intIndex)
                Select Case _OldAbbr.EditFlag
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                    Case Else
                        Continue For
                End Select

                If _NewAbbr.EditFlag = EEditFlag.Registered Then
                    _DeleteList.Add(_OldAbbr.Copy)
                End If
            Next

            Return _DeleteList
        End Function

        ''' <summary>
        ''' Same rule as CreateDeleteAbbrList, applied to program keys.
        ''' </summary>
        Public Shared Function CreateDeleteProgramKeyList(ByVal device As DataObjectV54.CDevice) As CProgramKeyCollection
            Dim _OldAbbr As CProgramKey
            Dim _OldList As CProgramKeyCollection
            Dim _NewList As CProgramKeyCollection
            Dim _NewKey As CProgramKey

            _OldList = device.DeviceDataB02.Address.ProgramKeyCollection
            _NewList = device.DeviceData.Address.ProgramKeyCollection

            Dim _DeleteList As New CProgramKeyCollection

            If _OldList.Count <> _NewList.Count Then
                Return Nothing
            End If

            For intIndex As Integer = 0 To _OldList.Count - 1
                _NewKey = _OldList.Item(intIndex)
                _OldAbbr = _NewList.Item(intIndex)
                Select Case _OldAbbr.EditFlag
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                    Case Else
                        Continue For
                End Select

                If _NewKey.EditFlag = EEditFlag.Registered Then
                    _DeleteList.Add(_OldAbbr.Copy)
                End If
            Next

            Return _DeleteList
        End Function

#Region "Regist to Device"

        ''' <summary>
        ''' Filters by flag alone, returning copies of only the Registered entries in their original
        ''' order. An empty input gives an empty result, and the collection must not be Nothing.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As CAbbrCollection) As CAbbrCollection
            Dim _RegistList As New CAbbrCollection

            For i As Integer = 0 To _AbbrCollection.Count - 1
                If _AbbrCollection.Item(i).EditFlag = EEditFlag.Registered Then
                    _RegistList.Add(_AbbrCollection.Item(i).Copy)
                End If
            Next

            Return _RegistList
        End Function

        ''' <summary>
        ''' Same Registered-only filter for group abbreviations.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As CGroupAbbrCollection) As CGroupAbbrCollection
            Dim _RegistList As New CGroupAbbrCollection

            For i As Integer = 0 To _GroupAbbrCollection.Count - 1
                If _GroupAbbrCollection.Item(i).EditFlag = EEditFlag.Registered Then
                    _RegistList.Add(_GroupAbbrCollection.Item(i).Copy)
                End If
            Next

            Return _RegistList
        End Function

        ''' <summary>
        ''' Same Registered-only filter for program keys.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As CProgramKeyCollection) As CProgramKeyCollection
            Dim _RegistList As New CProgramKeyCollection

            For i As Integer = 0 To _ProgramKeyCollection.Count - 1
                If _ProgramKeyCollection.Item(i).EditFlag = EEditFlag.Registered Then
                    _RegistList.Add(_ProgramKeyCollection.Item(i).Copy)
                End If
            Next

            Return _RegistList
        End Function

        ''' <summary>
        ''' Overwrites BoxMode.Name in place on each entry whose BoxID matches a box in
        ''' oUserBoxList, using that box's ComInf.BoxName; nothing is returned.
        ''' </summary>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As CAbbrCollection, ByVal oUserBoxList As CUserBoxList)
            ' Nothing or an empty collection on either side leaves every entry untouched.
            If oAbbrCollection Is Nothing Then
                Return
            End If

            If oAbbrCollection.Count = 0 Then
                Return
            End If

            If oUserBoxList Is Nothing Then
                Return
            End If

            If oUserBoxList.Count = 0 Then
                Return
            End If

            ' Lookup from box ID to box name; if two boxes share an ID, the later one wins.
            Dim oTable As Hashtable = New Hashtable
            For i As Integer = 0 To oUserBoxList.Count - 1
                oTable(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next

            Dim _BoxID As String
            For i As Integer = 0 To oAbbrCollection.Count - 1
                _BoxID = oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' Only non-null numeric IDs are looked up, so "" or "A1" never match. For example,
                ' an entry with BoxID "3" takes the name "Sales" when the table maps "3" to
                ' "Sales"; entries with no match keep their current Name.
                If (_BoxID IsNot Nothing) AndAlso IsNumeric(_BoxID) AndAlso oTable.Contains(_BoxID) Then
                    oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oTable(_BoxID))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Same box-name lookup and early returns as the CAbbrCollection overload, applied to
        ''' program keys.
        ''' </summary>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As CProgramKeyCollection, ByVal oUserBoxList As CUserBoxList)
            If oProgramKeyCollection Is Nothing Then
                Return
            End If

            If oProgramKeyCollection.Count = 0 Then
                Return
            End If

            If oUserBoxList Is Nothing Then
                Return
            End If

            If oUserBoxList.Count = 0 Then
                Return
            End If

            Dim oTable As Hashtable = New Hashtable
            For i As Integer = 0 To oUserBoxList.Count - 1
                oTable(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next

            Dim _BoxID As String
            For i As Integer = 0 To oProgramKeyCollection.Count - 1
                _BoxID = oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                If (_BoxID IsNot Nothing) AndAlso IsNumeric(_BoxID) AndAlso oTable.Contains(_BoxID) Then
                    oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oTable(_BoxID))
                End If
            Next
        End Sub

#End Region

    End Class

End Namespace
