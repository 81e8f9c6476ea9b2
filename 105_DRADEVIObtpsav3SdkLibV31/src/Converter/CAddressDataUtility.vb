' Builds the address lists sent to a device by comparing, position by position, the edited entries
' in DeviceData with the registered entries in DeviceDataB02, for abbreviations, group
' abbreviations and program keys. The CreateRegist functions pick entries to register and the
' CreateDelete functions pick entries to delete, each adding copies of the DeviceData entry; they
' return Nothing when the two lists differ in length, so callers must tell Nothing apart from an
' empty result. CreateCreatePublicBoxList collects new-box records for box-mode entries that have
' no box ID, and fills a caller's Hashtable that links each new box to its entry's number.
' UpdateBoxNameForAddress goes the other way, writing names from a user box list onto entries with
' a matching box ID. GetRegisteredData filters one collection by its own flag.
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Box

Namespace Converter

    ''' <summary>
    ''' Every member is Shared and the class keeps no fields, so calls share no state beyond the
    ''' objects passed in.
    ''' </summary>
    Public Class CAddressDataUtility

        ''' <summary>
        ''' 登録デバイスデータの宛先リストの長さが合わない場合はエラーを返す
        ''' </summary>
        Public Shared Function CreateRegistAbbrList(ByVal device As CDevice) As CAbbrCollection

            Dim registDevice As CAbbr
            Dim correctedDevice As CAbbr
            Dim correctedList As CAbbrCollection
            ' registList is the DeviceDataB02 snapshot and registDeviceList is the DeviceData one;
            ' despite the names, the entries copied into the result always come from
            ' registDeviceList.
            Dim registList As CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            Dim registDeviceList As CAbbrCollection = device.DeviceData.Address.AbbrCollection

            correctedList = New CAbbrCollection()

            ' Entries are paired by index, so lists of unequal length cannot be compared and
            ' Nothing is returned instead of the empty collection created above.
            If registList.Count <> registDeviceList.Count Then
                Return Nothing
            Else
                ' Example: DeviceData flags [Appended, Registered, Registered, Deleted] against
                ' DeviceDataB02 flags [NotRegistered, NotRegistered, Registered, Registered] yield
                ' entries 0 and 1; entry 2 is left out, and entry 3 is picked up only by
                ' CreateDeleteAbbrList.
                For i As Integer = 0 To registList.Count - 1
                    registDevice = registList.Item(i)
                    correctedDevice = registDeviceList.Item(i)

                    ' Appended and Modified entries are always sent. A Registered entry is sent only when its
                    ' DeviceDataB02 partner is NotRegistered. A Registered entry whose partner is also Registered
                    ' is left out.
                    Select Case correctedDevice.EditFlag
                        Case EEditFlag.Appended, EEditFlag.Modified
                            correctedList.Add(correctedDevice.Copy())
                        Case EEditFlag.Registered
                            If registDevice.EditFlag = EEditFlag.NotRegistered Then
                                correctedList.Add(correctedDevice.Copy())
                            End If
                    End Select
                Next
            End If

            Return correctedList
        End Function


        ''' <summary>
        ''' 公共ボックスを作成する必要があるリストを返す
        ''' </summary>
        Public Overloads Shared Function CreateCreatePublicBoxList(ByVal list As CAbbrCollection, ByVal linkList As Hashtable) As CUserBoxList

            Dim currentAddress As CAbbr
            ' linkList is filled as a side effect and is not cleared first, so keys left from
            ' earlier use stay unless a new box reuses the same key; it must not be Nothing once
            ' any box is added.
            Dim createList As CUserBoxList = New CUserBoxList
            Dim newBox As CBoxInfo

            '引数がブランクの場合は、空のリストを返す
            If list Is Nothing OrElse list.Count = 0 Then
                ' Blank input gives an empty list, never Nothing, unlike the CreateRegist
                ' functions, and linkList is left untouched.
                Return createList
            End If

            For i As Integer = 0 To list.Count - 1
                currentAddress = list.Item(i)

                ' Registered, Deleted and NotRegistered entries are skipped even when they are in
                ' box mode with no box ID.
                Select Case currentAddress.EditFlag
                    Case EEditFlag.Appended, EEditFlag.Modified
                        ' String.Equals is an exact, case-sensitive comparison, and SendMode must
                        ' not be Nothing here or the call throws.
                        If currentAddress.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                            ' An entry that already carries a BoxID gets no new box; only a
                            ' Nothing or empty BoxID leads to one.
                            If (currentAddress.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing) OrElse currentAddress.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                newBox = New CBoxInfo

                                ' Only the box name is taken from the entry; every other field of
                                ' the new CBoxInfo keeps what its constructor set.
                                newBox.ComInf.BoxName = currentAddress.SendConfiguration.AddressInfo.BoxMode.Name
                                Dim index As Integer = createList.Add(newBox)

                                ' The key is the value createList.Add returned, not the loop index
                                ' i, so a caller must look up boxes by that value.
                                linkList(index) = currentAddress.AbbrNo
                            End If
                        End If
                End Select
            Next

            Return createList

        End Function


        ''' <summary>
        ''' 公共ボックスを作成する必要があるリストを返す
        ''' </summary>
        Public Overloads Shared Function CreateCreatePublicBoxList(ByVal list As CProgramKeyCollection, ByVal linkList As Hashtable) As CUserBoxList

            ' Same selection as the CAbbrCollection overload, but over program keys, and the
            ' linked value is KeyNo instead of AbbrNo.
            Dim currentAddress As CProgramKey
            Dim createList As CUserBoxList = New CUserBoxList
            Dim newBox As CBoxInfo

            '引数がブランクの場合は、空のリストを返す
            If list Is Nothing OrElse list.Count = 0 Then
                Return createList
            End If

            For lPorgramKeyIndex As Integer = 0 To list.Count - 1
                currentAddress = list.Item(lPorgramKeyIndex)

                Select Case currentAddress.EditFlag
                    Case EEditFlag.Appended, EEditFlag.Modified
                        If currentAddress.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                            If (currentAddress.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing) OrElse currentAddress.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                newBox = New CBoxInfo

                                newBox.ComInf.BoxName = currentAddress.SendConfiguration.AddressInfo.BoxMode.Name
                                ' Keys come from this call's own createList, so passing one
                                ' Hashtable to both overloads lets a later box replace an earlier
                                ' link under the same key.
                                Dim index As Integer = createList.Add(newBox)

                                linkList(index) = currentAddress.KeyNo
                            End If
                        End If
                End Select
            Next

            Return createList
        End Function

        ''' <summary>
        ''' 登録デバイスデータのグループ宛先リストの長さが合わない場合はエラーを返す
        ''' </summary>
        Public Shared Function CreateRegistGroupAbbrList(ByVal device As CDevice) As CGroupAbbrCollection

            ' Same rule as CreateRegistAbbrList, applied to group abbreviations, with entries read
            ' through the default indexer.
            Dim registDevice As CGroupAbbr
            Dim correctedDevice As CGroupAbbr
            Dim correctedList As CGroupAbbrCollection
            Dim registList As CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            Dim registDeviceList As CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection

            correctedList = New CGroupAbbrCollection()

            ' A length mismatch again gives Nothing rather than an empty collection.
            If registList.Count <> registDeviceList.Count Then
                Return Nothing
            Else
                For i As Integer = 0 To registList.Count - 1
                    registDevice = registList(i)
                    correctedDevice = registDeviceList(i)

                    ' Example: a Modified entry is added whatever its DeviceDataB02 partner holds,
                    ' while a Registered entry is added only when the partner is NotRegistered.
                    Select Case correctedDevice.EditFlag
                        Case EEditFlag.Appended, EEditFlag.Modified
                            correctedList.Add(correctedDevice.Copy())
                        Case EEditFlag.Registered
                            If registDevice.EditFlag = EEditFlag.NotRegistered Then
                                correctedList.Add(correctedDevice.Copy())
                            End If
                    End Select
                Next
            End If

            Return correctedList
        End Function

        ''' <summary>
        ''' 登録デバイスデータのプログラムキー宛先リストの長さが合わない場合はエラーを返す
        ''' </summary>
        Public Shared Function CreateRegistProgramKeyList(ByVal device As CDevice) As CProgramKeyCollection

            ' Same rule as CreateRegistAbbrList, applied to program keys.
            Dim registDevice As CProgramKey
            Dim correctedDevice As CProgramKey
            Dim correctedList As CProgramKeyCollection
            Dim registList As CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            Dim registDeviceList As CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection

            correctedList = New CProgramKeyCollection()

            ' Program key lists of unequal length give Nothing.
            If registList.Count <> registDeviceList.Count Then
                Return Nothing
            Else
                For i As Integer = 0 To registList.Count - 1
                    registDevice = registList.Item(i)
                    correctedDevice = registDeviceList.Item(i)

                    Select Case correctedDevice.EditFlag
                        Case EEditFlag.Appended, EEditFlag.Modified
                            correctedList.Add(correctedDevice.Copy())
                        Case EEditFlag.Registered
                            If registDevice.EditFlag = EEditFlag.NotRegistered Then
                                correctedList.Add(correctedDevice.Copy())
                            End If
                    End Select
                Next
            End If

            Return correctedList
        End Function


        ''' <summary>
        ''' Selects entries whose DeviceDataB02 flag is Registered but whose edited flag in DeviceData
        ''' is Deleted or NotRegistered. It returns Nothing when the two lists differ in length.
        ''' </summary>
        Public Shared Function CreateDeleteAbbrList(ByVal device As CDevice) As CAbbrCollection

            Dim registDevice As CAbbr
            Dim correctedDevice As CAbbr
            Dim correctedList As CAbbrCollection
            Dim registList As CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            Dim registDeviceList As CAbbrCollection = device.DeviceData.Address.AbbrCollection

            correctedList = New CAbbrCollection()

            If registList.Count <> registDeviceList.Count Then
                Return Nothing
            Else
                ' Example: DeviceData flags [Deleted, NotRegistered, Deleted] against
                ' DeviceDataB02 flags [Registered, Registered, NotRegistered] yield entries 0 and
                ' 1; entry 2 is skipped because its partner is NotRegistered.
                For i As Integer = 0 To registList.Count - 1
                    registDevice = registList.Item(i)
                    correctedDevice = registDeviceList.Item(i)

                    Select Case correctedDevice.EditFlag
                        ' Only Deleted and NotRegistered are checked. An entry that is Registered in
                        ' DeviceDataB02 but Appended or Modified in DeviceData is not deleted here.
                        Case EEditFlag.Deleted, EEditFlag.NotRegistered
                            If registDevice.EditFlag = EEditFlag.Registered Then
                                ' The copy comes from DeviceData, the same side the CreateRegist
                                ' functions copy from.
                                correctedList.Add(correctedDevice.Copy())
                            End If
                    End Select
                Next
            End If

            Return correctedList
        End Function

        ''' <summary>
        ''' Same rule as CreateDeleteAbbrList, applied to group abbreviations: DeviceData Deleted or
        ''' NotRegistered with DeviceDataB02 Registered; Nothing when the lengths differ.
        ''' </summary>
        Public Shared Function CreateDeleteGroupAbbrList(ByVal device As CDevice) As CGroupAbbrCollection

            Dim registDevice As CGroupAbbr
            Dim correctedDevice As CGroupAbbr
            Dim correctedList As CGroupAbbrCollection
            Dim registList As CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            Dim registDeviceList As CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection

            correctedList = New CGroupAbbrCollection()

            If registList.Count <> registDeviceList.Count Then
                Return Nothing
            Else
                For i As Integer = 0 To registList.Count - 1
                    registDevice = registList.Item(i)
                    correctedDevice = registDeviceList.Item(i)

                    Select Case correctedDevice.EditFlag
                        Case EEditFlag.Deleted, EEditFlag.NotRegistered
                            If registDevice.EditFlag = EEditFlag.Registered Then
                                correctedList.Add(correctedDevice.Copy())
                            End If
                    End Select
                Next
            End If

            Return correctedList
        End Function

        ''' <summary>
        ''' Same rule as CreateDeleteAbbrList, applied to program keys, with the same Nothing result
        ''' on a length mismatch.
        ''' </summary>
        Public Shared Function CreateDeleteProgramKeyList(ByVal device As CDevice) As CProgramKeyCollection

            Dim registDevice As CProgramKey
            Dim correctedDevice As CProgramKey
            Dim correctedList As CProgramKeyCollection
            Dim registList As CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            Dim registDeviceList As CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection

            correctedList = New CProgramKeyCollection()

            If registList.Count <> registDeviceList.Count Then
                Return Nothing
            Else
                For i As Integer = 0 To registList.Count - 1
                    registDevice = registList.Item(i)
                    correctedDevice = registDeviceList.Item(i)

                    Select Case correctedDevice.EditFlag
                        Case EEditFlag.Deleted, EEditFlag.NotRegistered
                            If registDevice.EditFlag = EEditFlag.Registered Then
                                correctedList.Add(correctedDevice.Copy())
                            End If
                    End Select
                Next
            End If

            Return correctedList
        End Function

        ''' <summary>
        ''' 該当デバイスデータを抽出
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As CAbbrCollection) As CAbbrCollection
            ' Filters by each entry's own flag only, with no comparison against DeviceDataB02, and
            ' keeps the input order; Count is read without a check, so a Nothing collection
            ' throws.
            Dim tmpList As New CAbbrCollection
            Dim iIdx As Integer

            For iIdx = 0 To _AbbrCollection.Count - 1
                If _AbbrCollection.Item(iIdx).EditFlag = EEditFlag.Registered Then
                    tmpList.Add(_AbbrCollection.Item(iIdx).Copy())
                End If
            Next

            Return tmpList
        End Function

        ''' <summary>
        ''' Group abbreviation overload with the same filter, reading entries through the default
        ''' indexer.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As CGroupAbbrCollection) As CGroupAbbrCollection
            Dim tmpList As New CGroupAbbrCollection
            Dim iIdx As Integer

            For iIdx = 0 To _GroupAbbrCollection.Count - 1
                If _GroupAbbrCollection(iIdx).EditFlag = EEditFlag.Registered Then
                    tmpList.Add(_GroupAbbrCollection(iIdx).Copy())
                End If
            Next

            Return tmpList
        End Function

        ''' <summary>
        ''' Program key overload with the same filter and order.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As CProgramKeyCollection) As CProgramKeyCollection
            Dim tmpList As New CProgramKeyCollection
            Dim iIdx As Integer

            For iIdx = 0 To _ProgramKeyCollection.Count - 1
                If _ProgramKeyCollection.Item(iIdx).EditFlag = EEditFlag.Registered Then
                    tmpList.Add(_ProgramKeyCollection.Item(iIdx).Copy())
                End If
            Next

            Return tmpList
        End Function

        ''' <summary>
        ''' Entries are changed in place and nothing is returned; the method does nothing when
        ''' either collection is Nothing or empty.
        ''' </summary>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As CAbbrCollection, ByVal oUserBoxList As CUserBoxList)
            If oAbbrCollection Is Nothing Then
                Exit Sub
            End If
            If oAbbrCollection.Count = 0 Then
                Exit Sub
            End If

            If oUserBoxList IsNot Nothing Then
                If oUserBoxList.Count = 0 Then
                    Exit Sub
                End If

                Dim tmpBoxIDHashTable As New Hashtable
                Dim strBoxID As String
                Dim iUBIdx As Integer
                Dim iACIdx As Integer

                For iUBIdx = 0 To oUserBoxList.Count - 1
                    ' When two boxes share a BoxID, the later one's name wins because the
                    ' Hashtable assignment overwrites.
                    tmpBoxIDHashTable(oUserBoxList(iUBIdx).BoxID) = oUserBoxList(iUBIdx).ComInf.BoxName
                Next

                For iACIdx = 0 To oAbbrCollection.Count - 1
                    strBoxID = oAbbrCollection.Item(iACIdx).SendConfiguration.AddressInfo.BoxMode.BoxID
                    If Not strBoxID Is Nothing Then
                        ' IsNumeric only gates the lookup; the match itself is an exact Hashtable
                        ' key comparison against strBoxID, and a BoxID with no matching box leaves
                        ' the entry's name unchanged.
                        If IsNumeric(strBoxID) AndAlso tmpBoxIDHashTable.Contains(strBoxID) Then
                            ' Convert.ToString turns a Nothing box name into an empty string, so a
                            ' matching box with no name blanks the entry's name.
                            oAbbrCollection.Item(iACIdx).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(tmpBoxIDHashTable(strBoxID))
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Program key overload with the same steps: a BoxID-to-name table from oUserBoxList, then
        ''' in-place name updates for numeric, matching IDs.
        ''' </summary>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As CProgramKeyCollection, ByVal oUserBoxList As CUserBoxList)
            If oProgramKeyCollection Is Nothing Then
                Exit Sub
            End If
            If oProgramKeyCollection.Count = 0 Then
                Exit Sub
            End If

            If oUserBoxList IsNot Nothing Then
                If oUserBoxList.Count = 0 Then
                    Exit Sub
                End If

                Dim tmpBoxIDHashTable As New Hashtable
                Dim strBoxID As String
                Dim iUBIdx As Integer
                Dim iACIdx As Integer

                For iUBIdx = 0 To oUserBoxList.Count - 1
                    ' As in the address overload, a later box with a duplicate BoxID replaces the
                    ' earlier name.
                    tmpBoxIDHashTable(oUserBoxList(iUBIdx).BoxID) = oUserBoxList(iUBIdx).ComInf.BoxName
                Next

                For iACIdx = 0 To oProgramKeyCollection.Count - 1
                    strBoxID = oProgramKeyCollection.Item(iACIdx).SendConfiguration.AddressInfo.BoxMode.BoxID
                    If Not strBoxID Is Nothing Then
                        ' Non-numeric or unmatched box IDs leave the program key's name as it was.
                        If IsNumeric(strBoxID) AndAlso tmpBoxIDHashTable.Contains(strBoxID) Then
                            oProgramKeyCollection.Item(iACIdx).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(tmpBoxIDHashTable(strBoxID))
                        End If
                    End If
                Next
            End If
        End Sub

    End Class

End Namespace
