' Compares the address entries held in a device's DeviceData (abbreviations, group abbreviations
' and program keys) against the parallel collections in DeviceDataB02, and builds lists of entries
' to register or delete based on each entry's EditFlag. The register and delete builders pair
' items by position, so both sides must have the same length and order; when the lengths differ
' they return Nothing rather than an empty list. Separate helpers look for Appended or Modified
' entries that send to a box with no BoxID. One kind only reports whether such an entry exists;
' the other builds new box records and a Hashtable that links each box back to its entry number.
' GetRegisteredData filters out copies of registered entries, and UpdateBoxNameForAddress
' refreshes box names on entries from a box list.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
Imports DRADEVIO.bt.psa.v4.DataObjectV69.BaseObject.ComDefine
Imports DRADEVIO.bt.psa.v4.SdkLibV69.BaseComponents
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box
Namespace SdkLibV69.Converter
    Public Class CAddressDataUtility
        ''' <summary>
        ''' Walks DeviceData (source) and DeviceDataB02 (target) in step. Item i on one side is
        ''' taken to describe the same slot as item i on the other.
        ''' </summary>
        Public Shared Function CreateRegistAbbrList(ByVal device As DataObjectV69.CDevice) As DataObjectV69.Device.Address.CAbbrCollection
           
            Dim Target As CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            Dim Src As CAbbrCollection = device.DeviceData.Address.AbbrCollection
            Dim NewAbbr As CAbbrCollection = New CAbbrCollection
            ' Returns Nothing, not an empty collection, so callers must test for Nothing before
            ' reading the result.
            If Target.Count <> Src.Count Then
                Return Nothing
            End If
            For i As Integer = 0 To Target.Count - 1
                Dim destAbbr As CAbbr = Target(i)
                Dim oriAbbr As CAbbr = Src(i)
                ' Example: source Registered with target NotRegistered is added. Source Registered
                ' with target Registered is skipped. Source Appended or Modified is added whatever
                ' the target holds. Source NotRegistered or Deleted is never added.
                Select Case oriAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.NotRegistered

                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        NewAbbr.Add(oriAbbr.Copy())
                    Case CEnumDefine.EEditFlag.Registered
                        If destAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                            NewAbbr.Add(oriAbbr.Copy())
                        End If
                End Select
            Next

            Return NewAbbr
        End Function

        ''' <summary>
        ''' Creates one box record for each Appended or Modified abbreviation that sends to a box
        ''' but has no BoxID yet. A null or empty list gives an empty CUserBoxList, not Nothing.
        ''' linkList is written into but not cleared, and it must be non-null once any box is
        ''' created.
        ''' </summary>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As CAbbrCollection, ByVal linkList As Hashtable) As CUserBoxList
            Dim newList As New CUserBoxList
            If list Is Nothing OrElse list.Count = 0 Then
                Return newList
            End If

            For i As Integer = 0 To list.Count - 1
                Dim data As Address.CAbbr
                data = list(i)
                ' In VB an empty Case ends the Select without falling through. So Appended and
                ' Modified reach the box check below, while every other flag skips to the next
                ' entry.
                Select Case data.EditFlag
                    Case CEnumDefine.EEditFlag.Appended
                    Case CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select


                ' SendConfiguration, AddressInfo, SendMode and BoxMode must all be non-null here,
                ' since their members are used directly. The comparison with "Box" is
                ' case-sensitive.
                If data.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    ' Nothing and "" both mean no BoxID has been assigned yet.
                    If (data.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse data.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then
                        '登録指定かつBoxID未登録
                        Dim newBox As New Box.CBoxInfo
                        newBox.ComInf.BoxName = data.SendConfiguration.AddressInfo.BoxMode.Name
                        newBox.Password = data.SendConfiguration.AddressInfo.BoxMode.Password
                        newBox.IsGenFormatAutoCnv = data.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        newBox.IsSmbEncryption = data.SendConfiguration.AddressInfo.BoxMode.IsSmbEncryption

                        ' The value Add returns becomes the Hashtable key. This ties the new box
                        ' to the abbreviation's AbbrNo, and a key already present in linkList is
                        ' overwritten.
                        Dim index As Integer = newList.Add(newBox)
                        linkList(index) = data.AbbrNo
                    End If
                End If
            Next

            Return newList
        End Function

        ''' <summary>
        ''' Uses the same flag filter and box test as CreateCreatePublicBoxList. So for the same
        ''' list it returns True exactly when that method would create at least one box. A null or
        ''' empty list gives False.
        ''' </summary>
        Public Shared Function CheckPublicBoxListForDeviceLock(ByVal list As CAbbrCollection) As Boolean
            If list Is Nothing OrElse list.Count = 0 Then
                Return False
            End If

            For i As Integer = 0 To list.Count - 1
                Dim data As CAbbr = list(i)
                Select Case data.EditFlag
                    Case CEnumDefine.EEditFlag.Appended
                    Case CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select


                ' Returns at the first qualifying entry, so later entries are not examined.
                If data.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If (data.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse data.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then
                        '登録指定かつBoxID未登録
                        Return True
                    End If
                End If
            Next

            Return False
        End Function


        ''' <summary>
        ''' Program-key overload of the check above. It filters and tests keys the same way
        ''' abbreviations are tested.
        ''' </summary>
        Public Shared Function CheckPublicBoxListForDeviceLock(ByVal list As CProgramKeyCollection) As Boolean
            If list Is Nothing OrElse list.Count = 0 Then
                Return False
            End If

            For i As Integer = 0 To list.Count - 1
                Dim data As CProgramKey = list(i)
                Select Case data.EditFlag
                    Case CEnumDefine.EEditFlag.Appended
                    Case CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select


                If data.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If (data.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse data.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then
                        '登録指定かつBoxID未登録
                        Return True
                    End If
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Program-key counterpart of the abbreviation version. It uses the same filter and box
        ''' fields, but the linkList values are KeyNo instead of AbbrNo, so a caller must know which
        ''' overload filled a given Hashtable.
        ''' </summary>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As CProgramKeyCollection, ByVal linkList As Hashtable) As CUserBoxList
            Dim newList As New CUserBoxList
            If list Is Nothing OrElse list.Count = 0 Then
                Return newList
            End If

            For i As Integer = 0 To list.Count - 1
                Dim data As Address.CProgramKey
                data = list(i)
                Select Case data.EditFlag
                    Case CEnumDefine.EEditFlag.Appended
                    Case CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select


                If data.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If (data.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse data.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then
                        '登録指定かつBoxID未登録
                        Dim newBox As New Box.CBoxInfo
                        newBox.ComInf.BoxName = data.SendConfiguration.AddressInfo.BoxMode.Name
                        newBox.Password = data.SendConfiguration.AddressInfo.BoxMode.Password
                        newBox.IsGenFormatAutoCnv = data.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        newBox.IsSmbEncryption = data.SendConfiguration.AddressInfo.BoxMode.IsSmbEncryption

                        Dim index As Integer = newList.Add(newBox)
                        linkList(index) = data.KeyNo
                    End If
                End If
            Next

            Return newList
        End Function


        ''' <summary>
        ''' Follows the same positional rules as CreateRegistAbbrList. Appended or Modified entries
        ''' are always included, Registered ones only when the target slot is NotRegistered, and
        ''' Nothing is returned when the counts differ.
        ''' </summary>
        Public Shared Function CreateRegistGroupAbbrList(ByVal device As DataObjectV69.CDevice) As CGroupAbbrCollection
            Dim Target As CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            Dim Src As CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            Dim NewAbbr As CGroupAbbrCollection = New CGroupAbbrCollection
            If Target.Count <> Src.Count Then
                Return Nothing
            End If
            For i As Integer = 0 To Target.Count - 1
                Dim destAbbr As CGroupAbbr = Target(i)
                Dim oriAbbr As CGroupAbbr = Src(i)
                Select Case oriAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.NotRegistered

                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        NewAbbr.Add(oriAbbr.Copy())
                    Case CEnumDefine.EEditFlag.Registered
                        If destAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                            NewAbbr.Add(oriAbbr.Copy())
                        End If
                End Select
            Next

            Return NewAbbr
        End Function

        ''' <summary>
        ''' Applies the same register selection to program keys. The destAbbr and oriAbbr variables
        ''' hold CProgramKey items.
        ''' </summary>
        Public Shared Function CreateRegistProgramKeyList(ByVal device As DataObjectV69.CDevice) As CProgramKeyCollection
            Dim Target As CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            Dim Src As CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            Dim NewProgramKey As CProgramKeyCollection = New CProgramKeyCollection
            If Target.Count <> Src.Count Then
                Return Nothing
            End If
            For i As Integer = 0 To Target.Count - 1
                Dim destAbbr As CProgramKey = Target(i)
                Dim oriAbbr As CProgramKey = Src(i)
                Select Case oriAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.NotRegistered

                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        NewProgramKey.Add(oriAbbr.Copy())
                    Case CEnumDefine.EEditFlag.Registered
                        If destAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                            NewProgramKey.Add(oriAbbr.Copy())
                        End If
                End Select
            Next

            Return NewProgramKey
        End Function

        ''' <summary>
        ''' Builds the deletion list. A slot is included when the source marks it Deleted or
        ''' NotRegistered while the target still marks it Registered. Example: source Deleted with
        ''' target Registered is added; source Deleted with target NotRegistered is skipped; source
        ''' Appended, Modified or Registered is never added. The entry copied is the source one, not
        ''' the target one.
        ''' </summary>
        Public Shared Function CreateDeleteAbbrList(ByVal device As DataObjectV69.CDevice) As DataObjectV69.Device.Address.CAbbrCollection
          
            Dim Target As CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            Dim Src As CAbbrCollection = device.DeviceData.Address.AbbrCollection
            Dim NewAbbr As CAbbrCollection = New CAbbrCollection
            ' As with the register lists, a count mismatch yields Nothing instead of an empty
            ' collection.
            If Target.Count <> Src.Count Then
                Return Nothing
            End If
            For i As Integer = 0 To Target.Count - 1
                Dim destAbbr As CAbbr = Target(i)
                Dim oriAbbr As CAbbr = Src(i)
                Select Case oriAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
                        If destAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
                            NewAbbr.Add(oriAbbr.Copy())
                        End If
                End Select
            Next

            Return NewAbbr
        End Function

        ''' <summary>
        ''' Group-abbreviation version of the deletion rule in CreateDeleteAbbrList, with the same
        ''' Nothing on a count mismatch.
        ''' </summary>
        Public Shared Function CreateDeleteGroupAbbrList(ByVal device As DataObjectV69.CDevice) As CGroupAbbrCollection
            Dim Target As CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            Dim Src As CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            Dim NewAbbr As CGroupAbbrCollection = New CGroupAbbrCollection
            If Target.Count <> Src.Count Then
                Return Nothing
            End If
            For i As Integer = 0 To Target.Count - 1
                Dim destAbbr As CGroupAbbr = Target(i)
                Dim oriAbbr As CGroupAbbr = Src(i)
                Select Case oriAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
                        If destAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
                            NewAbbr.Add(oriAbbr.Copy())
                        End If
                End Select
            Next

            Return NewAbbr
        End Function

        ''' <summary>
        ''' Program-key version of the same deletion rule.
        ''' </summary>
        Public Shared Function CreateDeleteProgramKeyList(ByVal device As DataObjectV69.CDevice) As CProgramKeyCollection
            Dim Target As CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            Dim Src As CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            Dim NewAbbr As CProgramKeyCollection = New CProgramKeyCollection
            If Target.Count <> Src.Count Then
                Return Nothing
            End If
            For i As Integer = 0 To Target.Count - 1
                Dim destAbbr As CProgramKey = Target(i)
                Dim oriAbbr As CProgramKey = Src(i)
                Select Case oriAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
                        If destAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
                            NewAbbr.Add(oriAbbr.Copy())
                        End If
                End Select
            Next

            Return NewAbbr
        End Function

        ''' <summary>
        ''' Returns copies of only the entries flagged Registered, keeping their order; Appended,
        ''' Modified and every other flag are left out. The argument must not be Nothing, since
        ''' Count is read without a check.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As CAbbrCollection) As CAbbrCollection
            Dim Ret As CAbbrCollection = New CAbbrCollection
            For i As Integer = 0 To _AbbrCollection.Count - 1
                If _AbbrCollection.Item(i).EditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    Ret.Add(_AbbrCollection.Item(i).Copy)
                End If
            Next
            Return Ret
        End Function
        ''' <summary>
        ''' Applies the same Registered-only filter to group abbreviations.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As CGroupAbbrCollection) As CGroupAbbrCollection
            Dim Ret As CGroupAbbrCollection = New CGroupAbbrCollection
            For i As Integer = 0 To _GroupAbbrCollection.Count - 1
                If _GroupAbbrCollection(i).EditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    Ret.Add(_GroupAbbrCollection(i).Copy)
                End If
            Next
            Return Ret
        End Function
        ''' <summary>
        ''' Applies the same Registered-only filter to program keys.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As CProgramKeyCollection) As CProgramKeyCollection
            Dim Ret As CProgramKeyCollection = New CProgramKeyCollection
            For i As Integer = 0 To _ProgramKeyCollection.Count - 1
                If _ProgramKeyCollection.Item(i).EditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    Ret.Add(_ProgramKeyCollection.Item(i).Copy)
                End If
            Next
            Return Ret
        End Function
        ''' <summary>
        ''' Sets each abbreviation's box name from the user box list wherever its BoxID matches a
        ''' box, changing the entries in place. If either argument is Nothing or empty, the method
        ''' returns without changing anything.
        ''' </summary>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As bt.psa.v4.DataObjectV69.Device.Address.CAbbrCollection, ByVal oUserBoxList As bt.psa.v4.DataObjectV69.Device.Box.CUserBoxList)
            If oAbbrCollection IsNot Nothing Then
                If oAbbrCollection.Count = 0 Then
                    Exit Sub
                End If

                If oUserBoxList IsNot Nothing Then
                    If oUserBoxList.Count = 0 Then
                        Exit Sub
                    End If

                    ' Maps BoxID to box name. If two boxes share a BoxID, the later one in the
                    ' list wins.
                    Dim boxList As New Hashtable
                    For i As Integer = 0 To oUserBoxList.Count - 1
                        boxList(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
                    Next

                    Dim sBoxID As String
                    For j As Integer = 0 To oAbbrCollection.Count - 1
                        sBoxID = oAbbrCollection.Item(j).SendConfiguration.AddressInfo.BoxMode.BoxID
                        ' Only numeric IDs are looked up, so an entry with a blank or non-numeric
                        ' BoxID keeps its current name. An ID with no matching box is also left
                        ' unchanged.
                        If sBoxID IsNot Nothing AndAlso IsNumeric(sBoxID) AndAlso boxList.Contains(sBoxID) Then
                            oAbbrCollection.Item(j).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(boxList.Item(sBoxID))
                        End If
                    Next
                End If
            End If
            
        End Sub

        ''' <summary>
        ''' Program-key version of the same name refresh, with the same early exits on Nothing or
        ''' empty inputs.
        ''' </summary>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As bt.psa.v4.DataObjectV69.Device.Address.CProgramKeyCollection, ByVal oUserBoxList As bt.psa.v4.DataObjectV69.Device.Box.CUserBoxList)
            If oProgramKeyCollection IsNot Nothing Then
                If oProgramKeyCollection.Count = 0 Then
                    Exit Sub
                End If

                If oUserBoxList IsNot Nothing Then
                    If oUserBoxList.Count = 0 Then
                        Exit Sub
                    End If

                    ' Builds the same BoxID-to-name map, where a later duplicate BoxID replaces an
                    ' earlier one.
                    Dim boxList As New Hashtable
                    For i As Integer = 0 To oUserBoxList.Count - 1
                        boxList(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
                    Next

                    Dim sBoxID As String
                    For j As Integer = 0 To oProgramKeyCollection.Count - 1
                        sBoxID = oProgramKeyCollection.Item(j).SendConfiguration.AddressInfo.BoxMode.BoxID
                        ' Same lookup rule: non-numeric, missing or unmatched IDs leave the key's
                        ' box name as it is.
                        If sBoxID IsNot Nothing AndAlso IsNumeric(sBoxID) AndAlso boxList.Contains(sBoxID) Then
                            oProgramKeyCollection.Item(j).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(boxList.Item(sBoxID))
                        End If
                    Next
                End If
            End If

        End Sub
    End Class
End Namespace
