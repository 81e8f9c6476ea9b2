' Builds change lists for three kinds of address entries: CAbbr, CProgramKey and CGroupAbbr. Each
' list comes from pairing two parallel collections held by a CDevice, either DeviceDataB02 with
' DeviceData or, when isVLAN is True, DeviceDataB02VLAN with DeviceDataVLAN, and comparing each
' pair's EditFlag values. The Regist functions gather work entries that are Modified or Appended,
' plus Deleted ones whose source is Registered. The Delete functions gather entries whose source
' is Deleted. Other helpers filter one collection down to its Deleted entries, turn Box-mode
' entries lacking a BoxID into new CBoxInfo objects while recording each entry's number in a
' caller's Hashtable, and copy box names back onto entries by BoxID.
' CheckPublicBoxListForDeviceLock applies the same test as CreateCreatePublicBoxList, so it tells
' ahead of time whether that call would produce any box.
Option Explicit On
Option Strict On

Namespace SdkLibV74.Converter
    ''' <summary>
    ''' Holds only Shared members and keeps no state between calls. Every function reads its inputs
    ''' and returns a new collection, except CreateCreatePublicBoxList, which also fills the
    ''' Hashtable it is given, and UpdateBoxNameForAddress, which writes names into the collection
    ''' it is given.
    ''' </summary>
    Public Class CAddressDataUtility
        ''' <summary>
        ''' データコピーのアドレス帳アドレスリスト作成
        ''' </summary>
        ''' <param name="device">データ済デバイスオブジェクト</param>
        ''' <returns>アドレス帳アドレス一覧</returns>
        ''' <remarks>aSource.DeviceData(B01)と、aWork.DeviceData(要求データ)を比較し、一覧を作成する</remarks>
        Public Shared Function CreateRegistAbbrList(ByVal device As DataObjectV74.CDevice, Optional ByVal isVLAN As Boolean = False) _
                                                                    As DataObjectV74.Device.Address.CAbbrCollection

            ' The source side is the DeviceDataB02 data and the work side is the DeviceData data.
            ' The choice below is driven first by the work flag, and only a Deleted work flag
            ' brings the source flag into play.
            Dim oSourceAbbrCollection As DataObjectV74.Device.Address.CAbbrCollection
            Dim oWorkAbbrCollection As DataObjectV74.Device.Address.CAbbrCollection

            ' isVLAN switches both collections to their VLAN counterparts together, so the two
            ' sides compared always come from the same mode.
            If isVLAN = True Then
                oSourceAbbrCollection = device.DeviceDataB02VLAN.Address.AbbrCollection
                oWorkAbbrCollection = device.DeviceDataVLAN.Address.AbbrCollection
            Else
                oSourceAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
                oWorkAbbrCollection = device.DeviceData.Address.AbbrCollection
            End If

            ' Entries are paired by position only, so both collections must list the same entries
            ' in the same order. When their counts differ the function returns Nothing rather than
            ' an empty collection, and callers must test for that.
            Dim oSourceAbbr As DataObjectV74.Device.Address.CAbbr
            Dim oWorkAbbr As DataObjectV74.Device.Address.CAbbr

            ' データエラー.
            If oSourceAbbrCollection.Count <> oWorkAbbrCollection.Count Then Return Nothing

            ' 返値.
            Dim oResult As New DataObjectV74.Device.Address.CAbbrCollection

            ' 要求データ分ループ
            For i As Integer = 0 To oSourceAbbrCollection.Count - 1

                ' Item i on each side is treated as the same entry; no key or number is compared
                ' to confirm it.
                oSourceAbbr = oSourceAbbrCollection.Item(i)
                oWorkAbbr = oWorkAbbrCollection.Item(i)

                ' The work flag decides first. Registered and any unlisted flag skip the entry,
                ' Modified and Appended add a copy at once, and only Deleted leaves the Select to
                ' reach the source check below.
                Select Case oWorkAbbr.EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered ' 登録情報;変化なし
                        Continue For

                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended ' 登録情報;新規
                        ' 更新と新規はamc追加時は同様の処理
                        oResult.Add(oWorkAbbr.Copy())
                        Continue For

                    ' This case has no statement and no Continue For, so a Deleted work entry
                    ' drops through to the test after End Select instead of being skipped.
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted ' 登録情報;削除;ハードデータ改変により削除予定
                        ' データ取得時に何らかの理由で登録されたため、データコピー要求では処理なし

                    Case Else
                        Continue For

                End Select

                ' Example: a source Registered with a work Deleted puts a copy of the work entry
                ' in the result, while a source Appended with a work Deleted adds nothing. The
                ' object returned by Copy() is added, not the work item itself.
                If oSourceAbbr.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    oResult.Add(oWorkAbbr.Copy())
                End If

            Next

            ' An empty collection here means no pair qualified, whereas Nothing earlier means the
            ' two sides did not line up.
            Return oResult

        End Function

        ''' <summary>
        ''' データコピーのカラーアドレス帳アドレスリスト作成
        ''' </summary>
        ''' <param name="device">データ済デバイスオブジェクト</param>
        ''' <returns>カラーアドレス帳アドレス一覧</returns>
        ''' <remarks>aSource.DeviceData(B01)と、aWork.DeviceData(要求データ)を比較し、一覧を作成する</remarks>
        Public Shared Function CreateRegistProgramKeyList(ByVal device As DataObjectV74.CDevice, Optional ByVal isVLAN As Boolean = False) _
                                                                                       As DataObjectV74.Device.Address.CProgramKeyCollection

            ' Applies the same selection as CreateRegistAbbrList to the ProgramKeyCollection of
            ' each side, choosing the VLAN pair when isVLAN is True.
            Dim oSourceKeyCollection As DataObjectV74.Device.Address.CProgramKeyCollection
            Dim oWorkKeyCollection As DataObjectV74.Device.Address.CProgramKeyCollection

            If isVLAN = True Then
                oSourceKeyCollection = device.DeviceDataB02VLAN.Address.ProgramKeyCollection
                oWorkKeyCollection = device.DeviceDataVLAN.Address.ProgramKeyCollection
            Else
                oSourceKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
                oWorkKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            End If

            ' A count mismatch again yields Nothing, so a caller must tell that apart from an
            ' empty result.
            Dim oSourceKey As DataObjectV74.Device.Address.CProgramKey
            Dim oWorkKey As DataObjectV74.Device.Address.CProgramKey

            ' データエラー.
            If oSourceKeyCollection.Count <> oWorkKeyCollection.Count Then Return Nothing

            ' 返値.
            Dim oResult As New DataObjectV74.Device.Address.CProgramKeyCollection

            ' 要求データ分ループ
            For i As Integer = 0 To oSourceKeyCollection.Count - 1

                oSourceKey = oSourceKeyCollection.Item(i)
                oWorkKey = oWorkKeyCollection.Item(i)

                ' Registered and unlisted flags skip the key, Modified and Appended copy it, and
                ' Deleted is settled below by the source flag.
                Select Case oWorkKey.EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered ' 登録情報;変化なし
                        Continue For

                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended ' 登録情報;新規
                        ' 更新と新規はamc追加時は同様の処理
                        oResult.Add(oWorkKey.Copy())
                        Continue For

                    ' The case body is empty, so execution continues past End Select to the
                    ' source-flag test.
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted ' 登録情報;削除;ハードデータ改変により削除予定
                        ' データ取得時に何らかの理由で登録されたため、データコピー要求では処理なし

                    Case Else
                        Continue For

                End Select

                ' Example: a work key Deleted at index 3 with its source key Registered at index 3
                ' puts a copy of the work key into the result.
                If oSourceKey.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    oResult.Add(oWorkKey.Copy())
                End If

            Next

            Return oResult

        End Function

        ''' <summary>
        ''' データコピーのアドレス帳アドレスリスト作成
        ''' </summary>
        ''' <param name="device">データ済デバイスオブジェクト</param>
        ''' <returns>アドレス帳アドレス一覧</returns>
        ''' <remarks>aSource.DeviceData(B01)と、aWork.DeviceData(要求データ)を比較し、一覧を作成する</remarks>
        Public Shared Function CreateDeleteAbbrList(ByVal device As DataObjectV74.CDevice, Optional ByVal isVLAN As Boolean = False) _
                                                                  As DataObjectV74.Device.Address.CAbbrCollection

            ' Uses the same pair selection as the Regist functions but keeps the opposite set:
            ' pairs whose source entry is Deleted.
            Dim oSourceAbbrCollection As DataObjectV74.Device.Address.CAbbrCollection
            Dim oWorkAbbrCollection As DataObjectV74.Device.Address.CAbbrCollection
            If isVLAN Then
                oSourceAbbrCollection = device.DeviceDataB02VLAN.Address.AbbrCollection
                oWorkAbbrCollection = device.DeviceDataVLAN.Address.AbbrCollection
            Else
                oSourceAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
                oWorkAbbrCollection = device.DeviceData.Address.AbbrCollection
            End If
            ' As in the other list builders, unequal counts return Nothing before any entry is
            ' examined.
            Dim oSourceAbbr As DataObjectV74.Device.Address.CAbbr
            Dim oWorkAbbr As DataObjectV74.Device.Address.CAbbr

            ' データエラー.
            If oSourceAbbrCollection.Count <> oWorkAbbrCollection.Count Then Return Nothing

            ' 返値.
            Dim oResult As New DataObjectV74.Device.Address.CAbbrCollection

            ' 要求データ分ループ
            For i As Integer = 0 To oSourceAbbrCollection.Count - 1

                oSourceAbbr = oSourceAbbrCollection.Item(i)
                oWorkAbbr = oWorkAbbrCollection.Item(i)

                ' A pair qualifies only when the work flag is Deleted or Registered and the source
                ' flag is Deleted. Modified, Appended or any other work flag skips the pair
                ' whatever the source holds.
                Select Case oWorkAbbr.EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered ' 登録情報;更新;ハードデータ改変済み
                        ' Example: source Deleted with work Registered is included, and so is
                        ' source Deleted with work Deleted. Source Registered with work Deleted is
                        ' not included, so no pair ever appears both here and in
                        ' CreateRegistAbbrList's result.
                        If oSourceAbbr.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            oResult.Add(oWorkAbbr.Copy())
                        End If
                    Case Else
                        Continue For
                End Select

            Next

            ' The result holds copies of work-side items, not of the source-side ones.
            Return oResult

        End Function

        ''' <summary>
        ''' データコピーのカラーアドレス帳アドレスリスト作成
        ''' </summary>
        ''' <param name="device">データ済デバイスオブジェクト</param>
        ''' <returns>カラーアドレス帳アドレス一覧</returns>
        ''' <remarks>aSource.DeviceData(B01)と、aWork.DeviceData(要求データ)を比較し、一覧を作成する</remarks>
        Public Shared Function CreateDeleteProgramKeyList(ByVal device As DataObjectV74.CDevice, Optional ByVal isVLAN As Boolean = False) _
                                                                                     As DataObjectV74.Device.Address.CProgramKeyCollection

            ' Mirrors CreateDeleteAbbrList for ProgramKeyCollection: a source Deleted, together
            ' with a work flag of Deleted or Registered, selects the key.
            Dim oSourceKeyCollection As DataObjectV74.Device.Address.CProgramKeyCollection
            Dim oWorkKeyCollection As DataObjectV74.Device.Address.CProgramKeyCollection

            If isVLAN = True Then
                oSourceKeyCollection = device.DeviceDataB02VLAN.Address.ProgramKeyCollection
                oWorkKeyCollection = device.DeviceDataVLAN.Address.ProgramKeyCollection
            Else
                oSourceKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
                oWorkKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            End If
            Dim oSourceKey As DataObjectV74.Device.Address.CProgramKey
            Dim oWorkKey As DataObjectV74.Device.Address.CProgramKey

            ' データエラー.
            If oSourceKeyCollection.Count <> oWorkKeyCollection.Count Then Return Nothing

            ' 返値.
            Dim oResult As New DataObjectV74.Device.Address.CProgramKeyCollection

            ' 要求データ分ループ
            For i As Integer = 0 To oSourceKeyCollection.Count - 1

                oSourceKey = oSourceKeyCollection.Item(i)
                oWorkKey = oWorkKeyCollection.Item(i)

                ' Example: key 0 (source Deleted, work Registered) and key 1 (source Deleted, work
                ' Modified) give a one-item result holding the copy of key 0.
                Select Case oWorkKey.EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered ' 登録情報;更新;ハードデータ改変済み
                        If oSourceKey.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            oResult.Add(oWorkKey.Copy())
                        End If
                    Case Else
                        Continue For
                End Select

            Next

            Return oResult

        End Function

        ''' <summary>
        ''' データコピーのグループアドレス帳アドレスリスト作成
        ''' </summary>
        ''' <param name="device">データ済デバイスオブジェクト</param>
        ''' <returns>アドレス帳アドレス一覧</returns>
        ''' <remarks>aSource.DeviceData(B01)と、aWork.DeviceData(要求データ)を比較し、一覧を作成する</remarks>
        Public Shared Function CreateRegistGroupAbbrList(ByVal device As DataObjectV74.CDevice, Optional ByVal isVLAN As Boolean = False) _
                                                                          As DataObjectV74.Device.Address.CGroupAbbrCollection

            ' Applies the CreateRegistAbbrList rules to the GroupAbbrCollection pair. By the same
            ' flag logic, a group entry never lands in both this list and
            ' CreateDeleteGroupAbbrList's.
            Dim oSourceGroupAbbrCollection As DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim oWorkGroupAbbrCollection As DataObjectV74.Device.Address.CGroupAbbrCollection
            If isVLAN = True Then
                oSourceGroupAbbrCollection = device.DeviceDataB02VLAN.Address.GroupAbbrCollection
                oWorkGroupAbbrCollection = device.DeviceDataVLAN.Address.GroupAbbrCollection
            Else
                oSourceGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
                oWorkGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            End If
            ' Unequal counts return Nothing, so group entries must be in matching order on both
            ' sides.
            Dim oSourceGroupAbbr As DataObjectV74.Device.Address.CGroupAbbr
            Dim oWorkGroupAbbr As DataObjectV74.Device.Address.CGroupAbbr

            ' データエラー.
            If oSourceGroupAbbrCollection.Count <> oWorkGroupAbbrCollection.Count Then Return Nothing

            ' 返値.
            Dim oResult As New DataObjectV74.Device.Address.CGroupAbbrCollection

            ' 要求データ分ループ
            For i As Integer = 0 To oSourceGroupAbbrCollection.Count - 1

                oSourceGroupAbbr = oSourceGroupAbbrCollection.Item(i)
                oWorkGroupAbbr = oWorkGroupAbbrCollection.Item(i)

                ' Registered and unlisted work flags skip the entry, Modified and Appended add a
                ' copy, and Deleted goes on to the source test.
                Select Case oWorkGroupAbbr.EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered ' 登録情報;変化なし
                        Continue For

                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended ' 登録情報;新規
                        ' 更新と新規はamc追加時は同様の処理
                        oResult.Add(oWorkGroupAbbr.Copy())
                        Continue For

                    ' The empty body lets a Deleted work group entry fall through to the check
                    ' after End Select.
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted ' 登録情報;削除;ハードデータ改変により削除予定
                        ' データ取得時に何らかの理由で登録されたため、データコピー要求では処理なし

                    Case Else
                        Continue For

                End Select

                ' Example: a source Registered with a work Deleted adds the work group entry's
                ' copy; any other source flag with a work Deleted adds nothing.
                If oSourceGroupAbbr.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    oResult.Add(oWorkGroupAbbr.Copy())
                End If
            Next

            Return oResult

        End Function

        ''' <summary>
        ''' データコピーのカラーグループアドレス帳アドレスリスト作成
        ''' </summary>
        ''' <param name="device">データ済デバイスオブジェクト</param>
        ''' <returns>カラーアドレス帳アドレス一覧</returns>
        ''' <remarks>aSource.DeviceData(B01)と、aWork.DeviceData(要求データ)を比較し、一覧を作成する</remarks>
        Public Shared Function CreateDeleteGroupAbbrList(ByVal device As DataObjectV74.CDevice, Optional ByVal isVLAN As Boolean = False) _
                                                                               As DataObjectV74.Device.Address.CGroupAbbrCollection

            ' Applies the CreateDeleteAbbrList rules to group entries: the source must be Deleted
            ' and the work must be Deleted or Registered.
            Dim oSourceGroupAbbrCollection As DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim oWorkGroupAbbrCollection As DataObjectV74.Device.Address.CGroupAbbrCollection

            If isVLAN = True Then
                oSourceGroupAbbrCollection = device.DeviceDataB02VLAN.Address.GroupAbbrCollection
                oWorkGroupAbbrCollection = device.DeviceDataVLAN.Address.GroupAbbrCollection
            Else
                oSourceGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
                oWorkGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            End If

            Dim oSourceGroupAbbr As DataObjectV74.Device.Address.CGroupAbbr
            Dim oWorkGroupAbbr As DataObjectV74.Device.Address.CGroupAbbr

            ' データエラー.
            If oSourceGroupAbbrCollection.Count <> oWorkGroupAbbrCollection.Count Then Return Nothing

            ' 返値.
            Dim oResult As New DataObjectV74.Device.Address.CGroupAbbrCollection

            ' 要求データ分ループ
            For i As Integer = 0 To oSourceGroupAbbrCollection.Count - 1

                oSourceGroupAbbr = oSourceGroupAbbrCollection.Item(i)
                oWorkGroupAbbr = oWorkGroupAbbrCollection.Item(i)

                ' Example: a source Deleted with a work Appended is skipped by Case Else, even
                ' though the source says Deleted.
                Select Case oWorkGroupAbbr.EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered ' 登録情報;更新;ハードデータ改変済み
                        If oSourceGroupAbbr.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            oResult.Add(oWorkGroupAbbr.Copy())
                        End If
                    Case Else
                        Continue For
                End Select

            Next

            Return oResult

        End Function

        '''<summary>
        ''' データ進捗アドレス帳情報からバックアップ要求対象外のデータを削除
        ''' </summary>
        ''' <param name="_AbbrCollection">アドレス帳アドレス一覧</param>
        ''' <remarks>一覧に設定されている情報を元に対象外のデータをremoveする</remarks>
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As DataObjectV74.Device.Address.CAbbrCollection) _
            As DataObjectV74.Device.Address.CAbbrCollection
            ' Works on a single collection with no source side. It keeps only entries whose
            ' EditFlag is Deleted, returns copies of them and leaves the input untouched; every
            ' other flag is dropped.
            Dim iindex As Integer
            Dim oReturnCollection As New DataObjectV74.Device.Address.CAbbrCollection

            ' The argument must not be Nothing, since Count is read without a check; an empty
            ' collection returns an empty one.
            For iindex = 0 To _AbbrCollection.Count - 1

                ' 登録される予定のデータかつ実態のデータであること
                If _AbbrCollection.Item(iindex).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    ' Example: flags Registered, Deleted, Appended give a one-item result holding
                    ' a copy of the second entry.
                    oReturnCollection.Add(_AbbrCollection.Item(iindex).Copy())
                End If
            Next

            Return oReturnCollection
        End Function

        '''<summary>
        ''' データ進捗アドレス帳情報からバックアップ要求対象外のデータを削除
        ''' </summary>
        ''' <param name="_GroupAbbrCollection">アドレス帳アドレス一覧</param>
        ''' <remarks>一覧に設定されている情報を元に対象外のデータをremoveする</remarks>
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As DataObjectV74.Device.Address.CGroupAbbrCollection) _
            As DataObjectV74.Device.Address.CGroupAbbrCollection
            ' Applies the same Deleted-only filter to group entries; this overload is chosen by
            ' the argument type.
            Dim iindex As Integer
            Dim oReturnCollection As New DataObjectV74.Device.Address.CGroupAbbrCollection

            For iindex = 0 To _GroupAbbrCollection.Count - 1

                ' 登録される予定のデータかつ実態のデータであること
                If _GroupAbbrCollection.Item(iindex).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    oReturnCollection.Add(_GroupAbbrCollection.Item(iindex).Copy())
                End If
            Next

            Return oReturnCollection
        End Function

        '''<summary>
        ''' データ進捗アドレス帳情報からバックアップ要求対象外のデータを削除
        ''' </summary>
        ''' <param name="_ProgramKeyCollection">カラーアドレス帳アドレス一覧</param>
        ''' <remarks>一覧に設定されている情報を元に対象外のデータをremoveする</remarks>
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As DataObjectV74.Device.Address.CProgramKeyCollection) _
            As DataObjectV74.Device.Address.CProgramKeyCollection
            ' Applies the same filter to ProgramKey entries; the kept entries follow the input
            ' order.
            Dim iindex As Integer
            Dim oReturnCollection As New DataObjectV74.Device.Address.CProgramKeyCollection

            For iindex = 0 To _ProgramKeyCollection.Count - 1

                ' 登録される予定のデータかつ実態のデータであること
                If _ProgramKeyCollection.Item(iindex).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    oReturnCollection.Add(_ProgramKeyCollection.Item(iindex).Copy())
                End If
            Next

            Return oReturnCollection
        End Function

        ''' <summary>
        ''' データ進捗の公開ボックス登録一覧を登録ボックスリストにコピー
        ''' </summary>
        ''' <param name="list">データ済デバイスの公開ボックス登録一覧</param>
        ''' <param name="linkList">データ済デバイスの公開ボックスID登録一覧</param>
        ''' <returns>データ済デバイスの公開ボックス登録一覧抽出結果</returns>
        ''' <remarks>linkList.key = 登録ボックスNo, linkList.value = 公開ボックスID</remarks>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV74.Device.Address.CAbbrCollection, ByVal linkList As System.Collections.Hashtable) _
            As DataObjectV74.Device.Box.CUserBoxList
            ' Builds one CBoxInfo for each entry that is Modified or Appended, has a send mode
            ' equal to "Box" and has a BoxID that is Nothing or empty. Name, password and the two
            ' flags are copied from the entry's BoxMode, and all other entries are ignored.
            Dim elem As DataObjectV74.Device.Address.CAbbr
            Dim rBoxInfo As DataObjectV74.Device.Box.CBoxInfo
            Dim retVal As New DataObjectV74.Device.Box.CUserBoxList()

            ' 異常値チェック
            If list Is Nothing OrElse list.Count = 0 Then Return retVal

            ' データ分ループ
            For i As Integer = 0 To list.Count - 1

                ' データ要素の参照取得
                elem = list.Item(i)

                ' 削除対象を除いて順次コピーを行う.
                Select Case elem.EditFlag
                    ' Other flags, including Deleted and Registered, match no case and are passed
                    ' over. For these two flags SendMode must not be Nothing, since Equals is
                    ' called on it directly, and the comparison with "Box" is case-sensitive.
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended

                        ' SendMode = Box
                        If elem.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then

                            ' Box No が未設定
                            If (elem.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing) OrElse (elem.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then

                                ' BoxName
                                '  not null
                                '  diff 3 (1.boxname 2.Password 3.EnableEncryption)
                                rBoxInfo = New DataObjectV74.Device.Box.CBoxInfo()
                                ' Only these four values are set on the new CBoxInfo; its BoxID is
                                ' not assigned here.
                                rBoxInfo.ComInf.BoxName = elem.SendConfiguration.AddressInfo.BoxMode.Name ' ボックス名称
                                rBoxInfo.Password = elem.SendConfiguration.AddressInfo.BoxMode.Password
                                rBoxInfo.IsGenFormatAutoCnv = elem.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                                rBoxInfo.IsSmbEncryption = elem.SendConfiguration.AddressInfo.BoxMode.IsSmbEncryption

                                ' retVal.Add's return value becomes the Hashtable key and AbbrNo
                                ' becomes its value, so a caller can map each new box back to the
                                ' entry that asked for it. An existing key is overwritten, and
                                ' linkList must not be Nothing once any entry qualifies.
                                Dim UserBoxListIndex As Integer
                                UserBoxListIndex = retVal.Add(rBoxInfo)

                                ' 公開ボックスIDを設定；公開ボックス/小型ボックス.
                                linkList.Item(UserBoxListIndex) = elem.AbbrNo
                            Else
                                ' 登録情報でインデックスが指定されている場合は
                                ' D02 D01比較時にBox名称、パスワード、暗号化の
                                ' いずれかの有効設定を検知するため
                                ' コピー処理は行わない
                                ' つまり、処理終了後再度検索処理を行う
                            End If

                        End If

                End Select

            Next

            ' For Nothing or an empty list, an empty CUserBoxList is returned and linkList is left
            ' unchanged. Entries that already carry a BoxID produce no box.
            Return retVal

        End Function

        ''' <summary>
        ''' Boxリンク状態が作成対象であるかどうかの状態を返す
        ''' </summary>
        ''' <param name="list">アドレス帳アドレス一覧</param>
        ''' <returns>作成対象の有無</returns>
        Public Shared Function CheckPublicBoxListForDeviceLock(ByVal list As DataObjectV74.Device.Address.CAbbrCollection) As Boolean
            ' Uses the same flag, send-mode and empty-BoxID test as CreateCreatePublicBoxList, so
            ' True means that call on the same list would add at least one box.
            Dim elem As DataObjectV74.Device.Address.CAbbr

            ' 異常値チェック
            If list Is Nothing OrElse list.Count = 0 Then Return False

            ' データ分ループ
            For i As Integer = 0 To list.Count - 1

                ' データ要素の参照取得
                elem = list.Item(i)

                ' 削除対象を除いて各登録処理を行う.
                Select Case elem.EditFlag

                    ' The loop stops at the first match, so entries after the first qualifying one
                    ' are never read.
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' 公開ボックス設定の場合
                        If elem.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then

                            ' 公開ボックス番号が未設定
                            If elem.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse elem.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                Return True
                            End If

                        End If

                End Select

            Next

            ' Nothing, an empty list, or a list with no qualifying entry all give False.
            Return False

        End Function

        ''' <summary>
        ''' Boxリンク状態が作成対象であるかどうかの状態を返す
        ''' </summary>
        ''' <param name="list">カラーアドレス帳アドレス一覧</param>
        ''' <returns>作成対象の有無</returns>
        Public Shared Function CheckPublicBoxListForDeviceLock(ByVal list As DataObjectV74.Device.Address.CProgramKeyCollection) As Boolean
            ' This ProgramKey overload has the same logic; True predicts a non-empty result from
            ' the matching CreateCreatePublicBoxList overload.
            Dim elem As DataObjectV74.Device.Address.CProgramKey

            ' 異常値チェック
            If list Is Nothing OrElse list.Count = 0 Then Return False

            ' データ分ループ
            For i As Integer = 0 To list.Count - 1

                ' データ要素の参照取得
                elem = list.Item(i)

                ' 削除対象を除いて各登録処理を行う.
                Select Case elem.EditFlag

                    ' Only Modified and Appended keys in Box mode with no BoxID return True;
                    ' Deleted, Registered and other flags never do.
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' 公開ボックス設定の場合
                        If elem.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then

                            ' 公開ボックス番号が未設定
                            If elem.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse elem.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                Return True
                            End If

                        End If

                End Select

            Next

            Return False

        End Function

        ''' <summary>
        ''' データ進捗の公開ボックス登録一覧を登録ボックスリストにコピー
        ''' </summary>
        ''' <param name="list">データ済デバイスの公開ボックス登録一覧</param>
        ''' <param name="linkList">データ済デバイスの公開ボックスID登録一覧</param>
        ''' <returns>データ済デバイスの公開ボックス登録一覧抽出結果</returns>
        ''' <remarks>linkList.key = 登録ボックスNo, linkList.value = 公開ボックスID</remarks>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV74.Device.Address.CProgramKeyCollection, ByVal linkList As System.Collections.Hashtable) _
            As DataObjectV74.Device.Box.CUserBoxList
            ' This ProgramKey overload uses the same selection and CBoxInfo fields as the CAbbr
            ' version, but the Hashtable value is KeyNo instead of AbbrNo.
            Dim elem As DataObjectV74.Device.Address.CProgramKey
            Dim rBoxInfo As DataObjectV74.Device.Box.CBoxInfo
            Dim retVal As New DataObjectV74.Device.Box.CUserBoxList()

            ' 異常値チェック
            If list Is Nothing OrElse list.Count = 0 Then Return retVal

            ' データ分ループ
            For i As Integer = 0 To list.Count - 1

                ' データ要素の参照取得
                elem = list.Item(i)

                ' 削除対象を除いて順次コピーを行う.
                Select Case elem.EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended

                        ' SendMode = Box
                        If elem.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then

                            ' Box No が未設定
                            If (elem.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing) OrElse (elem.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then

                                ' BoxName
                                '  not null
                                '  ディフ情報：お知らせのキー情報に含まれる項目
                                '  1.boxname 2.Password 3.EnableEncryption
                                rBoxInfo = New DataObjectV74.Device.Box.CBoxInfo()

                                ' ボックス名称
                                rBoxInfo.ComInf.BoxName = elem.SendConfiguration.AddressInfo.BoxMode.Name

                                rBoxInfo.Password = elem.SendConfiguration.AddressInfo.BoxMode.Password
                                rBoxInfo.IsGenFormatAutoCnv = elem.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                                rBoxInfo.IsSmbEncryption = elem.SendConfiguration.AddressInfo.BoxMode.IsSmbEncryption

                                ' Example: if the first qualifying key has KeyNo 5 and Add returns
                                ' 0, linkList then holds key 0 with value 5.
                                Dim UserBoxListIndex As Integer
                                UserBoxListIndex = retVal.Add(rBoxInfo)

                                ' 公開ボックスIDを設定；公開ボックス/小型ボックス.
                                linkList.Item(UserBoxListIndex) = elem.KeyNo
                            Else
                                ' 登録情報でインデックスが指定されている場合は
                                ' D02 D01比較時にBox名称、パスワード、暗号化の
                                ' いずれかの有効設定を検知するため
                                ' コピー処理は行わない
                                ' つまり、処理終了後再度検索処理を行う
                            End If

                        End If

                End Select

            Next

            ' For Nothing or an empty list, the empty CUserBoxList created above is returned.
            Return retVal

        End Function

        ''' <summary>
        ''' 公開ボックスの名称をアドレス帳の公開ボックスリンク情報に更新する
        ''' </summary>
        ''' <param name="oAbbrCollection">アドレス帳アドレス一覧</param>
        ''' <param name="oUserBoxList">ユーザー作成ボックス一覧</param>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As DataObjectV74.Device.Address.CAbbrCollection, ByVal oUserBoxList As DataObjectV74.Device.Box.CUserBoxList)

            '異常値チェック
            If oAbbrCollection Is Nothing OrElse oAbbrCollection.Count = 0 Then Exit Sub
            ' Both inputs must hold entries; if either one is Nothing or empty, the sub returns
            ' without changing anything.
            If oUserBoxList Is Nothing OrElse oUserBoxList.Count = 0 Then Exit Sub

            ' 公開ボックスID、ユーザー作成ボックス名称格納テーブル
            Dim tmpUserBox As System.Collections.Hashtable
            ' The table is built fresh on each call, keyed by each box's BoxID with its BoxName as
            ' the value. A later box with the same BoxID overwrites an earlier one, and a BoxID of
            ' Nothing would make the Hashtable throw.
            tmpUserBox = New System.Collections.Hashtable()

            ' ボックス格納ハッシュテーブル作成;
            ' キー= 公開ボックスID 値= ユーザー作成ボックス名称の
            ' ハッシュテーブル作成
            For i As Integer = 0 To oUserBoxList.Count - 1
                tmpUserBox.Item(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next

            ' 公開ボックス使用のアドレス情報を全件検索;
            ' ユーザーボックス名称を書き換え
            Dim tmpBoxID As String
            ' Entries are changed in place, so the caller's collection sees the new names; no
            ' entry is added or removed.
            For i As Integer = 0 To oAbbrCollection.Count - 1

                ' 対象Abbr公開ボックスID取得
                tmpBoxID = oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' An entry is renamed only when its BoxID is not Nothing, passes IsNumeric and
                ' equals a key in the table. Example: BoxID "12" with a table key equal to "12"
                ' named Sales gets Name Sales, while an empty or non-numeric BoxID is left alone.
                If (Not tmpBoxID Is Nothing) AndAlso (IsNumeric(tmpBoxID) = True) AndAlso (tmpUserBox.Contains(tmpBoxID) = True) Then

                    ' 公開ボックスID keyに対象するユーザーボックス
                    ' ボックス名称を取得し、データ上書き
                    oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name _
                        = Convert.ToString(tmpUserBox.Item(tmpBoxID))
                End If
            Next

        End Sub

        ''' <summary>
        ''' 公開ボックスの名称をアドレス帳の公開ボックスリンク情報に更新する
        ''' </summary>
        ''' <param name="oProgramKeyCollection">カラーアドレス帳アドレス一覧</param>
        ''' <param name="oUserBoxList">ユーザー作成ボックス一覧</param>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As DataObjectV74.Device.Address.CProgramKeyCollection, ByVal oUserBoxList As DataObjectV74.Device.Box.CUserBoxList)

            '異常値チェック
            If oProgramKeyCollection Is Nothing OrElse oProgramKeyCollection.Count = 0 Then Exit Sub
            ' This ProgramKey overload performs the same rename, with the same guards, the same
            ' table and the same matching test.
            If oUserBoxList Is Nothing OrElse oUserBoxList.Count = 0 Then Exit Sub

            ' 公開ボックスID、ユーザー作成ボックス名称格納テーブル
            Dim tmpUserBox As System.Collections.Hashtable
            tmpUserBox = New System.Collections.Hashtable()

            ' ボックス格納ハッシュテーブル作成;
            ' キー= 公開ボックスID 値= ユーザー作成ボックス名称の
            ' ハッシュテーブル作成
            For i As Integer = 0 To oUserBoxList.Count - 1
                ' Duplicate BoxIDs in oUserBoxList leave the last box's name in the table.
                tmpUserBox.Item(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next

            ' 公開ボックス使用のアドレス情報を全件検索;
            ' ユーザーボックス名称を書き換え
            Dim tmpBoxID As String
            ' Keys whose BoxID fails the test or is missing from the table keep their Name
            ' unchanged.
            For i As Integer = 0 To oProgramKeyCollection.Count - 1

                ' 対象Abbr公開ボックスID取得
                tmpBoxID = oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                If (Not tmpBoxID Is Nothing) AndAlso (IsNumeric(tmpBoxID) = True) AndAlso (tmpUserBox.Contains(tmpBoxID) = True) Then

                    ' 公開ボックスID keyに対象するユーザーボックス
                    ' ボックス名称を取得し、データ上書き
                    oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name _
                        = Convert.ToString(tmpUserBox.Item(tmpBoxID))
                End If
            Next

        End Sub

    End Class
End Namespace
