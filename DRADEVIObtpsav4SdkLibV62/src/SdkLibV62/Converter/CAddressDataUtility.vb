' Compares the address-book, group and program-key collections as read from the device
' (DeviceDataB02) with the locally edited copies (DeviceData), pairing entries by position, and
' builds lists of copies to register or delete from each pair's EditFlag values. Other helpers
' pick out entries still marked Registered, create new box records for Box-mode entries that have
' no BoxID along with a table linking each new box to its entry number, and write box names back
' onto entries by matching BoxID. Each diff method returns Nothing when the two collections differ
' in length, because entries are paired only by index.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace SdkLibV62.Converter
    ''' <summary>
    ''' Has no fields and every member is Shared, so all input arrives through parameters and the
    ''' only state changed is in the collections and Hashtables passed in.
    ''' </summary>
    Public Class CAddressDataUtility

#Region "Regist Abbr Data"
        ''' -----------------------------------------------------
        ''' <summary>
        ''' 登録するアドレス帳リストを作成する
        ''' </summary>
        ''' <param name="device">デバイス</param>
        ''' <returns>登録するアドレス帳リスト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Function CreateRegistAbbrList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection

            Dim localAbbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr
            Dim localAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection
            Dim resultAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection

            'Read時点のオリジナルデータへの参照を取得
            Dim originalAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection
            ' The read-time snapshot and the edited data are compared entry by entry at the same
            ' index, so both collections must hold the same entries in the same order for the
            ' comparison to mean anything.
            originalAbbrList = device.DeviceDataB02.Address.AbbrCollection

            'ローカルデータへの参照を取得
            localAbbrList = device.DeviceData.Address.AbbrCollection

            '登録するアドレス帳リストの生成
            resultAbbrList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection

            ' A length mismatch returns Nothing rather than an empty list, so callers must tell
            ' "cannot compare" apart from "nothing to register"; without this check the loop could
            ' index past the end of the shorter list.
            If originalAbbrList.Count <> localAbbrList.Count Then
                Return Nothing
            End If

            Dim abbrNo As Integer
            Dim originalAbbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr

            For abbrNo = 0 To originalAbbrList.Count - 1
                originalAbbr = originalAbbrList(abbrNo)
                localAbbr = localAbbrList.Item(abbrNo)
                ' Per-entry decision, traced: local Appended or Modified is always registered;
                ' local Registered with original NotRegistered is registered, since it is present
                ' locally but was not registered when read; local Registered with original
                ' Registered is skipped as unchanged; local NotRegistered, Deleted or any other
                ' flag adds nothing here, because deletions come from CreateDeleteAbbrList.
                Select Case localAbbr.EditFlag
                    Case EEditFlag.NotRegistered
                        Continue For
                    Case EEditFlag.Appended, EEditFlag.Modified                '登録・上書きの場合
                        '登録する
                        resultAbbrList.Add(localAbbr.Copy)
                    Case EEditFlag.Registered                                     '変更の場合
                        If originalAbbr.EditFlag = EEditFlag.NotRegistered Then      '他オブジェクトへの影響なし=選択状態でない
                            '登録する
                            resultAbbrList.Add(localAbbr.Copy)
                        End If
                End Select
            Next
            ' An empty list means no entry needed registering; Nothing comes only from the length
            ' check above.
            Return resultAbbrList
        End Function


        ''' -----------------------------------------------------
        ''' <summary>
        ''' Addのリストを元にCreate Public Boxのリストを作成
        ''' </summary>
        ''' <param name="list">Addのリスト</param>
        ''' <param name="linkList">作成するCreate Public BoxのNoとAbbrNoを紐付けるHashtable</param>
        ''' <returns>一括登録する公開ボックスリスト</returns>
        ''' <remarks>
        ''' 一括登録Publicを作成する
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection, ByVal linkList As Hashtable) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CUserBoxList

            Dim localAbbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr
            Dim newBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CBoxInfo

            Dim newBoxListNo As Integer

            ' The result is created before the input guard, so a Nothing or empty list yields an
            ' empty box list, never Nothing.
            Dim resultUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CUserBoxList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CUserBoxList

            If list Is Nothing OrElse list.Count = 0 Then
                Return resultUserBoxList
            End If

            Dim abbrNo As Integer
            For abbrNo = 0 To list.Count - 1
                localAbbr = list.Item(abbrNo)

                ' The empty Case lets Appended and Modified entries fall through to the box
                ' checks, and Case Else skips every other flag, so entries that are merely
                ' Registered never get a new box.
                Select Case localAbbr.EditFlag
                    Case EEditFlag.Appended, EEditFlag.Modified
                    Case Else
                        Continue For
                End Select

                ' String.Equals is ordinal and case-sensitive, so only the exact text "Box" counts
                ' as Box mode; "box" or "BOX" is passed over.
                If localAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    ' A Box-mode entry with a Nothing or empty BoxID gets a new CBoxInfo built
                    ' from its box name and auto-convert flag; entries that already carry an ID
                    ' get no box here.
                    If localAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        localAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        newBoxInfo = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CBoxInfo
                        newBoxInfo.ComInf.BoxName = localAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                        newBoxInfo.IsGenFormatAutoCnv = localAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        ' linkList is filled in place: the key is the value Add returns for the
                        ' new box and the value is the entry's AbbrNo. Example: if the second and
                        ' fifth entries qualify with AbbrNo 7 and 12, two keys are written,
                        ' mapping to 7 and 12. Keys already in linkList are kept, and a repeated
                        ' key is overwritten.
                        newBoxListNo = resultUserBoxList.Add(newBoxInfo)
                        linkList(newBoxListNo) = localAbbr.AbbrNo
                    End If
                End If
            Next

            Return resultUserBoxList
        End Function


        ''' -----------------------------------------------------
        ''' <summary>
        ''' プログラムキーのリストを元にCreate Public Boxのリストを作成
        ''' </summary>
        ''' <param name="list">プログラムキーのリスト</param>
        ''' <param name="linkList">作成するCreate Public BoxのNoとKeyNoを紐付けるHashtable</param>
        ''' <returns>一括登録する公開ボックスリスト</returns>
        ''' <remarks>
        ''' 一括登録Publicを作成する
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection, ByVal linkList As Hashtable) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CUserBoxList

            Dim localProgramKey As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey
            Dim newBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CBoxInfo

            Dim newBoxListNo As Integer

            ' Same rules as the address-book overload; the difference is that the link table
            ' records each new box's KeyNo instead of an AbbrNo.
            Dim resultUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CUserBoxList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CUserBoxList

            If list Is Nothing OrElse list.Count = 0 Then
                Return resultUserBoxList
            End If

            Dim KeyNo As Integer
            For KeyNo = 0 To list.Count - 1
                localProgramKey = list.Item(KeyNo)

                ' Only Appended and Modified program keys can get a box; every other flag is
                ' skipped.
                Select Case localProgramKey.EditFlag
                    Case EEditFlag.Appended, EEditFlag.Modified
                    Case Else
                        Continue For
                End Select

                If localProgramKey.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If localProgramKey.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        localProgramKey.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        newBoxInfo = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CBoxInfo
                        newBoxInfo.ComInf.BoxName = localProgramKey.SendConfiguration.AddressInfo.BoxMode.Name
                        newBoxInfo.IsGenFormatAutoCnv = localProgramKey.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        newBoxListNo = resultUserBoxList.Add(newBoxInfo)
                        ' The caller's Hashtable is written in place, keyed by the value Add
                        ' returns, so the new box can be traced back to its program key.
                        linkList(newBoxListNo) = localProgramKey.KeyNo
                    End If
                End If
            Next

            Return resultUserBoxList
        End Function

        ''' -----------------------------------------------------
        ''' <summary>
        ''' 登録するグループリストを作成する
        ''' </summary>
        ''' <param name="device">デバイス</param>
        ''' <returns>登録するグループリスト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Function CreateRegistGroupAbbrList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection

            Dim localAbbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr
            Dim localAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection
            Dim resultAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection

            'Read時点のオリジナルデータへの参照を取得
            Dim originalAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection
            ' Group entries are paired with the read-time snapshot by index, exactly like the
            ' address book, so the two collections must line up.
            originalAbbrList = device.DeviceDataB02.Address.GroupAbbrCollection

            'ローカルデータへの参照を取得
            localAbbrList = device.DeviceData.Address.GroupAbbrCollection

            '登録するアドレス帳リストの生成
            resultAbbrList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection

            ' A mismatch returns Nothing, not an empty collection.
            If originalAbbrList.Count <> localAbbrList.Count Then
                Return Nothing
            End If

            Dim abbrNo As Integer
            Dim originalAbbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr

            For abbrNo = 0 To originalAbbrList.Count - 1
                originalAbbr = originalAbbrList(abbrNo)
                localAbbr = localAbbrList(abbrNo)
                ' Example of the rules: three groups with local flags Modified, Registered,
                ' NotRegistered and original flags Registered, NotRegistered, Registered yield two
                ' copies, the first because it was modified and the second because it is
                ' Registered locally but was not when read; the third is skipped.
                Select Case localAbbr.EditFlag
                    Case EEditFlag.NotRegistered
                        Continue For
                    Case EEditFlag.Appended, EEditFlag.Modified                '登録・上書きの場合
                        '登録する
                        resultAbbrList.Add(localAbbr.Copy)
                    Case EEditFlag.Registered                                     '変更の場合
                        If originalAbbr.EditFlag = EEditFlag.NotRegistered Then      '他オブジェクトへの影響なし=選択状態でない
                            '登録する
                            resultAbbrList.Add(localAbbr.Copy)
                        End If
                End Select
            Next
            Return resultAbbrList
        End Function

        ''' -----------------------------------------------------
        ''' <summary>
        ''' 登録するプログラムキーリストを作成する
        ''' </summary>
        ''' <param name="device">デバイス</param>
        ''' <returns>登録するアドレス帳リスト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Function CreateRegistProgramKeyList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection

            Dim localProgramKey As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey
            Dim localProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection
            Dim resultProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection

            'Read時点のオリジナルデータへの参照を取得
            Dim originalProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection
            ' Program keys use the same snapshot/edited pairing, so index N in both lists must be
            ' the same key.
            originalProgramKeyList = device.DeviceDataB02.Address.ProgramKeyCollection

            'ローカルデータへの参照を取得
            localProgramKeyList = device.DeviceData.Address.ProgramKeyCollection

            '登録するアドレス帳リストの生成
            resultProgramKeyList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection

            ' Nothing here tells the caller the lists could not be compared; an empty result means
            ' no key changed.
            If originalProgramKeyList.Count <> localProgramKeyList.Count Then
                Return Nothing
            End If

            Dim keyNo As Integer
            Dim originalProgramKey As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey

            For keyNo = 0 To originalProgramKeyList.Count - 1
                originalProgramKey = originalProgramKeyList.Item(keyNo)
                localProgramKey = localProgramKeyList.Item(keyNo)
                ' A locally Registered key is sent only if it was NotRegistered at read time; one
                ' that was already Registered is treated as unchanged and left out.
                Select Case localProgramKey.EditFlag
                    Case EEditFlag.NotRegistered
                        Continue For
                    Case EEditFlag.Appended, EEditFlag.Modified                '登録・上書きの場合
                        '登録する
                        resultProgramKeyList.Add(localProgramKey.Copy)
                    Case EEditFlag.Registered                                     '変更の場合
                        If originalProgramKey.EditFlag = EEditFlag.NotRegistered Then      '他オブジェクトへの影響なし=選択状態でない
                            '登録する
                            resultProgramKeyList.Add(localProgramKey.Copy)
                        End If
                End Select
            Next
            Return resultProgramKeyList
        End Function

        ''' -----------------------------------------------------
        ''' <summary>
        ''' 削除するアドレス帳リストを作成する
        ''' </summary>
        ''' <param name="device">デバイス</param>
        ''' <returns>削除するアドレス帳リスト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Function CreateDeleteAbbrList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection

            Dim localAbbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr
            Dim localAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection
            Dim resultAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection

            'Read時点のオリジナルデータへの参照を取得
            Dim originalAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection
            ' The delete list is the counterpart of CreateRegistAbbrList and uses the same
            ' read-time snapshot paired by index.
            originalAbbrList = device.DeviceDataB02.Address.AbbrCollection

            'ローカルデータへの参照を取得
            localAbbrList = device.DeviceData.Address.AbbrCollection

            '削除するアドレス帳リストの生成
            resultAbbrList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection

            ' Mismatched lengths return Nothing, so nothing is deleted when the lists cannot be
            ' paired.
            If originalAbbrList.Count <> localAbbrList.Count Then
                Return Nothing
            End If

            Dim abbrNo As Integer
            Dim originalAbbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr

            For abbrNo = 0 To originalAbbrList.Count - 1
                originalAbbr = originalAbbrList.Item(abbrNo)
                localAbbr = localAbbrList.Item(abbrNo)
                ' An entry is deleted only when it was Registered at read time and is now Deleted
                ' or NotRegistered locally. Example: original Registered, local Deleted goes in
                ' the list; original NotRegistered, local Deleted is skipped because it was not
                ' registered when read; original Registered, local Modified is skipped here and
                ' registered instead.
                Select Case localAbbr.EditFlag
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                        If originalAbbr.EditFlag = EEditFlag.Registered Then
                            '削除する
                            resultAbbrList.Add(localAbbr.Copy)
                        End If
                    Case Else
                        Continue For
                End Select
            Next
            Return resultAbbrList
        End Function

        ''' -----------------------------------------------------
        ''' <summary>
        ''' 削除するグループリストを作成する
        ''' </summary>
        ''' <param name="device">デバイス</param>
        ''' <returns>削除するアドレス帳リスト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Function CreateDeleteGroupAbbrList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection

            Dim localAbbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr
            Dim localAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection
            Dim resultAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection

            'Read時点のオリジナルデータへの参照を取得
            Dim originalAbbrList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection
            originalAbbrList = device.DeviceDataB02.Address.GroupAbbrCollection

            'ローカルデータへの参照を取得
            localAbbrList = device.DeviceData.Address.GroupAbbrCollection

            '削除するアドレス帳リストの生成
            resultAbbrList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection

            ' Group deletion uses the same length guard, returning Nothing when the lists differ
            ' in size.
            If originalAbbrList.Count <> localAbbrList.Count Then
                Return Nothing
            End If

            Dim abbrNo As Integer
            Dim originalAbbr As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbr

            For abbrNo = 0 To originalAbbrList.Count - 1
                originalAbbr = originalAbbrList.Item(abbrNo)
                localAbbr = localAbbrList.Item(abbrNo)
                ' A group is deleted only when it was Registered when read and is now Deleted or
                ' NotRegistered; every other combination is passed over.
                Select Case localAbbr.EditFlag
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                        If originalAbbr.EditFlag = EEditFlag.Registered Then
                            '削除する
                            resultAbbrList.Add(localAbbr.Copy)
                        End If
                    Case Else
                        Continue For
                End Select
            Next
            Return resultAbbrList
        End Function

        ''' -----------------------------------------------------
        ''' <summary>
        ''' 削除するプログラムキーリストを作成する
        ''' </summary>
        ''' <param name="device">デバイス</param>
        ''' <returns>プログラムキーリスト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Function CreateDeleteProgramKeyList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection

            Dim localProgramKey As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey
            Dim localProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection
            Dim resultProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection

            'Read時点のオリジナルデータへの参照を取得
            Dim originalProgramKeyList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection
            originalProgramKeyList = device.DeviceDataB02.Address.ProgramKeyCollection

            'ローカルデータへの参照を取得
            localProgramKeyList = device.DeviceData.Address.ProgramKeyCollection

            '削除するアドレス帳リストの生成
            resultProgramKeyList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection

            ' Returns Nothing when the program-key lists differ in length, since entries are
            ' paired by index.
            If originalProgramKeyList.Count <> localProgramKeyList.Count Then
                Return Nothing
            End If

            Dim abbrNo As Integer
            Dim originalProgramKey As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey

            For abbrNo = 0 To originalProgramKeyList.Count - 1
                originalProgramKey = originalProgramKeyList.Item(abbrNo)
                localProgramKey = localProgramKeyList.Item(abbrNo)
                Select Case localProgramKey.EditFlag
                    ' A program key goes into the delete list only when it was Registered in the
                    ' snapshot and is Deleted or NotRegistered locally; the added object is the
                    ' local entry's Copy, not the snapshot's.
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                        If originalProgramKey.EditFlag = EEditFlag.Registered Then
                            '削除する
                            resultProgramKeyList.Add(localProgramKey.Copy)
                        End If
                    Case Else
                        Continue For
                End Select
            Next
            Return resultProgramKeyList
        End Function
#End Region


#Region "Get Registered Data"
        ''' -----------------------------------------------------
        ''' <summary>
        ''' 本体に登録済のデータを取得する
        ''' </summary>
        ''' <param name="_AbbrCollection">アドレス帳</param>
        ''' <returns>登録済みのデータ</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection
            ' A fresh collection is always returned, so an input with no Registered entries gives
            ' an empty collection.
            Dim ResultCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection
            Dim abbrNo As Integer
            For abbrNo = 0 To _AbbrCollection.Count - 1
                ' Filters on the flag alone, with no comparison to the read snapshot: every entry
                ' currently Registered is copied in its original order, while Appended, Modified
                ' and Deleted entries are left out.
                If _AbbrCollection.Item(abbrNo).EditFlag = EEditFlag.Registered Then
                    ResultCollection.Add(_AbbrCollection.Item(abbrNo).Copy)
                End If
            Next
            Return ResultCollection
        End Function
        ''' -----------------------------------------------------
        ''' <summary>
        ''' 本体に登録済のデータを取得する
        ''' </summary>
        ''' <param name="_GroupAbbrCollection">アドレス帳</param>
        ''' <returns>登録済みのデータ</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection
            Dim ResultCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CGroupAbbrCollection
            Dim abbrNo As Integer
            For abbrNo = 0 To _GroupAbbrCollection.Count - 1
                ' Same filter for groups: only entries whose EditFlag is exactly Registered are
                ' copied.
                If _GroupAbbrCollection(abbrNo).EditFlag = EEditFlag.Registered Then
                    ResultCollection.Add(_GroupAbbrCollection(abbrNo).Copy)
                End If
            Next
            Return ResultCollection
        End Function
        ''' -----------------------------------------------------
        ''' <summary>
        ''' 本体に登録済のデータを取得する
        ''' </summary>
        ''' <param name="_ProgramKeyCollection">プログラムキー帳</param>
        ''' <returns>登録済みのデータ</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection
            Dim ResultCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection
            Dim abbrNo As Integer
            For abbrNo = 0 To _ProgramKeyCollection.Count - 1
                ' Same filter for program keys: the result keeps only Registered entries, in
                ' order.
                If _ProgramKeyCollection.Item(abbrNo).EditFlag = EEditFlag.Registered Then
                    ResultCollection.Add(_ProgramKeyCollection.Item(abbrNo).Copy)
                End If
            Next
            Return ResultCollection
        End Function
#End Region

#Region "Update Box Name For Address"

        ''' -----------------------------------------------------
        ''' <summary>
        ''' Abbrのリストを元に公開ボックス名をセット
        ''' </summary>
        ''' <param name="oAbbrCollection">アドレスリスト</param>
        ''' <param name="oUserBoxList">公開ボックスリスト</param>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection, _
                                                  ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CUserBoxList)

            ' Each guard returns without touching anything: with no entries there is nothing to
            ' rename, and with no boxes there are no names to use.
            If oAbbrCollection Is Nothing Then Exit Sub
            If oAbbrCollection.Count = 0 Then Exit Sub

            If oUserBoxList Is Nothing Then Exit Sub
            If oUserBoxList.Count = 0 Then Exit Sub

            ' Builds a table from each box's BoxID to its BoxName; when two boxes share a BoxID,
            ' the later one in the list wins because the Item setter overwrites.
            Dim oBoxUserHash As Hashtable = New Hashtable
            Dim nBoxListNo As Integer
            For nBoxListNo = 0 To oUserBoxList.Count - 1
                oBoxUserHash.Item(oUserBoxList(nBoxListNo).BoxID) = oUserBoxList(nBoxListNo).ComInf.BoxName
            Next

            Dim strOriginID As String
            Dim nAbbrNo As Integer
            For nAbbrNo = 0 To oAbbrCollection.Count - 1
                strOriginID = oAbbrCollection(nAbbrNo).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' An entry is renamed only when its BoxID is not Nothing, IsNumeric accepts it and
                ' the table holds that same value as a key; every other entry keeps its current
                ' Name.
                If strOriginID IsNot Nothing _
                   AndAlso IsNumeric(strOriginID) _
                   AndAlso oBoxUserHash.Contains(strOriginID) Then
                    ' Convert.ToString turns a Nothing box name into an empty string, so a
                    ' matching box with no name clears the entry's Name. Example: an entry with
                    ' BoxID "3" and a box keyed "3" named "Scan" ends up with Name "Scan".
                    oAbbrCollection(nAbbrNo).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oBoxUserHash.Item(strOriginID))
                End If
            Next

        End Sub

        ''' -----------------------------------------------------
        ''' <summary>
        ''' ProgramKeyのリストを元に公開ボックス名をセット
        ''' </summary>
        ''' <param name="oProgramKeyCollection">プログラムキーリスト</param>
        ''' <param name="oUserBoxList">公開ボックスリスト</param>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection, _
                                                  ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box.CUserBoxList)

            ' Same guards as the address-book overload: an empty or Nothing collection or box list
            ' leaves the program keys unchanged.
            If oProgramKeyCollection Is Nothing Then Exit Sub
            If oProgramKeyCollection.Count = 0 Then Exit Sub

            If oUserBoxList Is Nothing Then Exit Sub
            If oUserBoxList.Count = 0 Then Exit Sub

            Dim oBoxUserHash As Hashtable = New Hashtable
            Dim nBoxListNo As Integer
            For nBoxListNo = 0 To oUserBoxList.Count - 1
                ' Later boxes with a repeated BoxID overwrite earlier ones in the lookup table.
                oBoxUserHash.Item(oUserBoxList(nBoxListNo).BoxID) = oUserBoxList(nBoxListNo).ComInf.BoxName
            Next

            Dim strOriginID As String
            Dim nKeyNo As Integer
            For nKeyNo = 0 To oProgramKeyCollection.Count - 1
                strOriginID = oProgramKeyCollection.Item(nKeyNo).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' The same three tests decide which program keys are renamed: an ID that is set,
                ' numeric, and present as a key in the box table.
                If strOriginID IsNot Nothing _
                   AndAlso IsNumeric(strOriginID) _
                   AndAlso oBoxUserHash.Contains(strOriginID) Then
                    oProgramKeyCollection.Item(nKeyNo).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oBoxUserHash.Item(strOriginID))
                End If
            Next

        End Sub

#End Region


    End Class
End Namespace
