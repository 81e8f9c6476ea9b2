' Works out, for the Abbr, Group Abbr and ProgramKey address tables, which entries need
' registering or deleting. It does this by pairing each entry of the device's DeviceDataB02
' collection with the entry at the same index in DeviceData and comparing their EditFlag values.
' The Regist and Delete builders return Nothing when the two collections differ in length.
' CreateCreatePublicBoxList lists new boxes for changed entries that name a box without an ID, and
' UpdateBoxNameForAddress writes box names back onto entries by box ID. Results hold Copy() items,
' while UpdateBoxNameForAddress edits the passed collection in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace SdkLibV345.Converter

    ''' <summary>
    ''' Has only Shared members and keeps no state of its own, so each call depends only on its
    ''' arguments.
    ''' </summary>
    Public Class CAddressDataUtility

        ''' <summary>
        ''' Abbrテーブルの「登録」の情報を生成する
        ''' </summary>
        ''' <param name="device">デバイスデータ</param>
        ''' <returns>Abbrテーブルの変更項目</returns>
        Public Shared Function CreateRegistAbbrList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection

            Dim oOriginalAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection
            Dim oNewAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection
            Dim oChangedAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection
            ' DeviceDataB02 supplies the original side of the comparison and DeviceData the new
            ' side; a DirectCast to the wrong collection type raises InvalidCastException here
            ' rather than failing later in the loop.
            oOriginalAbbrList = DirectCast(device.DeviceDataB02.Address.AbbrCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection)
            oNewAbbrList = DirectCast(device.DeviceData.Address.AbbrCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection)
            oChangedAbbrList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection

            '要素数が変わっているときは全件送信扱い
            If oOriginalAbbrList.Count <> oNewAbbrList.Count Then
                ' With unequal counts the index pairing below would match unrelated entries, so
                ' Nothing is returned instead of a list; callers must tell Nothing apart from an
                ' empty collection, which means the counts matched and nothing changed.
                Return Nothing
            End If

            Dim i As Integer
            Dim oOriginalAbbr As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr
            Dim oNewAbbr As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr

            ' Entries are matched purely by position, so index i in both collections is taken to
            ' be the same table slot.
            For i = 0 To oOriginalAbbrList.Count - 1
                oOriginalAbbr = oOriginalAbbrList.Item(i)
                oNewAbbr = oNewAbbrList.Item(i)

                '変更フラグを元に分岐
                Select Case oNewAbbr.EditFlag
                    ' Entries that are NotRegistered on the new side add nothing here; if they
                    ' were Registered originally, CreateDeleteAbbrList picks them up instead.
                    Case CEnumDefine.EEditFlag.NotRegistered

                    ' An appended or modified entry is included whatever its original flag was.
                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        oChangedAbbrList.Add(oNewAbbr.Copy())

                    Case CEnumDefine.EEditFlag.Registered
                        ' A Registered entry is included only when its original was NotRegistered.
                        ' Example: original flags [Registered, NotRegistered, Registered] and new
                        ' flags [Registered, Registered, Modified] yield copies of entries 1 and
                        ' 2, while entry 0 stayed Registered and is left out. Flags not listed in
                        ' this Select, such as Deleted, add nothing.
                        If oOriginalAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                            oChangedAbbrList.Add(oNewAbbr.Copy())
                        End If
                End Select

            Next

            ' Items come out in the same order as the source collection, each a copy of the
            ' new-side entry.
            Return oChangedAbbrList

        End Function

        ''' <summary>
        ''' 指定された個人アドレスの設定から、ボックス設定＋「新規にボックスを作成」されている時、
        ''' 登録するボックスのリストを生成する
        ''' </summary>
        ''' <param name="list">個人アドレスの設定(抽出するもの)</param>
        ''' <returns>登録ボックスの一覧</returns>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection, ByVal linkList As Hashtable) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box.CUserBoxList
            ' Picks out the appended or modified address entries that send to a box given only by
            ' name, and builds one new CBoxInfo for each of them. linkList receives, for each box
            ' added, the value Add returned mapped to the entry's AbbrNo, so the caller can tie a
            ' created box back to its address entry. linkList is not cleared first and is written
            ' only when a box is added.
            Dim refAbbr As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr
            Dim refNewBox As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box.CBoxInfo
            Dim oBoxList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box.CUserBoxList

            ' A Nothing or empty input returns an empty box list, not Nothing, and leaves linkList
            ' untouched.
            If list Is Nothing OrElse list.Count = 0 Then
                Return oBoxList
            End If

            Dim i As Integer
            For i = 0 To list.Count - 1
                refAbbr = list.Item(i)

                '追加された内容のみを見る
                Select Case refAbbr.EditFlag
                    ' Registered, NotRegistered, Deleted and any other flag skip the entry, so
                    ' only pending additions or modifications can ask for a new box.
                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        '追加されている内容のみを見る
                    Case Else
                        Continue For
                End Select

                ' The send mode must equal "Box" exactly, case included, since String.Equals
                ' compares ordinally.
                If refAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    '送信オプションがボックスの場合
                    If refAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse refAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        'ボックス名の指定したみが行われている場合(ボックスID指定の場合登録済みか置換されている)＝新規作成と判断する
                        refNewBox = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box.CBoxInfo
                        ' Only BoxName is copied onto the new box; an entry that already carries a
                        ' BoxID refers to an existing box and never reaches this point.
                        refNewBox.ComInf.BoxName = refAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                        ' The value Add returns becomes the Hashtable key. For example, if Add
                        ' returns 0 and 1 for entries with AbbrNo 5 and 9, linkList then holds 0→5
                        ' and 1→9.
                        Dim outindex As Integer = oBoxList.Add(refNewBox)
                        linkList(outindex) = refAbbr.AbbrNo
                    End If
                End If
            Next

            ' Boxes appear in the same order as their qualifying entries in the input.
            Return oBoxList
        End Function

        ''' <summary>
        ''' 指定されたPL個人アドレスの設定から、ボックス設定＋「新規にボックスを作成」されている時、
        ''' 登録するボックスのリストを生成する
        ''' </summary>
        ''' <param name="list">PL個人アドレスの設定(抽出するもの)</param>
        ''' <returns>登録ボックスの一覧</returns>
        ''' <revision>2010.12.02</revision>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection, ByVal linkList As Hashtable) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box.CUserBoxList
            ' Applies the same selection as the Abbr overload to ProgramKey entries, with the same
            ' empty-input result and linkList handling.
            Dim refAbbr As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey
            Dim refNewBox As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box.CBoxInfo
            Dim oBoxList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box.CUserBoxList

            If list Is Nothing OrElse list.Count = 0 Then
                Return oBoxList
            End If

            Dim i As Integer
            For i = 0 To list.Count - 1
                refAbbr = list.Item(i)

                '追加された内容のみを見る
                Select Case refAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        '追加されている内容のみを見る
                    Case Else
                        Continue For
                End Select

                If refAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    '送信オプションがボックスの場合
                    If refAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse refAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        'ボックス名の指定したみが行われている場合(ボックスID指定の場合登録済みか置換されている)＝新規作成と判断する
                        refNewBox = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box.CBoxInfo
                        refNewBox.ComInf.BoxName = refAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                        Dim outindex As Integer = oBoxList.Add(refNewBox)
                        ' KeyNo takes the place AbbrNo has in the other overload, so a caller
                        ' reading linkList must know which overload filled it.
                        linkList(outindex) = refAbbr.KeyNo
                    End If
                End If
            Next

            Return oBoxList
        End Function

        ''' <summary>
        ''' Group Abbrテーブルの「登録」の情報を生成する
        ''' </summary>
        ''' <param name="device">デバイスデータ</param>
        ''' <returns>Group Abbrテーブルの変更項目</returns>
        Public Shared Function CreateRegistGroupAbbrList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection

            ' Applies the same register rule as CreateRegistAbbrList to the Group Abbr collections
            ' of the same two device data sources.
            Dim oOriginalGroupAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection
            Dim oNewGroupAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection
            Dim oChangedGroupAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection
            oOriginalGroupAbbrList = DirectCast(device.DeviceDataB02.Address.GroupAbbrCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection)
            oNewGroupAbbrList = DirectCast(device.DeviceData.Address.GroupAbbrCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection)
            oChangedGroupAbbrList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection

            '要素数が変わっているときは全件送信扱い
            If oOriginalGroupAbbrList.Count <> oNewGroupAbbrList.Count Then
                ' Nothing again signals a length mismatch, distinct from an empty result.
                Return Nothing
            End If

            Dim i As Integer
            Dim oOriginalGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr
            Dim oNewGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr

            ' Pairs entries by index, as in the Abbr version, so both collections must keep each
            ' entry at the same position.
            For i = 0 To oOriginalGroupAbbrList.Count - 1
                oOriginalGroupAbbr = oOriginalGroupAbbrList(i)
                oNewGroupAbbr = oNewGroupAbbrList(i)

                '変更フラグを元に分岐
                Select Case oNewGroupAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.NotRegistered

                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        oChangedGroupAbbrList.Add(oNewGroupAbbr.Copy())

                    Case CEnumDefine.EEditFlag.Registered
                        ' Includes entries that went from NotRegistered to Registered; an entry
                        ' Registered on both sides is unchanged and left out.
                        If oOriginalGroupAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                            oChangedGroupAbbrList.Add(oNewGroupAbbr.Copy())
                        End If
                End Select

            Next

            Return oChangedGroupAbbrList

        End Function

        ''' <summary>
        ''' ProgramKeyテーブルの「登録」の情報を生成する
        ''' </summary>
        ''' <param name="device">デバイスデータ</param>
        ''' <returns>ProgramKeyテーブルの変更項目</returns>
        Public Shared Function CreateRegistProgramKeyList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            ' Applies the same register rule to ProgramKey collections: appended or modified
            ' entries, plus entries that went from NotRegistered to Registered.
            Dim oOriginalProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            Dim oNewProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            Dim oChangedProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            oOriginalProgramKeyList = DirectCast(device.DeviceDataB02.Address.ProgramKeyCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection)
            oNewProgramKeyList = DirectCast(device.DeviceData.Address.ProgramKeyCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection)
            oChangedProgramKeyList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection

            '要素数が変わっているときは全件送信扱い
            If oOriginalProgramKeyList.Count <> oNewProgramKeyList.Count Then
                ' Returns Nothing for differing counts, as the other builders do.
                Return Nothing
            End If

            Dim i As Integer
            Dim oOriginalProgramKey As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey
            Dim oNewProgramKey As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey

            For i = 0 To oOriginalProgramKeyList.Count - 1
                oOriginalProgramKey = oOriginalProgramKeyList.Item(i)
                oNewProgramKey = oNewProgramKeyList.Item(i)

                '変更フラグを元に分岐
                Select Case oNewProgramKey.EditFlag
                    Case CEnumDefine.EEditFlag.NotRegistered

                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        oChangedProgramKeyList.Add(oNewProgramKey.Copy())

                    Case CEnumDefine.EEditFlag.Registered
                        If oOriginalProgramKey.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                            oChangedProgramKeyList.Add(oNewProgramKey.Copy())
                        End If
                End Select

            Next

            Return oChangedProgramKeyList
        End Function

        ''' <summary>
        ''' Abbrテーブルの「削除」の情報を生成する
        ''' </summary>
        ''' <param name="device">デバイスデータ</param>
        ''' <returns>Abbrテーブルの変更項目</returns>
        Public Shared Function CreateDeleteAbbrList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection

            ' Builds the delete list for the Abbr table. An entry is included only when it was
            ' Registered originally and is now Deleted or NotRegistered on the new side.
            Dim oOriginalAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection
            Dim oNewAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection
            Dim oChangedAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection
            oOriginalAbbrList = DirectCast(device.DeviceDataB02.Address.AbbrCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection)
            oNewAbbrList = DirectCast(device.DeviceData.Address.AbbrCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection)
            oChangedAbbrList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection

            '要素数が変わっているときは全件送信扱い
            If oOriginalAbbrList.Count <> oNewAbbrList.Count Then
                ' Nothing for differing counts matches the register builders, so for the same
                ' device data both come back Nothing together.
                Return Nothing
            End If


            Dim i As Integer
            Dim oOriginalAbbr As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr
            Dim oNewAbbr As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr

            For i = 0 To oOriginalAbbrList.Count - 1
                oOriginalAbbr = oOriginalAbbrList.Item(i)
                oNewAbbr = oNewAbbrList.Item(i)

                '変更フラグを元に分岐
                Select Case oNewAbbr.EditFlag
                    ' NotRegistered counts as a deletion here as well as Deleted. Example:
                    ' original [Registered, Registered, NotRegistered] and new [Deleted,
                    ' Registered, NotRegistered] give a copy of entry 0 only, because entry 2 was
                    ' never registered and has nothing to remove.
                    Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
                        '削除
                        If oOriginalAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
                            ' The copy comes from the new side, so it carries the Deleted or
                            ' NotRegistered flag rather than the original Registered one.
                            oChangedAbbrList.Add(oNewAbbr.Copy())
                        End If

                    Case Else

                End Select

            Next

            ' No index lands in both this list and the register list, because register needs a new
            ' flag of Appended, Modified or Registered and delete needs Deleted or NotRegistered.
            Return oChangedAbbrList

        End Function

        ''' <summary>
        ''' Group Abbrテーブルの「削除」の情報を生成する
        ''' </summary>
        ''' <param name="device">デバイスデータ</param>
        ''' <returns>Group Abbrテーブルの変更項目</returns>
        Public Shared Function CreateDeleteGroupAbbrList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection

            ' Applies the same delete rule to the Group Abbr collections.
            Dim oOriginalGroupAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection
            Dim oNewGroupAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection
            Dim oChangedGroupAbbrList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection
            oOriginalGroupAbbrList = DirectCast(device.DeviceDataB02.Address.GroupAbbrCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection)
            oNewGroupAbbrList = DirectCast(device.DeviceData.Address.GroupAbbrCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection)
            oChangedGroupAbbrList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection

            '要素数が変わっているときは全件送信扱い
            If oOriginalGroupAbbrList.Count <> oNewGroupAbbrList.Count Then
                Return Nothing
            End If


            Dim i As Integer
            Dim oOriginalGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr
            Dim oNewGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr

            For i = 0 To oOriginalGroupAbbrList.Count - 1
                oOriginalGroupAbbr = oOriginalGroupAbbrList(i)
                oNewGroupAbbr = oNewGroupAbbrList(i)

                '変更フラグを元に分岐
                Select Case oNewGroupAbbr.EditFlag
                    ' Only an originally Registered entry is listed; an entry that was never
                    ' registered and is now Deleted is dropped without a trace.
                    Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
                        '削除
                        If oOriginalGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
                            oChangedGroupAbbrList.Add(oNewGroupAbbr.Copy())
                        End If

                    Case Else

                End Select

            Next

            Return oChangedGroupAbbrList

        End Function

        ''' <summary>
        ''' ProgramKeyテーブルの「削除」の情報を生成する
        ''' </summary>
        ''' <param name="device">デバイスデータ</param>
        ''' <returns>ProgramKeyテーブルの変更項目</returns>
        Public Shared Function CreateDeleteProgramKeyList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            ' Applies the same delete rule to the ProgramKey collections.
            Dim oOriginalProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            Dim oNewProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            Dim oChangedProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            oOriginalProgramKeyList = DirectCast(device.DeviceDataB02.Address.ProgramKeyCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection)
            oNewProgramKeyList = DirectCast(device.DeviceData.Address.ProgramKeyCollection, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection)
            oChangedProgramKeyList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            '要素数が変わっているときは全件送信扱い
            If oOriginalProgramKeyList.Count <> oNewProgramKeyList.Count Then
                Return Nothing
            End If
            Dim i As Integer
            Dim oOriginalProgramKey As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey
            Dim oNewProgramKey As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey
            For i = 0 To oOriginalProgramKeyList.Count - 1
                oOriginalProgramKey = oOriginalProgramKeyList.Item(i)
                oNewProgramKey = oNewProgramKeyList.Item(i)

                '変更フラグを元に分岐
                Select Case oNewProgramKey.EditFlag
                    ' Deleted and NotRegistered are handled alike, and every other new-side flag
                    ' falls through to the empty Case Else.
                    Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
                        '削除
                        If oOriginalProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered Then
                            oChangedProgramKeyList.Add(oNewProgramKey.Copy())
                        End If
                    Case Else
                End Select
            Next
            Return oChangedProgramKeyList
        End Function


        ''' <summary>
        ''' Abbrテーブルの「登録済み」の情報のみを返す
        ''' </summary>
        ''' <param name="_AbbrCollection">Abbrテーブル</param>
        ''' <returns>Abbrテーブルの「登録済み」の情報</returns>
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection
            ' Returns a new collection holding copies of only the Registered entries, in input
            ' order, and an empty input gives an empty collection. Appended and Modified entries
            ' are not included.
            Dim oAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection

            For i As Integer = 0 To _AbbrCollection.Count - 1
                If _AbbrCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    oAbbrCollection.Add(_AbbrCollection.Item(i).Copy())
                End If
            Next

            Return oAbbrCollection
        End Function

        ''' <summary>
        ''' Group Abbrテーブルの「登録済み」の情報のみを返す
        ''' </summary>
        ''' <param name="_GroupAbbrCollection">Group Abbrテーブル</param>
        ''' <returns>Group Abbrテーブルの「登録済み」の情報</returns>
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection
            ' Group Abbr overload of the same filter, with the same ordering and copying.
            Dim oGroupAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection

            For i As Integer = 0 To _GroupAbbrCollection.Count - 1
                If _GroupAbbrCollection(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    oGroupAbbrCollection.Add(_GroupAbbrCollection(i).Copy())
                End If
            Next

            Return oGroupAbbrCollection
        End Function

        ''' <summary>
        ''' ProgramKeyテーブルの「登録済み」の情報のみを返す
        ''' </summary>
        ''' <param name="_ProgramKeyCollection">ProgramKeyテーブル</param>
        ''' <returns>ProgramKeyテーブルの「登録済み」の情報</returns>
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            ' ProgramKey overload of the same filter; because the results are copies, changing
            ' them leaves the source collection as it was.
            Dim oProgramKeyCollection As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection

            For i As Integer = 0 To _ProgramKeyCollection.Count - 1
                If _ProgramKeyCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    oProgramKeyCollection.Add(_ProgramKeyCollection.Item(i).Copy())
                End If
            Next

            Return oProgramKeyCollection
        End Function

        ''' <summary>
        ''' アドレス帳情報のボックス名称を更新する
        ''' </summary>
        ''' <param name="oAbbrCollection">アドレス帳情報</param>
        ''' <param name="oUserBoxList">ユーザーボックスリスト</param>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As DataObjectV345.Device.Address.CAbbrCollection, ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box.CUserBoxList)

            ' Any Nothing or empty argument ends the call with no change, and each of the four
            ' checks is its own early exit.
            If oAbbrCollection Is Nothing Then
                Exit Sub
            End If

            If oAbbrCollection.Count = 0 Then
                Exit Sub
            End If

            If oUserBoxList Is Nothing Then
                Exit Sub
            End If

            If oUserBoxList.Count = 0 Then
                Exit Sub
            End If

            ' Maps each box's BoxID to its BoxName. If two boxes share a BoxID, the later one in
            ' the list wins because the indexer overwrites.
            Dim talkTable As Hashtable
            talkTable = New Hashtable
            For ii As Integer = 0 To oUserBoxList.Count - 1
                talkTable(oUserBoxList(ii).BoxID) = oUserBoxList(ii).ComInf.BoxName
            Next ii
            ' Edits entries in the caller's collection directly, since the method returns nothing.
            For ii As Integer = 0 To oAbbrCollection.Count - 1
                Dim oBoxId As String
                oBoxId = oAbbrCollection.Item(ii).SendConfiguration.AddressInfo.BoxMode.BoxID
                If Not (oBoxId Is Nothing) Then
                    ' Only BoxIDs that IsNumeric accepts are looked up, so "" or a non-numeric
                    ' value leaves the entry's box name as it is.
                    If IsNumeric(oBoxId) = True Then
                        ' The lookup uses the entry's BoxID string as the key, so it matches only
                        ' a stored BoxID key that is equal to that string.
                        If talkTable.Contains(oBoxId) = True Then
                            ' Example: boxes [(BoxID "12", "Sales")] and an entry with BoxID "12"
                            ' give that entry the Name "Sales", while an entry with BoxID "7"
                            ' keeps its old name because 7 is not in the table.
                            oAbbrCollection.Item(ii).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(talkTable.Item(oBoxId))
                        End If
                    End If
                End If
            Next ii

        End Sub

        ''' <summary>
        ''' アドレス帳情報のボックス名称を更新する
        ''' </summary>
        ''' <param name="oProgramKeyCollection">アドレス帳情報</param>
        ''' <param name="oUserBoxList">ユーザーボックスリスト</param>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection, ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box.CUserBoxList)

            ' ProgramKey overload of the same name update, with the same four early exits.
            If oProgramKeyCollection Is Nothing Then
                Exit Sub
            End If

            If oProgramKeyCollection.Count = 0 Then
                Exit Sub
            End If

            If oUserBoxList Is Nothing Then
                Exit Sub
            End If

            If oUserBoxList.Count = 0 Then
                Exit Sub
            End If

            Dim talkTable As Hashtable
            talkTable = New Hashtable
            For ii As Integer = 0 To oUserBoxList.Count - 1
                ' Later duplicates of a BoxID overwrite earlier ones here too.
                talkTable(oUserBoxList(ii).BoxID) = oUserBoxList(ii).ComInf.BoxName
            Next ii
            For ii As Integer = 0 To oProgramKeyCollection.Count - 1
                Dim oBoxId As String
                oBoxId = oProgramKeyCollection.Item(ii).SendConfiguration.AddressInfo.BoxMode.BoxID
                If Not (oBoxId Is Nothing) Then
                    If IsNumeric(oBoxId) = True Then
                        If talkTable.Contains(oBoxId) = True Then
                            ' A matching numeric BoxID replaces the entry's box name in place, so
                            ' names follow the box list passed in.
                            oProgramKeyCollection.Item(ii).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(talkTable.Item(oBoxId))
                        End If
                    End If
                End If
            Next ii

        End Sub

    End Class

End Namespace
