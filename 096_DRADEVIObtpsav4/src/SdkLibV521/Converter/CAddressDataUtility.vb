' Builds the lists that address-book registration needs by comparing two snapshots of a device's
' address data, DeviceDataB02 and DeviceData. The snapshots are paired entry by entry at the same
' index, separately for abbreviated entries, group entries and program keys. The CreateRegist and
' CreateDelete builders choose entries from the pair of EditFlags and add Copy() results taken
' from DeviceData. They return Nothing when the two lists differ in length.
' CreateCreatePublicBoxList turns new or changed box-mode entries without a BoxID into CBoxInfo
' objects, and records in a caller's Hashtable which entry number each box came from.
' UpdateBoxNameForAddress writes box names back into entries by BoxID, and GetRegisteredData
' filters out the Registered entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box
Namespace SdkLibV521.Converter
    Public Class CAddressDataUtility

#Region "Public Method"
        ''' <summary>
        '''　アドレス帳（短縮）の登録処理に使うアドレス帳（短縮）リストを作成する。
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistAbbrList(ByVal device As DataObjectV521.CDevice) As CAbbrCollection
            ' Both collections are read by position, so entry i in DeviceDataB02 and entry i in
            ' DeviceData must describe the same slot for the flag comparison to mean anything.
            Dim srcl As CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            Dim sal As CAbbrCollection = device.DeviceData.Address.AbbrCollection
            Dim dstl As New CAbbrCollection

            ' With unequal lengths, positional pairing cannot be done, so Nothing is returned
            ' rather than an empty list. Callers have to tell the two results apart.
            If srcl.Count <> sal.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To srcl.Count - 1
                Dim src As CAbbr = srcl(i)
                Dim sa As CAbbr = sal(i)
                ' The DeviceData flag decides. Appended or Modified is always added. Registered is
                ' added only when the DeviceDataB02 twin is NotRegistered. NotRegistered, Deleted
                ' and any other flag are left out. For example, DeviceData Registered with
                ' DeviceDataB02 NotRegistered is added, but both Registered is skipped.
                Select Case sa.EditFlag
                    Case EEditFlag.NotRegistered
                        Continue For
                    Case EEditFlag.Appended, EEditFlag.Modified
                        dstl.Add(sa.Copy())
                    Case EEditFlag.Registered
                        If src.EditFlag = EEditFlag.NotRegistered Then
                            dstl.Add(sa.Copy())
                        End If
                    Case Else
                End Select
            Next
            Return dstl

        End Function

        ''' <summary>
        '''　登録処理に使うパブリックボックスのリストを作成する。
        ''' </summary>
        ''' <param name="list"></param>
        ''' <param name="linkList"> BOX一意のID(Hashtable)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCreatePublicBoxList(ByVal list As CAbbrCollection, ByVal linkList As Hashtable) As CUserBoxList
            Dim srcAbbr As CAbbr
            Dim dstBox As CBoxInfo
            Dim myList As New CUserBoxList
            Dim intIndex As Integer

            ' Nothing or an empty input yields an empty CUserBoxList, never Nothing, and linkList
            ' is not touched.
            If list Is Nothing OrElse list.Count = 0 Then
                Return myList
            End If

            For i As Integer = 0 To list.Count - 1
                srcAbbr = list(i)
                ' The empty first Case lets Appended and Modified entries fall through to the box
                ' check below. Every other flag skips the entry.
                Select Case srcAbbr.EditFlag

                    Case EEditFlag.Appended, EEditFlag.Modified
                    Case Else
                        Continue For
                End Select
                ' SendMode is compared with the exact, case-sensitive string "Box", so entries in
                ' any other send mode never produce a box.
                If srcAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    ' Only entries whose BoxID is Nothing or empty get a new CBoxInfo. Entries
                    ' that already carry a BoxID are left out of the result.
                    If srcAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        srcAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        dstBox = New CBoxInfo
                        dstBox.ComInf.BoxName = srcAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                        dstBox.IsGenFormatAutoCnv = srcAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        ' The value returned by myList.Add becomes the key into linkList. For
                        ' example, if Add returns 1 for an entry whose AbbrNo is 5, then
                        ' linkList(1) becomes 5. An existing key is overwritten.
                        intIndex = myList.Add(dstBox)
                        linkList(intIndex) = srcAbbr.AbbrNo
                    End If
                End If
            Next
            Return myList
        End Function

        ''' <summary>
        '''　登録処理に使うパブリックボックスのリストを作成する。
        ''' </summary>
        ''' <param name="list"></param>
        ''' <param name="linkList">BOX一意のID(Hashtable)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCreatePublicBoxList(ByVal list As CProgramKeyCollection, ByVal linkList As Hashtable) As CUserBoxList
            ' Applies the same selection as the CAbbrCollection overload to program keys. The only
            ' difference is that linkList is filled with KeyNo instead of AbbrNo.
            Dim srcAbbr As CProgramKey
            Dim dstBox As CBoxInfo
            Dim myList As New CUserBoxList
            Dim intIndex As Integer

            If list Is Nothing OrElse list.Count = 0 Then
                Return myList
            End If

            For i As Integer = 0 To list.Count - 1
                srcAbbr = list(i)
                Select Case srcAbbr.EditFlag

                    Case EEditFlag.Appended, EEditFlag.Modified
                    Case Else
                        Continue For
                End Select
                If srcAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If srcAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        srcAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        dstBox = New CBoxInfo
                        dstBox.ComInf.BoxName = srcAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                        dstBox.IsGenFormatAutoCnv = srcAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        intIndex = myList.Add(dstBox)
                        ' linkList maps the box's position in myList to the program key's KeyNo,
                        ' which lets the caller find the key that asked for the box.
                        linkList(intIndex) = srcAbbr.KeyNo
                    End If
                End If
            Next
            Return myList
        End Function

        ''' <summary>
        '''　グループアドレス帳（短縮）の登録処理に使うアドレス帳（グループ短縮）リストを作成する。
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistGroupAbbrList(ByVal device As DataObjectV521.CDevice) As CGroupAbbrCollection

            ' Uses the same positional pairing and flag rules as CreateRegistAbbrList, applied to
            ' group entries.
            Dim srcAbbrlList As CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            Dim salAbbrList As CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            Dim dstAbbrList As New CGroupAbbrCollection
            ' Unequal lengths return Nothing here as well, not an empty collection.
            If srcAbbrlList.Count <> salAbbrList.Count Then
                Return Nothing
            End If
            For i As Integer = 0 To srcAbbrlList.Count - 1
                Dim srcAbbr As CGroupAbbr = srcAbbrlList(i)
                Dim salAbbr As CGroupAbbr = salAbbrList(i)
                ' Appended or Modified is always added. Registered is added only when the
                ' DeviceDataB02 twin is NotRegistered. Other flags are skipped.
                Select Case salAbbr.EditFlag
                    Case EEditFlag.NotRegistered
                        Continue For
                    Case EEditFlag.Appended, EEditFlag.Modified
                        dstAbbrList.Add(salAbbr.Copy())
                    Case EEditFlag.Registered
                        If srcAbbr.EditFlag = EEditFlag.NotRegistered Then
                            dstAbbrList.Add(salAbbr.Copy())
                        End If
                    Case Else
                End Select
            Next
            Return dstAbbrList
        End Function

        ''' <summary>
        '''　アドレス帳（プログラム）の登録処理に使うアドレス帳（プログラム）リストを作成する。
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistProgramKeyList(ByVal device As DataObjectV521.CDevice) As CProgramKeyCollection
            ' Uses the same positional pairing and flag rules as CreateRegistAbbrList, applied to
            ' program keys.
            Dim srcProgKeyList As CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            Dim salProgKeyList As CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            Dim dstProgKeyList As New CProgramKeyCollection
            ' Unequal lengths return Nothing, so no partial list is ever built from mismatched
            ' data.
            If srcProgKeyList.Count <> salProgKeyList.Count Then
                Return Nothing
            End If
            For i As Integer = 0 To srcProgKeyList.Count - 1
                Dim srcProgKey As CProgramKey = srcProgKeyList(i)
                Dim salProgKey As CProgramKey = salProgKeyList(i)
                ' Appended or Modified is always added. Registered is added only when the
                ' DeviceDataB02 twin is NotRegistered. NotRegistered and other flags are skipped.
                Select Case salProgKey.EditFlag
                    Case EEditFlag.NotRegistered
                        Continue For
                    Case EEditFlag.Appended, EEditFlag.Modified
                        dstProgKeyList.Add(salProgKey.Copy())
                    Case EEditFlag.Registered
                        If srcProgKey.EditFlag = EEditFlag.NotRegistered Then
                            dstProgKeyList.Add(salProgKey.Copy())
                        End If
                    Case Else
                End Select
            Next
            Return dstProgKeyList
        End Function

        ''' <summary>
        '''　アドレス帳登録チェック時にアドレス帳（短縮）削除の必要があるかをチェックする。
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteAbbrList(ByVal device As DataObjectV521.CDevice) As CAbbrCollection
            Dim src As CAbbr
            Dim sa As CAbbr
            '削除リストを作る
            Dim srcList As CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            Dim saList As CAbbrCollection = device.DeviceData.Address.AbbrCollection
            Dim dstList As New CAbbrCollection

            ' As with the registration lists, a length mismatch returns Nothing because entries
            ' are paired by index.
            If srcList.Count <> saList.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To srcList.Count - 1
                src = srcList(i)
                sa = saList(i)
                ' An entry is queued for deletion when DeviceData marks it Deleted or
                ' NotRegistered while its DeviceDataB02 twin is Registered. For example, Deleted
                ' over Registered is added, but Deleted over NotRegistered is not.
                Select Case sa.EditFlag
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                        If src.EditFlag = EEditFlag.Registered Then
                            dstList.Add(sa.Copy())
                        End If
                    Case Else
                End Select
            Next
            Return dstList
        End Function

        ''' <summary>
        '''　グループアドレス帳登録チェック時にアドレス帳（グループ短縮）削除の必要があるかをチェックする。
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteGroupAbbrList(ByVal device As DataObjectV521.CDevice) As CGroupAbbrCollection
            Dim src As CGroupAbbr
            Dim sa As CGroupAbbr
            '削除リストを作る
            Dim srcList As CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            Dim saList As CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            Dim dstList As New CGroupAbbrCollection

            ' Unequal lengths return Nothing, matching the other builders.
            If srcList.Count <> saList.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To srcList.Count - 1
                src = srcList(i)
                sa = saList(i)
                ' Group entries follow the same deletion rule: Deleted or NotRegistered in
                ' DeviceData over Registered in DeviceDataB02.
                Select Case sa.EditFlag
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                        If src.EditFlag = EEditFlag.Registered Then
                            dstList.Add(sa.Copy())
                        End If
                    Case Else
                End Select
            Next
            Return dstList
        End Function

        ''' <summary>
        '''　アドレス帳プログラム登録チェック時にアドレス帳（プログラム）削除の必要があるかをチェックする。
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteProgramKeyList(ByVal device As DataObjectV521.CDevice) As CProgramKeyCollection
            Dim src As CProgramKey
            Dim sa As CProgramKey
            '削除リストを作る
            Dim srcList As CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            Dim saList As CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            Dim dstList As New CProgramKeyCollection

            ' Unequal lengths return Nothing, matching the other builders.
            If srcList.Count <> saList.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To srcList.Count - 1
                src = srcList(i)
                sa = saList(i)
                ' Program keys follow the same deletion rule: Deleted or NotRegistered in
                ' DeviceData over Registered in DeviceDataB02.
                Select Case sa.EditFlag
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                        If src.EditFlag = EEditFlag.Registered Then
                            dstList.Add(sa.Copy())
                        End If
                    Case Else
                End Select
            Next
            Return dstList
        End Function


        ''' <summary>
        ''' Keeps copies of only the Registered entries, in their original order. Appended,
        ''' Modified, Deleted and NotRegistered entries are all dropped, and an empty input gives an
        ''' empty collection. There is no pairing with a second snapshot here.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As CAbbrCollection) As CAbbrCollection
            Dim abbrs As CAbbrCollection = New CAbbrCollection()
            Dim i As Integer
            For i = 0 To _AbbrCollection.Count - 1
                If _AbbrCollection.Item(i).EditFlag = EEditFlag.Registered Then
                    abbrs.Add(_AbbrCollection.Item(i).Copy())
                End If
            Next
            Return abbrs
        End Function

        ''' <summary>
        ''' Gives group entries the same Registered-only filtering, preserving order.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As CGroupAbbrCollection) As CGroupAbbrCollection
            Dim abbrs As CGroupAbbrCollection = New CGroupAbbrCollection()
            Dim i As Integer
            For i = 0 To _GroupAbbrCollection.Count - 1
                If _GroupAbbrCollection(i).EditFlag = EEditFlag.Registered Then
                    abbrs.Add(_GroupAbbrCollection(i).Copy())
                End If
            Next
            Return abbrs
        End Function

        ''' <summary>
        ''' Gives program keys the same Registered-only filtering, preserving order.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As CProgramKeyCollection) As CProgramKeyCollection
            Dim abbrs As CProgramKeyCollection = New CProgramKeyCollection()
            Dim i As Integer
            For i = 0 To _ProgramKeyCollection.Count - 1
                If _ProgramKeyCollection.Item(i).EditFlag = EEditFlag.Registered Then
                    abbrs.Add(_ProgramKeyCollection.Item(i).Copy())
                End If
            Next
            Return abbrs
        End Function
        ''' <summary>
        ''' アドレス帳に登録されているBOXデータに対応した、
        ''' SendConfiguration.AddressInfo.BoxMode.Nameを更新する
        ''' </summary>
        ''' <param name="oAbbrCollection">アドレス帳短縮情報リスト</param>
        ''' <param name="oUserBoxList">Userボックスリスト</param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As CAbbrCollection, ByVal oUserBoxList As CUserBoxList)
            ' If either collection is Nothing or empty, the method exits and every entry keeps its
            ' current Name.
            If oAbbrCollection Is Nothing OrElse oAbbrCollection.Count = 0 Then Exit Sub
            If oUserBoxList Is Nothing OrElse oUserBoxList.Count = 0 Then Exit Sub
            ' Maps each box's BoxID to its BoxName. If two boxes share a BoxID, the later one's
            ' name overwrites the earlier.
            Dim _table As Hashtable = New Hashtable()
            Dim i As Integer
            For i = 0 To oUserBoxList.Count - 1
                _table(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next
            Dim boxid As String
            For i = 0 To oAbbrCollection.Count - 1
                boxid = oAbbrCollection(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' A BoxID must be non-Nothing and pass IsNumeric before the lookup. For example,
                ' "12" present in the table takes that box's name, while "abc" or an ID missing
                ' from the box list keeps its current Name.
                If Not boxid Is Nothing AndAlso IsNumeric(boxid) AndAlso _table.Contains(boxid) Then
                    ' Convert.ToString turns a Nothing box name into an empty string rather than
                    ' Nothing.
                    oAbbrCollection(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(_table(boxid))
                End If
            Next
        End Sub


        ''' <summary>
        ''' アドレス帳に登録されているBOXデータに対応した、
        ''' SendConfiguration.AddressInfo.BoxMode.Nameを更新する
        ''' </summary>
        ''' <param name="oProgramKeyCollection">アドレス帳プログラム情報リスト</param>
        ''' <param name="oUserBoxList">Userボックスリスト</param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As CProgramKeyCollection, ByVal oUserBoxList As CUserBoxList)
            ' If either collection is Nothing or empty, the method exits and leaves every program
            ' key unchanged.
            If oProgramKeyCollection Is Nothing OrElse oProgramKeyCollection.Count = 0 Then Exit Sub
            If oUserBoxList Is Nothing OrElse oUserBoxList.Count = 0 Then Exit Sub
            ' Builds the same BoxID-to-BoxName table as the CAbbrCollection overload, where later
            ' duplicates overwrite earlier ones.
            Dim _table As Hashtable = New Hashtable()
            Dim i As Integer
            For i = 0 To oUserBoxList.Count - 1
                _table(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next

            Dim boxid As String
            For i = 0 To oProgramKeyCollection.Count - 1
                boxid = oProgramKeyCollection(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' Applies the same checks as the abbreviated-entry overload: a non-Nothing,
                ' numeric BoxID found in the table. Otherwise the program key's Name is left as it
                ' is.
                If Not boxid Is Nothing AndAlso IsNumeric(boxid) AndAlso _table.Contains(boxid) Then
                    oProgramKeyCollection(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(_table(boxid))
                End If
            Next
        End Sub

#End Region

    End Class
End Namespace
