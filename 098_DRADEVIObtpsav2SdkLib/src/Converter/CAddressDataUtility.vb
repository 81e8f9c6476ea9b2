' Shared helpers that compare two snapshots of a device's address data, DeviceData and
' DeviceDataB02, to pick out the CAbbr, group and program-key entries to register or delete. They
' also turn box-mode entries with no BoxID into new box records, and copy current box names back
' onto entries. The comparison functions pair the two collections by position, so they return
' Nothing when the counts differ. Otherwise they return new collections of copies and leave the
' device data as it was. The box-list builders fill a Hashtable owned by the caller that links
' each added box to its source entry, while the UpdateBoxNameForAddress overloads edit the passed
' entries in place.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Converter
    Public Class CAddressDataUtility

        ''' <summary>
        ''' Builds the register list by walking the DeviceData and DeviceDataB02 address collections
        ''' in step by index. It copies each current entry flagged Appended or Modified, plus each
        ''' Registered entry whose B02 partner is OnError. It skips OnError and any other flag, such
        ''' as DELETED. Example: current Registered with B02 OnError is kept, while current
        ''' Registered with B02 Registered is dropped.
        ''' </summary>
        Public Shared Function CreateRegistAbbrList(ByVal device As CDevice) As DataObject.Device.Address.CAbbrCollection
            Dim wList As DataObject.Device.Address.CAbbrCollection
            Dim current As DataObject.Device.Address.CAbbr
            Dim currentList As DataObject.Device.Address.CAbbrCollection
            Dim otherCurrent As DataObject.Device.Address.CAbbr
            Dim otherList As DataObject.Device.Address.CAbbrCollection

            ' B02 is the snapshot that current entries are compared against; its flag matters only
            ' for the Registered case below.
            otherList = device.DeviceDataB02.Address.AbbrCollection

            'アドレス帳を取り出す
            currentList = device.DeviceData.Address.AbbrCollection
            wList = New DataObject.Device.Address.CAbbrCollection()


            ' Entries are matched only by position, so collections of different sizes cannot be
            ' paired and Nothing is returned instead of an empty list; callers must check for
            ' Nothing before using the result.
            If otherList.Count <> currentList.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To otherList.Count - 1
                otherCurrent = otherList.Item(i)
                current = currentList.Item(i)

                ' Copies are added so that later changes to the returned list do not touch the
                ' device's own collections.
                Select Case current.EditFlag
                    Case EEditFlag.OnError
                        '何もしない
                    Case EEditFlag.Appended, EEditFlag.Modified
                        '追加、変更の場合、データを残す
                        wList.Add(current.Copy)
                    ' Here the B02 flag decides the outcome; for the other flags the B02 entry is
                    ' read but has no effect.
                    Case EEditFlag.Registered
                        '変更なしの場合
                        If otherCurrent.EditFlag = EEditFlag.OnError Then
                            '登録前にポリシーがNGだった場合、変更無しとする
                            wList.Add(current.Copy)
                        End If
                End Select
            Next


            Return wList
        End Function

        ''' <summary>
        ''' Makes one new box for each Appended or Modified entry whose SendMode is "Box" and whose
        ''' BoxID is Nothing or empty, naming the box after the entry's BoxMode.Name. For each box
        ''' added, linkList stores the entry's AbbrNo under the value that Add returns, so each box
        ''' can be traced back to its entry. linkList must not be Nothing once any entry qualifies,
        ''' and a repeated key overwrites the earlier value.
        ''' </summary>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObject.Device.Address.CAbbrCollection, ByVal linkList As Hashtable) As DataObject.Device.Box.CUserBoxList
            Dim retList As New DataObject.Device.Box.CUserBoxList()
            ' A Nothing or empty input yields an empty box list, not Nothing, and leaves linkList
            ' untouched.
            If list Is Nothing OrElse list.Count = 0 Then
                Return retList
            End If

            Dim n As Integer
            Dim boxInf As DataObject.Device.Box.CBoxInfo

            For i As Integer = 0 To list.Count - 1
                Dim c As DataObject.Device.Address.CAbbr = list.Item(i)

                Select Case c.EditFlag
                    Case EEditFlag.Appended, EEditFlag.Modified
                        If c.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                            ' An entry that already has a BoxID points at an existing box, so no
                            ' new box is made for it.
                            If c.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse c.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                boxInf = New DataObject.Device.Box.CBoxInfo
                                boxInf.ComInf.BoxName = c.SendConfiguration.AddressInfo.BoxMode.Name

                                '追加
                                n = retList.Add(boxInf)
                                ' Hashtable.Item assignment adds the key or replaces an existing
                                ' value; it does not throw on duplicates.
                                linkList.Item(n) = c.AbbrNo
                            End If
                        End If
                    ' Registered, DELETED, OnError and any other flag never produce a box.
                    Case Else
                End Select
            Next

            Return retList
        End Function

        ''' <summary>
        ''' Same selection as the CAbbrCollection overload, applied to program keys; linkList
        ''' receives KeyNo instead of AbbrNo.
        ''' </summary>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObject.Device.Address.CProgramKeyCollection, ByVal linkList As Hashtable) As DataObject.Device.Box.CUserBoxList
            Dim retList As New DataObject.Device.Box.CUserBoxList()
            If list Is Nothing OrElse list.Count = 0 Then
                Return retList
            End If

            Dim n As Integer
            Dim boxInf As DataObject.Device.Box.CBoxInfo

            For i As Integer = 0 To list.Count - 1
                Dim g As DataObject.Device.Address.CProgramKey = list.Item(i)

                Select Case g.EditFlag
                    Case EEditFlag.Appended, EEditFlag.Modified
                        ' Only box-mode program keys without a BoxID get a new box; all other send
                        ' modes are ignored.
                        If g.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                            If g.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse g.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                boxInf = New DataObject.Device.Box.CBoxInfo
                                boxInf.ComInf.BoxName = g.SendConfiguration.AddressInfo.BoxMode.Name

                                '追加
                                n = retList.Add(boxInf)
                                linkList.Item(n) = g.KeyNo
                            End If
                        End If
                    Case Else
                End Select
            Next

            Return retList
        End Function


        ''' <summary>
        ''' Same index pairing and flag rules as CreateRegistAbbrList, applied to group entries; it
        ''' returns Nothing on a count mismatch.
        ''' </summary>
        Public Shared Function CreateRegistGroupAbbrList(ByVal device As CDevice) As DataObject.Device.Address.CGroupAbbrCollection
            Dim wList As DataObject.Device.Address.CGroupAbbrCollection
            Dim current As DataObject.Device.Address.CGroupAbbr
            Dim currentList As DataObject.Device.Address.CGroupAbbrCollection
            Dim otherCurrent As DataObject.Device.Address.CGroupAbbr
            Dim otherList As DataObject.Device.Address.CGroupAbbrCollection

            otherList = device.DeviceDataB02.Address.GroupAbbrCollection

            'アドレス帳を取り出す
            currentList = device.DeviceData.Address.GroupAbbrCollection
            wList = New DataObject.Device.Address.CGroupAbbrCollection()


            ' A size mismatch between the two group snapshots means they cannot be paired, so
            ' Nothing is returned.
            If otherList.Count <> currentList.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To otherList.Count - 1
                otherCurrent = otherList.Item(i)
                current = currentList.Item(i)

                Select Case current.EditFlag
                    Case EEditFlag.OnError
                        '何もしない
                    Case EEditFlag.Appended, EEditFlag.Modified
                        '追加、変更の場合、データを残す
                        wList.Add(current.Copy)
                    Case EEditFlag.Registered
                        '変更なしの場合
                        If otherCurrent.EditFlag = EEditFlag.OnError Then
                            '登録前にポリシーがNGだった場合、変更無しとする
                            wList.Add(current.Copy)
                        End If
                End Select
            Next


            Return wList
        End Function

        ''' <summary>
        ''' Same index pairing and flag rules as CreateRegistAbbrList, applied to program keys; it
        ''' returns Nothing on a count mismatch.
        ''' </summary>
        Public Shared Function CreateRegistProgramKeyList(ByVal device As CDevice) As DataObject.Device.Address.CProgramKeyCollection
            Dim wList As DataObject.Device.Address.CProgramKeyCollection
            Dim current As DataObject.Device.Address.CProgramKey
            Dim currentList As DataObject.Device.Address.CProgramKeyCollection
            Dim otherCurrent As DataObject.Device.Address.CProgramKey
            Dim otherList As DataObject.Device.Address.CProgramKeyCollection

            otherList = device.DeviceDataB02.Address.ProgramKeyCollection

            'アドレス帳を取り出す
            currentList = device.DeviceData.Address.ProgramKeyCollection
            wList = New DataObject.Device.Address.CProgramKeyCollection()


            ' Pairing needs both program-key snapshots to be the same length.
            If otherList.Count <> currentList.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To otherList.Count - 1
                otherCurrent = otherList.Item(i)
                current = currentList.Item(i)

                Select Case current.EditFlag
                    Case EEditFlag.OnError
                        '何もしない
                    Case EEditFlag.Appended, EEditFlag.Modified
                        '追加、変更の場合、データを残す
                        wList.Add(current.Copy)
                    Case EEditFlag.Registered
                        '変更なしの場合
                        If otherCurrent.EditFlag = EEditFlag.OnError Then
                            '登録前にポリシーがNGだった場合、変更無しとする
                            wList.Add(current.Copy)
                        End If
                End Select
            Next


            Return wList
        End Function


        ''' <summary>
        ''' Builds the delete list. An entry is kept only when its current flag is DELETED or
        ''' OnError and its paired B02 entry is Registered. Example: current DELETED with B02
        ''' Registered is kept, but current OnError with B02 Appended is dropped. An entry whose
        ''' current flag is Appended, Modified or Registered is always dropped.
        ''' </summary>
        Public Shared Function CreateDeleteAbbrList(ByVal device As CDevice) As DataObject.Device.Address.CAbbrCollection
            Dim tAbbrCollection As DataObject.Device.Address.CAbbrCollection '返却list
            Dim current As DataObject.Device.Address.CAbbr
            Dim currentList As DataObject.Device.Address.CAbbrCollection
            Dim otherCurrent As DataObject.Device.Address.CAbbr
            Dim otherList As DataObject.Device.Address.CAbbrCollection

            otherList = device.DeviceDataB02.Address.AbbrCollection
            currentList = device.DeviceData.Address.AbbrCollection
            tAbbrCollection = New DataObject.Device.Address.CAbbrCollection

            ' Returns Nothing rather than an empty list when the snapshots cannot be paired by
            ' index.
            If otherList.Count <> currentList.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To otherList.Count - 1
                otherCurrent = otherList.Item(i)
                current = currentList.Item(i)

                ' The empty DELETED/OnError case falls through to the B02 check below, while every
                ' other flag jumps to the next index.
                Select Case current.EditFlag
                    Case EEditFlag.DELETED, EEditFlag.OnError
                    Case Else
                        Continue For
                End Select

                ' Only entries that were Registered in the B02 snapshot are listed, so an entry
                ' that was never registered there is not deleted.
                If otherCurrent.EditFlag = EEditFlag.Registered Then
                    tAbbrCollection.Add(current.Copy)
                End If
            Next

            Return tAbbrCollection

        End Function


        ''' <summary>
        ''' Group version of CreateDeleteAbbrList: it keeps copies of entries that are now DELETED
        ''' or OnError and were Registered in B02.
        ''' </summary>
        Public Shared Function CreateDeleteGroupAbbrList(ByVal device As CDevice) As DataObject.Device.Address.CGroupAbbrCollection
            Dim tAbbrCollection As DataObject.Device.Address.CGroupAbbrCollection '返却list
            Dim current As DataObject.Device.Address.CGroupAbbr
            Dim currentList As DataObject.Device.Address.CGroupAbbrCollection
            Dim otherCurrent As DataObject.Device.Address.CGroupAbbr
            Dim otherList As DataObject.Device.Address.CGroupAbbrCollection

            otherList = device.DeviceDataB02.Address.GroupAbbrCollection
            currentList = device.DeviceData.Address.GroupAbbrCollection
            tAbbrCollection = New DataObject.Device.Address.CGroupAbbrCollection

            ' Returns Nothing when the group snapshots differ in length.
            If otherList.Count <> currentList.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To otherList.Count - 1
                otherCurrent = otherList.Item(i)
                current = currentList.Item(i)

                Select Case current.EditFlag
                    Case EEditFlag.DELETED, EEditFlag.OnError
                    Case Else
                        Continue For
                End Select

                If otherCurrent.EditFlag = EEditFlag.Registered Then
                    tAbbrCollection.Add(current.Copy)
                End If
            Next

            Return tAbbrCollection
        End Function

        ''' <summary>
        ''' Program-key version of CreateDeleteAbbrList, with the same pairing, flag rules and
        ''' Nothing result on a count mismatch.
        ''' </summary>
        Public Shared Function CreateDeleteProgramKeyList(ByVal device As CDevice) As DataObject.Device.Address.CProgramKeyCollection
            Dim tAbbrCollection As DataObject.Device.Address.CProgramKeyCollection '返却list
            Dim current As DataObject.Device.Address.CProgramKey
            Dim currentList As DataObject.Device.Address.CProgramKeyCollection
            Dim otherCurrent As DataObject.Device.Address.CProgramKey
            Dim otherList As DataObject.Device.Address.CProgramKeyCollection

            otherList = device.DeviceDataB02.Address.ProgramKeyCollection
            currentList = device.DeviceData.Address.ProgramKeyCollection
            tAbbrCollection = New DataObject.Device.Address.CProgramKeyCollection

            If otherList.Count <> currentList.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To otherList.Count - 1
                otherCurrent = otherList.Item(i)
                current = currentList.Item(i)

                ' Only DELETED or OnError program keys reach the B02 check; the rest are skipped.
                Select Case current.EditFlag
                    Case EEditFlag.DELETED, EEditFlag.OnError
                    Case Else
                        Continue For
                End Select

                If otherCurrent.EditFlag = EEditFlag.Registered Then
                    tAbbrCollection.Add(current.Copy)
                End If
            Next

            Return tAbbrCollection
        End Function


        ''' <summary>
        ''' Returns copies of only the Registered entries, in input order. An empty input gives an
        ''' empty collection, and the input itself is not changed.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As DataObject.Device.Address.CAbbrCollection) As DataObject.Device.Address.CAbbrCollection
            Dim tAbbrCollection As DataObject.Device.Address.CAbbrCollection '返却list
            tAbbrCollection = New DataObject.Device.Address.CAbbrCollection

            For i As Integer = 0 To _AbbrCollection.Count - 1
                If _AbbrCollection.Item(i).EditFlag = EEditFlag.Registered Then
                    tAbbrCollection.Add(_AbbrCollection.Item(i).Copy)
                End If
            Next
            Return tAbbrCollection
        End Function

        ''' <summary>
        ''' Group overload: copies only the Registered entries, in input order.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As DataObject.Device.Address.CGroupAbbrCollection) As DataObject.Device.Address.CGroupAbbrCollection
            Dim tAbbrCollection As DataObject.Device.Address.CGroupAbbrCollection '返却list
            tAbbrCollection = New DataObject.Device.Address.CGroupAbbrCollection

            For i As Integer = 0 To _GroupAbbrCollection.Count - 1
                If _GroupAbbrCollection.Item(i).EditFlag = EEditFlag.Registered Then
                    tAbbrCollection.Add(_GroupAbbrCollection.Item(i).Copy)
                End If
            Next
            Return tAbbrCollection
        End Function

        ''' <summary>
        ''' Program-key overload: copies only the Registered entries, in input order.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As DataObject.Device.Address.CProgramKeyCollection) As DataObject.Device.Address.CProgramKeyCollection
            Dim tAbbrCollection As DataObject.Device.Address.CProgramKeyCollection '返却list
            tAbbrCollection = New DataObject.Device.Address.CProgramKeyCollection

            For i As Integer = 0 To _ProgramKeyCollection.Count - 1
                If _ProgramKeyCollection.Item(i).EditFlag = EEditFlag.Registered Then
                    tAbbrCollection.Add(_ProgramKeyCollection.Item(i).Copy)
                End If
            Next
            Return tAbbrCollection
        End Function

        ' <summary>
        ' アドレス帳のBox名を最新のBox情報で更新する
        ' </summary>
        ' <param name="oAbbrCollection">アドレス帳リスト</param>
        ' <param name="oUserBoxList">Boxのリスト</param>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As DataObject.Device.Address.CAbbrCollection, ByVal oUserBoxList As DataObject.Device.Box.CUserBoxList)
            ' A Nothing or empty input on either side leaves every entry unchanged.
            If oAbbrCollection Is Nothing Then : Exit Sub : End If
            If oAbbrCollection.Count = 0 Then : Exit Sub : End If
            If oUserBoxList Is Nothing Then : Exit Sub : End If
            If oUserBoxList.Count = 0 Then : Exit Sub : End If

            'BoxIDをキーに参照しやすい形に格納
            Dim oMemKey As New Hashtable
            ' Maps each BoxID to that box's current name; if two boxes share a BoxID, the later
            ' one in the list wins.
            For iCnt As Integer = 0 To oUserBoxList.Count - 1
                oMemKey.Item(oUserBoxList.Item(iCnt).BoxID) = oUserBoxList.Item(iCnt).ComInf.BoxName
            Next

            Dim sBoxID As String
            ' Entries are changed in place, so the caller's collection itself receives the new
            ' names.
            For iCnt As Integer = 0 To oAbbrCollection.Count - 1
                sBoxID = oAbbrCollection.Item(iCnt).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' Only numeric BoxIDs found in the map are updated, so an empty BoxID (IsNumeric
                ' gives False) or one with no matching box keeps its old name. Example: a box with
                ' BoxID "5" named Sales gives each entry whose BoxID is "5" the Name Sales.
                ' Convert.ToString turns a Nothing box name into an empty string.
                If sBoxID IsNot Nothing AndAlso IsNumeric(sBoxID) = True AndAlso oMemKey.Contains(sBoxID) = True Then
                    '最新情報に反映
                    oAbbrCollection.Item(iCnt).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oMemKey.Item(sBoxID))
                End If
            Next iCnt
        End Sub

        ' <summary>
        ' プログラムキーのBox名を最新のBox情報で更新する
        ' </summary>
        ' <param name="oProgramKeyCollection">プログラムキーリスト</param>
        ' <param name="oUserBoxList">Boxのリスト</param>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As DataObject.Device.Address.CProgramKeyCollection, ByVal oUserBoxList As DataObject.Device.Box.CUserBoxList)
            ' Same refresh for program keys: any Nothing or empty input leaves the entries
            ' unchanged, and matches are edited in place.
            If oProgramKeyCollection Is Nothing Then : Exit Sub : End If
            If oProgramKeyCollection.Count = 0 Then : Exit Sub : End If
            If oUserBoxList Is Nothing Then : Exit Sub : End If
            If oUserBoxList.Count = 0 Then : Exit Sub : End If

            'BoxIDをキーに参照しやすい形に格納
            Dim oMemKey As New Hashtable
            ' As in the CAbbr overload, a later box with a repeated BoxID overwrites the earlier
            ' name.
            For iCnt As Integer = 0 To oUserBoxList.Count - 1
                oMemKey.Item(oUserBoxList.Item(iCnt).BoxID) = oUserBoxList.Item(iCnt).ComInf.BoxName
            Next

            Dim sBoxID As String
            For iCnt As Integer = 0 To oProgramKeyCollection.Count - 1
                sBoxID = oProgramKeyCollection.Item(iCnt).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' A program key is renamed only when its BoxID is non-Nothing, numeric and present
                ' in the map built above.
                If sBoxID IsNot Nothing AndAlso IsNumeric(sBoxID) = True AndAlso oMemKey.Contains(sBoxID) = True Then
                    '最新情報に反映
                    oProgramKeyCollection.Item(iCnt).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oMemKey.Item(sBoxID))
                End If
            Next iCnt
        End Sub

    End Class
End Namespace
