' Compares two address snapshots held in one CDevice, DeviceDataB02 as src and DeviceData as dest,
' slot by slot by index, and uses each item's EditFlag to pick the Abbr, GroupAbbr and ProgramKey
' entries to add to or delete from the device. It also builds lists of new boxes needed by entries
' that send to a box with no BoxID yet, and records in a caller-supplied Hashtable which entry
' each new box belongs to. The Create and GetRegisteredData functions return copies and leave the
' device data unchanged. UpdateBoxNameForAddress, by contrast, edits the passed collection in
' place, copying box names onto entries by BoxID.
Option Explicit On
Namespace SdkLibV53.Converter

    ''' <summary>
    ''' アドレスデータAdd/Edit/Delete処理のためのデータを生成するためのUtilityクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAddressDataUtility

#Region " Create Add Data "

        ''' <summary>
        ''' 登録依頼のあったAbbrのリストを抽出する
        ''' </summary>
        ''' <param name="device">比較対象のデバイスデータ</param>
        ''' <returns>登録リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistAbbrList( _
            ByVal device As DataObjectV53.CDevice) As DataObjectV53.Device.Address.CAbbrCollection

            ' Both collections come from the same device object and are paired only by position i,
            ' so index i in one must describe the same slot as index i in the other.
            Dim oSrcAbbrCollection As DataObjectV53.Device.Address.CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            Dim oDestAbbrCollection As DataObjectV53.Device.Address.CAbbrCollection = device.DeviceData.Address.AbbrCollection
            Dim oReturn As New DataObjectV53.Device.Address.CAbbrCollection

            ' A count mismatch means positions cannot be paired, so Nothing is returned rather
            ' than an empty collection; a caller must tell this apart from an empty result, which
            ' means there is nothing to add.
            If oSrcAbbrCollection.Count <> oDestAbbrCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oSrcAbbrCollection.Count - 1
                Dim oSrc As DataObjectV53.Device.Address.CAbbr = oSrcAbbrCollection.Item(i)
                Dim oDest As DataObjectV53.Device.Address.CAbbr = oDestAbbrCollection.Item(i)

                ' The dest flag decides first, then the src flag. A dest of Appended or Modified
                ' is added whatever src holds. A dest of Registered is added only when src is
                ' NotRegistered, meaning the slot was empty in src and is filled now. Registered
                ' on both sides is skipped as unchanged, and a dest of NotRegistered is skipped.
                ' Other dest flags such as Deleted are left to CreateDeleteAbbrList.
                Select Case oDest.EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' Destが未登録ならば、該当Indexは対象外
                        Continue For

                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Destが新規登録 or 更新ならば、SDKのみに要素があるため追加して次へ
                        oReturn.Add(oDest.Copy)
                        Continue For

                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                        ' Destが変更がない場合は処理続行

                    Case Else
                        ' ありえない処理のためスキップ
                        Continue For
                End Select

                ' 変更がない場合

                If oSrc.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    ' Srcのみで未登録の場合、新規登録に存在する内容をセットする

                    oReturn.Add(oDest.Copy)

                End If

            Next i

            ' Items in the result are Copy results, so editing them does not touch the device
            ' data; the collection is empty when no slot qualifies.
            Return oReturn
        End Function

        ''' <summary>
        ''' Share先情報が必要な登録ボックスリストを作成する
        ''' </summary>
        ''' <param name="list">作成元となるアドレスデータリスト</param>
        ''' <param name="linkList">新規追加Box(Key)と作成元アドレス(Value)の対応表</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV53.Device.Address.CAbbrCollection, _
                                                   ByVal linkList As Hashtable) As DataObjectV53.Device.Box.CUserBoxList

            Dim oReturn As New DataObjectV53.Device.Box.CUserBoxList
            ' A Nothing or empty input yields an empty list, not Nothing, and leaves linkList
            ' untouched.
            If list Is Nothing OrElse list.Count = 0 Then Return oReturn

            For i As Integer = 0 To list.Count - 1
                Dim oAbbr As DataObjectV53.Device.Address.CAbbr = list.Item(i)

                ' メモリ操作が"Add"又は"Modify"でないならば、処理対象ではない
                Select Case oAbbr.EditFlag
                    ' Only entries being added or modified can need a new box; entries with the
                    ' Registered, Deleted or NotRegistered flag are passed over.
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended _
                        , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' 処理対象
                    Case Else
                        ' 処理対象外
                        Continue For
                End Select

                ' 送信先がBoxでないならば、処理対象ではない
                If Not oAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    Continue For
                End If

                ' BoxIDが設定済みならば、処理対象ではない
                If Not String.IsNullOrEmpty(oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    Continue For
                End If

                ' ここまで到達した場合は、登録対象
                Dim oBox As New DataObjectV53.Device.Box.CBoxInfo
                ' Reaching here needs SendMode to equal "Box" exactly, with case-sensitive
                ' String.Equals, and a BoxID that is Nothing or empty. An entry already tied to an
                ' existing box is left alone. The new box takes its name and its
                ' IsGenFormatAutoCnv value from the entry's BoxMode.
                oBox.ComInf.BoxName = oAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                oBox.IsGenFormatAutoCnv = oAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                ' The key is the value Add returns for the new box, so linkList ties each box in
                ' this returned list to its source AbbrNo; a later assignment to the same key
                ' replaces the earlier value.
                Dim iIndex As Integer = oReturn.Add(oBox)
                linkList(iIndex) = oAbbr.AbbrNo
            Next

            Return oReturn
        End Function

        ''' <summary>
        ''' Share先情報が必要な登録ボックスリストを作成する
        ''' </summary>
        ''' <param name="list">作成元となるアドレスデータリスト</param>
        ''' <param name="linkList">新規追加Box(Key)と作成元アドレス(Value)の対応表</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV53.Device.Address.CProgramKeyCollection, _
                                                   ByVal linkList As Hashtable) As DataObjectV53.Device.Box.CUserBoxList

            ' Same filtering and box building as the Abbr overload, but over program keys, and the
            ' linkList values are KeyNo rather than AbbrNo.
            Dim oReturn As New DataObjectV53.Device.Box.CUserBoxList
            If list Is Nothing OrElse list.Count = 0 Then Return oReturn

            For i As Integer = 0 To list.Count - 1
                Dim oProgramKey As DataObjectV53.Device.Address.CProgramKey = list.Item(i)

                ' メモリ操作が"Add"又は"Modify"でないならば、処理対象ではない
                Select Case oProgramKey.EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended _
                        , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' 処理対象
                    Case Else
                        ' 処理対象外
                        Continue For
                End Select

                ' 送信先がBoxでないならば、処理対象ではない
                If Not oProgramKey.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    Continue For
                End If

                ' BoxIDが設定済みならば、処理対象ではない
                If Not String.IsNullOrEmpty(oProgramKey.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    Continue For
                End If

                ' ここまで到達した場合は、登録対象
                Dim oBox As New DataObjectV53.Device.Box.CBoxInfo
                oBox.ComInf.BoxName = oProgramKey.SendConfiguration.AddressInfo.BoxMode.Name
                oBox.IsGenFormatAutoCnv = oProgramKey.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                Dim iIndex As Integer = oReturn.Add(oBox)
                ' Keys refer only to this call's returned list. A Hashtable also passed to the
                ' Abbr overload would hold keys from two lists, and an equal key would overwrite
                ' the value stored by the other call.
                linkList(iIndex) = oProgramKey.KeyNo
            Next

            Return oReturn
        End Function

        ''' <summary>
        ''' 登録依頼のあったGroupAbbrのリストを抽出する
        ''' </summary>
        ''' <param name="device">比較対象のデバイスデータ</param>
        ''' <returns>登録リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistGroupAbbrList( _
            ByVal device As DataObjectV53.CDevice) As DataObjectV53.Device.Address.CGroupAbbrCollection

            ' Same index pairing and decision table as CreateRegistAbbrList, applied to the
            ' GroupAbbr collections of the two snapshots.
            Dim oSrcGroupAbbrCollection As DataObjectV53.Device.Address.CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            Dim oDestGroupAbbrCollection As DataObjectV53.Device.Address.CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            Dim oReturn As New DataObjectV53.Device.Address.CGroupAbbrCollection

            ' Unequal counts return Nothing, as in the Abbr version, so callers must check for
            ' Nothing before using the result.
            If oSrcGroupAbbrCollection.Count <> oDestGroupAbbrCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oSrcGroupAbbrCollection.Count - 1
                Dim oSrc As DataObjectV53.Device.Address.CGroupAbbr = oSrcGroupAbbrCollection.Item(i)
                Dim oDest As DataObjectV53.Device.Address.CGroupAbbr = oDestGroupAbbrCollection.Item(i)

                ' For example, dest Modified adds the item; dest Registered with src NotRegistered
                ' adds it; Registered on both sides, or a dest of NotRegistered or Deleted, skips
                ' it.
                Select Case oDest.EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' Destが未登録ならば、該当Indexは対象外
                        Continue For

                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Destが新規登録 or 更新ならば、SDKのみに要素があるため追加して次へ
                        oReturn.Add(oDest.Copy)
                        Continue For

                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                        ' Destが変更がない場合は処理続行

                    Case Else
                        ' ありえない処理のためスキップ
                        Continue For
                End Select

                ' 変更がない場合

                If oSrc.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    ' Srcのみで未登録の場合、新規登録に存在する内容をセットする

                    oReturn.Add(oDest.Copy)

                End If

            Next i

            Return oReturn
        End Function

        ''' <summary>
        ''' 登録依頼のあったProgramKeyのリストを抽出する
        ''' </summary>
        ''' <param name="device">比較対象のデバイスデータ</param>
        ''' <returns>登録リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistProgramKeyList( _
            ByVal device As DataObjectV53.CDevice) As DataObjectV53.Device.Address.CProgramKeyCollection

            ' Same index pairing and decision table as CreateRegistAbbrList, applied to the
            ' ProgramKey collections.
            Dim oSrcProgramKeyCollection As DataObjectV53.Device.Address.CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            Dim oDestProgramKeyCollection As DataObjectV53.Device.Address.CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            Dim oReturn As New DataObjectV53.Device.Address.CProgramKeyCollection

            If oSrcProgramKeyCollection.Count <> oDestProgramKeyCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oSrcProgramKeyCollection.Count - 1
                Dim oSrc As DataObjectV53.Device.Address.CProgramKey = oSrcProgramKeyCollection.Item(i)
                Dim oDest As DataObjectV53.Device.Address.CProgramKey = oDestProgramKeyCollection.Item(i)

                ' A ProgramKey slot is returned when dest is Appended or Modified, or when dest is
                ' Registered while src is NotRegistered.
                Select Case oDest.EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' Destが未登録ならば、該当Indexは対象外
                        Continue For

                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Destが新規登録 or 更新ならば、SDKのみに要素があるため追加して次へ
                        oReturn.Add(oDest.Copy)
                        Continue For

                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                        ' Destが変更がない場合は処理続行

                    Case Else
                        ' ありえない処理のためスキップ
                        Continue For
                End Select

                ' 変更がない場合

                If oSrc.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    ' Srcのみで未登録の場合、新規登録に存在する内容をセットする

                    oReturn.Add(oDest.Copy)

                End If

            Next i

            Return oReturn
        End Function

#End Region

#Region " Create Delete Data "

        ''' <summary>
        ''' 更に変更が要求されており、リストから削除されていないAbbrを削除する
        ''' </summary>
        ''' <param name="device">比較対象のデバイスデータ</param>
        ''' <returns>登録リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteAbbrList( _
            ByVal device As DataObjectV53.CDevice) As DataObjectV53.Device.Address.CAbbrCollection

            ' Delete selection also pairs src and dest by index and returns Nothing on a count
            ' mismatch.
            Dim oSrcAbbrCollection As DataObjectV53.Device.Address.CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            Dim oDestAbbrCollection As DataObjectV53.Device.Address.CAbbrCollection = device.DeviceData.Address.AbbrCollection
            Dim oReturn As New DataObjectV53.Device.Address.CAbbrCollection

            If oSrcAbbrCollection.Count <> oDestAbbrCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oSrcAbbrCollection.Count - 1
                Dim oSrc As DataObjectV53.Device.Address.CAbbr = oSrcAbbrCollection.Item(i)
                Dim oDest As DataObjectV53.Device.Address.CAbbr = oDestAbbrCollection.Item(i)

                ' For example, src Registered with dest Deleted puts the slot on the delete list.
                ' Src Registered with dest NotRegistered does as well, since the entry is
                ' registered in src but absent from dest. Src NotRegistered with dest Deleted is
                ' skipped, as nothing registered exists to delete. A dest of Registered, Appended
                ' or Modified never reaches the src check.
                Select Case oDest.EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted _
                            , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' 処理対象
                    Case Else
                        ' 処理対象外
                        Continue For
                End Select

                ' The copy added is of dest, so each list item carries dest's content and its
                ' Deleted or NotRegistered flag rather than the registered src values.
                If oSrc.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    'Srcで登録済みなら削除対象
                    oReturn.Add(oDest.Copy)

                End If

            Next i

            Return oReturn
        End Function

        ''' <summary>
        ''' 更に変更が要求されており、リストから削除されていないGroupAbbrを削除する
        ''' </summary>
        ''' <param name="device">比較対象のデバイスデータ</param>
        ''' <returns>登録リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteGroupAbbrList( _
            ByVal device As DataObjectV53.CDevice) As DataObjectV53.Device.Address.CGroupAbbrCollection

            ' Same delete rule as CreateDeleteAbbrList: a dest of Deleted or NotRegistered paired
            ' with a src of Registered, with Nothing returned on a count mismatch.
            Dim oSrcGroupAbbrCollection As DataObjectV53.Device.Address.CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            Dim oDestGroupAbbrCollection As DataObjectV53.Device.Address.CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            Dim oReturn As New DataObjectV53.Device.Address.CGroupAbbrCollection

            If oSrcGroupAbbrCollection.Count <> oDestGroupAbbrCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oSrcGroupAbbrCollection.Count - 1
                Dim oSrc As DataObjectV53.Device.Address.CGroupAbbr = oSrcGroupAbbrCollection.Item(i)
                Dim oDest As DataObjectV53.Device.Address.CGroupAbbr = oDestGroupAbbrCollection.Item(i)

                Select Case oDest.EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted _
                            , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' 処理対象
                    Case Else
                        ' 処理対象外
                        Continue For
                End Select

                If oSrc.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    'Srcで登録済みなら削除対象
                    oReturn.Add(oDest.Copy)

                End If

            Next i

            Return oReturn
        End Function

        ''' <summary>
        ''' 更に変更が要求されており、リストから削除されていないProgramKeyを削除する
        ''' </summary>
        ''' <param name="device">比較対象のデバイスデータ</param>
        ''' <returns>登録リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteProgramKeyList( _
            ByVal device As DataObjectV53.CDevice) As DataObjectV53.Device.Address.CProgramKeyCollection

            ' Same delete rule as CreateDeleteAbbrList, applied to the ProgramKey collections of
            ' the two snapshots.
            Dim oSrcProgramKeyCollection As DataObjectV53.Device.Address.CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            Dim oDestProgramKeyCollection As DataObjectV53.Device.Address.CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            Dim oReturn As New DataObjectV53.Device.Address.CProgramKeyCollection

            If oSrcProgramKeyCollection.Count <> oDestProgramKeyCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oSrcProgramKeyCollection.Count - 1
                Dim oSrc As DataObjectV53.Device.Address.CProgramKey = oSrcProgramKeyCollection.Item(i)
                Dim oDest As DataObjectV53.Device.Address.CProgramKey = oDestProgramKeyCollection.Item(i)

                Select Case oDest.EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted _
                            , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' 処理対象
                    Case Else
                        ' 処理対象外
                        Continue For
                End Select

                If oSrc.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    'Srcで登録済みなら削除対象
                    oReturn.Add(oDest.Copy)

                End If

            Next i

            Return oReturn
        End Function

#End Region

#Region " Retrieve Current MFP Database "

        ''' <summary>
        ''' 変更後アドレス情報から、登録済みデータのみを抽出する
        ''' 変換後のデータが変換後ファイルに保存され、次回以降のデータとなる
        ''' </summary>
        ''' <param name="_AbbrCollection">変更後アドレス情報一覧</param>
        ''' <returns>登録済みデータのみ含む一覧</returns>
        ''' <remarks>登録済みでない場合DummyDataのIndexは省略される</remarks>
        Public Shared Function GetRegisteredData( _
         ByVal _AbbrCollection As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

            ' Only Registered items are kept, so Appended, Modified, Deleted and NotRegistered
            ' items are dropped. Whenever any slot is not Registered, the result is shorter than
            ' the input, and its positions no longer match the input indices that the Create
            ' functions pair on.
            Dim oResult As New DataObjectV53.Device.Address.CAbbrCollection

            ' The input must not be Nothing, since Count is read with no check; an empty input
            ' gives an empty result.
            For i As Integer = 0 To _AbbrCollection.Count - 1
                If _AbbrCollection.Item(i).EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    oResult.Add(_AbbrCollection.Item(i).Copy)      '次回処理時に残る
                End If
            Next
            Return oResult

        End Function

        ''' <summary>
        ''' 変更後アドレス情報から、登録済みデータのみを抽出する
        ''' 変換後のデータが変換後ファイルに保存され、次回以降のデータとなる
        ''' </summary>
        ''' <param name="_GroupAbbrCollection">変更後アドレス情報一覧</param>
        ''' <returns>登録済みデータのみ含む一覧</returns>
        ''' <remarks>登録済みでない場合DummyDataのIndexは省略される</remarks>
        Public Shared Function GetRegisteredData( _
             ByVal _GroupAbbrCollection As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection

            ' Same filter for GroupAbbr items: only Registered ones are copied, and the order
            ' among kept items is preserved.
            Dim oResult As New DataObjectV53.Device.Address.CGroupAbbrCollection

            For i As Integer = 0 To _GroupAbbrCollection.Count - 1
                If _GroupAbbrCollection.Item(i).EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    oResult.Add(_GroupAbbrCollection.Item(i).Copy)      '次回処理時に残る
                End If
            Next
            Return oResult

        End Function

        ''' <summary>
        ''' 変更後アドレス情報から、登録済みデータのみを抽出する
        ''' 変換後のデータが変換後ファイルに保存され、次回以降のデータとなる
        ''' </summary>
        ''' <param name="_ProgramKeyCollection">変更後アドレス情報一覧</param>
        ''' <returns>登録済みデータのみ含む一覧</returns>
        ''' <remarks>登録済みでない場合DummyDataのIndexは省略される</remarks>
        Public Shared Function GetRegisteredData( _
             ByVal _ProgramKeyCollection As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection

            ' Same filter for ProgramKey items: only Registered ones are copied, and the order
            ' among kept items is preserved.
            Dim oResult As New DataObjectV53.Device.Address.CProgramKeyCollection

            For i As Integer = 0 To _ProgramKeyCollection.Count - 1
                If _ProgramKeyCollection.Item(i).EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    oResult.Add(_ProgramKeyCollection.Item(i).Copy)      '次回処理時に残る
                End If
            Next
            Return oResult

        End Function

#End Region

#Region " UpdateBoxNameForAddress "

        ''' <summary>
        ''' BoxNameの置き換え処理を行う
        ''' </summary>
        ''' <param name="oAbbrCollection">Address</param>
        ''' <param name="oUserBoxList">BoxInfo</param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As DataObjectV53.Device.Address.CAbbrCollection _
                                                , ByVal oUserBoxList As DataObjectV53.Device.Box.CUserBoxList)

            ' Any Nothing or empty argument ends the method with no change to the entries.
            If oAbbrCollection Is Nothing Then Return
            If oAbbrCollection.Count = 0 Then Return
            If oUserBoxList Is Nothing Then Return
            If oUserBoxList.Count = 0 Then Return

            ' Boxlistから置き換え用ハッシュリストのセットアップ
            Dim oHash As New Hashtable
            ' The table maps each box's BoxID to its name. If two boxes share a BoxID, the later
            ' one wins, because the indexer overwrites the earlier value.
            For i As Integer = 0 To oUserBoxList.Count - 1
                oHash(oUserBoxList.Item(i).BoxID) = oUserBoxList.Item(i).ComInf.BoxName
            Next

            '置き換え先が存在する場合のみ、BoxNameを置き換える
            For i As Integer = 0 To oAbbrCollection.Count - 1
                ' An entry is renamed only when its BoxID is not Nothing, is numeric and matches a
                ' table key. For example, a BoxID equal to a listed box's key takes that box's
                ' name. An empty BoxID or one with letters keeps its current name.
                Dim boxid As String = oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                If (Not boxid Is Nothing) AndAlso IsNumeric(boxid) AndAlso oHash.Contains(boxid) Then
                    ' Convert.ToString turns a Nothing box name into an empty string, so a matched
                    ' entry never gets Nothing as its Name.
                    oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oHash.Item(boxid))
                End If
            Next

        End Sub


        ''' <summary>
        ''' BoxNameの置き換え処理を行う
        ''' </summary>
        ''' <param name="oProgramKeyCollection">Address</param>
        ''' <param name="oUserBoxList">BoxInfo</param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As DataObjectV53.Device.Address.CProgramKeyCollection _
                                                   , ByVal oUserBoxList As DataObjectV53.Device.Box.CUserBoxList)

            ' Any Nothing or empty argument ends the method with no change to the program keys.
            If oProgramKeyCollection Is Nothing Then Return
            If oProgramKeyCollection.Count = 0 Then Return
            If oUserBoxList Is Nothing Then Return
            If oUserBoxList.Count = 0 Then Return

            ' Boxlistから置き換え用ハッシュリストのセットアップ
            Dim oHash As New Hashtable
            ' Built the same way as in the Abbr overload, with later boxes overwriting earlier
            ' ones that share a BoxID.
            For i As Integer = 0 To oUserBoxList.Count - 1
                oHash(oUserBoxList.Item(i).BoxID) = oUserBoxList.Item(i).ComInf.BoxName
            Next

            '置き換え先が存在する場合のみ、BoxNameを置き換える
            For i As Integer = 0 To oProgramKeyCollection.Count - 1
                ' Same rename rule as the Abbr overload: the BoxID must be non-Nothing, numeric
                ' and present in the table, or the entry's name is left as it is.
                Dim boxid As String = oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                If (Not boxid Is Nothing) AndAlso IsNumeric(boxid) AndAlso oHash.Contains(boxid) Then
                    oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oHash.Item(boxid))
                End If
            Next

        End Sub

#End Region

    End Class

End Namespace
