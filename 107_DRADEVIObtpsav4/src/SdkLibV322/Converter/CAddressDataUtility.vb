' Works out which address book, group and one-touch (program key) entries to register or delete on
' a device by comparing two parallel snapshots, DeviceDataB02 and DeviceData, slot by slot using
' each entry's EditFlag. The register and delete builders pair item i of one snapshot with item i
' of the other, so both collections must have the same count; on a mismatch they return Nothing
' instead of a list. Every entry placed in a result is the value returned by its Copy method. The
' CreateCreatePublicBoxList overloads take a list of entries to register and build the user boxes
' that still have to be created, recording each new box's index against the entry number in a
' caller-supplied Hashtable. The UpdateBoxNameForAddress overloads then write box names from a
' user box list back into the entries that refer to those boxes by BoxID.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Namespace SdkLibV322.Converter
    ''' <summary>
    ''' Holds only Shared members and keeps no state of its own; each method works only on the
    ''' arguments it receives.
    ''' </summary>
    Public Class CAddressDataUtility
        ''' <summary>
        ''' Standard登録・変更用（アドレス帳）
        ''' </summary>
        ''' <param name="device">デバイス(B22,B30,B02フェーズ用)</param>
        Public Shared Function CreateRegistAbbrList(ByVal [device] As CDevice) As Address.CAbbrCollection
            ' The two snapshots are read as paired tables, so item i of DeviceDataB02 is taken to
            ' be the same slot as item i of DeviceData.
            Dim oMFPB02AbbrCollection As Address.CAbbrCollection = [device].DeviceDataB02.Address.AbbrCollection
            Dim oMFPAbbrCollection As Address.CAbbrCollection = [device].DeviceData.Address.AbbrCollection
            Dim oListAbbrCollection As New Address.CAbbrCollection
            Dim oMFPB02Abbr As Address.CAbbr
            Dim oMFPAbbr As Address.CAbbr

            ' Pairing by index only works when both counts match; on a mismatch the caller gets
            ' Nothing, not an empty collection, and must test for it.
            If oMFPB02AbbrCollection.Count <> oMFPAbbrCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oMFPB02AbbrCollection.Count - 1

                oMFPB02Abbr = oMFPB02AbbrCollection.Item(i)
                oMFPAbbr = oMFPAbbrCollection.Item(i)

                ' Decision per slot, by the current flag: NotRegistered is skipped, Modified or
                ' Appended is always taken, and Registered is taken only when the B02 slot is
                ' NotRegistered. For example, current Registered with B02 NotRegistered is added,
                ' but current Registered with B02 Registered is not. Any other flag, such as
                ' Deleted, matches no case and is dropped.
                Select Case oMFPAbbr.EditFlag
                    Case Common.CEnumDefine.EEditFlag.NotRegistered
                        '【Sequence Check】
                        Continue For

                    Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended
                        oListAbbrCollection.Add(oMFPAbbr.Copy)

                    Case Common.CEnumDefine.EEditFlag.Registered
                        If oMFPB02Abbr.EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered Then
                            oListAbbrCollection.Add(oMFPAbbr.Copy)
                        End If
                End Select
            Next
            ' Returns an empty collection when no slot qualifies, which callers can tell apart
            ' from the Nothing returned on a count mismatch.
            Return oListAbbrCollection
        End Function

        ''' <summary>
        ''' AP連携用（ユーザBOX）
        ''' </summary>
        ''' <returns>作成対象のユーザボックスリスト</returns>
        ''' <remarks>新規作成ユーザボックスリストを作成し戻す。
        ''' 差分元のPublic User BOXの主キー BOX IDに該当するPublic User Boxは、新規作成対象外とする。
        ''' </remarks>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As Address.CAbbrCollection, _
                                                    ByVal linkList As Hashtable) As Box.CUserBoxList

            ' A null or empty list yields an empty box list rather than Nothing, so callers can
            ' always read Count from the result.
            Dim oRetVal As New Box.CUserBoxList
            Dim oUserBoxInfo As Box.CBoxInfo
            Dim Index As Integer

            '変更項目にAbbrリストを追加していたため、このメソッドに引数が渡された時点ですでにListに登録可能なAbbrが含まれている。
            If list Is Nothing OrElse list.Count = 0 Then
                Return oRetVal
            End If

            For i As Integer = 0 To list.Count - 1
                Dim oAbbr As Address.CAbbr = list.Item(i)
                '【Sequence Check】無処理の場合、空データの場合はBox作成しない。
                Select Case oAbbr.EditFlag
                    ' The empty Case body lets Modified and Appended entries fall through to the
                    ' box checks below; every other flag moves on to the next entry.
                    Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended
                    Case Else
                        Continue For
                End Select

                ' Only entries whose SendMode is exactly the string "Box" are considered;
                ' String.Equals is an ordinal, case-sensitive comparison.
                If oAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    ' A BoxID that is Nothing or empty marks a box that does not exist yet;
                    ' entries that already carry a BoxID are left out, so no box is created for
                    ' them again.
                    If oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        oUserBoxInfo = New Box.CBoxInfo
                        oUserBoxInfo.ComInf.BoxName = oAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                        ' The value returned by Add becomes the key in linkList and the entry's
                        ' AbbrNo its value, so the caller can match each new box back to its
                        ' address entry. Setting a key that already exists overwrites the earlier
                        ' value.
                        Index = oRetVal.Add(oUserBoxInfo)
                        '登録したユーザボックスNoをGlobalNoに登録する
                        linkList(Index) = oAbbr.AbbrNo
                    End If
                End If
            Next

            Return oRetVal
        End Function

        ''' <summary>
        ''' AP連携用（ユーザBOX）
        ''' </summary>
        ''' <returns>作成対象のユーザボックスリスト</returns>
        ''' <remarks>新規作成ユーザボックスリストを作成し戻す。
        ''' 差分元のPublic User BOXの主キー BOX IDに該当するPublic User Boxは、新規作成対象外とする。
        ''' </remarks>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As Address.CProgramKeyCollection, _
                                                    ByVal linkList As Hashtable) As Box.CUserBoxList

            ' Same filtering as the address book overload, applied to one-touch keys; the value
            ' stored in linkList is the key's KeyNo instead of an AbbrNo.
            Dim oRetVal As New Box.CUserBoxList
            Dim oUserBoxInfo As Box.CBoxInfo
            Dim Index As Integer

            '変更項目にProgramリストを追加していたため、このメソッドに引数が渡された時点ですでにListに登録可能なProgramが含まれている。
            If list Is Nothing OrElse list.Count = 0 Then
                Return oRetVal
            End If

            For i As Integer = 0 To list.Count - 1
                Dim oProgramKey As Address.CProgramKey = list.Item(i)
                '【Sequence Check】無処理の場合、空データの場合はBox作成しない。
                Select Case oProgramKey.EditFlag
                    Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended
                    Case Else
                        Continue For
                End Select

                If oProgramKey.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If oProgramKey.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse oProgramKey.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        oUserBoxInfo = New Box.CBoxInfo
                        oUserBoxInfo.ComInf.BoxName = oProgramKey.SendConfiguration.AddressInfo.BoxMode.Name
                        ' The value returned by Add becomes the linkList key, mapped to this
                        ' program key's KeyNo.
                        Index = oRetVal.Add(oUserBoxInfo)
                        '登録したユーザボックスNoをKeyNoに登録する
                        linkList(Index) = oProgramKey.KeyNo
                    End If
                End If
            Next

            Return oRetVal
        End Function


        ''' <summary>
        ''' Standard登録・変更用（アドレスグループ帳）
        ''' </summary>
        ''' <param name="device">デバイス(B22,B30,B02フェーズ用)</param>
        Public Shared Function CreateRegistGroupAbbrList(ByVal [device] As CDevice) As Address.CGroupAbbrCollection

            ' Applies the same slot-pairing and flag rules as CreateRegistAbbrList to group
            ' entries, including Nothing on a count mismatch.
            Dim oMFPB02AbbrCollection As Address.CGroupAbbrCollection = [device].DeviceDataB02.Address.GroupAbbrCollection
            Dim oMFPAbbrCollection As Address.CGroupAbbrCollection = [device].DeviceData.Address.GroupAbbrCollection
            Dim oListAbbrCollection As New Address.CGroupAbbrCollection
            Dim oMFPB02Abbr As Address.CGroupAbbr
            Dim oMFPAbbr As Address.CGroupAbbr

            If oMFPB02AbbrCollection.Count <> oMFPAbbrCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oMFPB02AbbrCollection.Count - 1

                oMFPB02Abbr = oMFPB02AbbrCollection(i)
                oMFPAbbr = oMFPAbbrCollection(i)

                ' Current NotRegistered is skipped, Modified or Appended is taken, and Registered
                ' is taken only when the B02 slot was NotRegistered.
                Select Case oMFPAbbr.EditFlag
                    Case Common.CEnumDefine.EEditFlag.NotRegistered
                        '【Sequence Check】
                        Continue For

                    Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended
                        oListAbbrCollection.Add(oMFPAbbr.Copy)

                    Case Common.CEnumDefine.EEditFlag.Registered
                        If oMFPB02Abbr.EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered Then
                            oListAbbrCollection.Add(oMFPAbbr.Copy)
                        End If
                End Select
            Next
            Return oListAbbrCollection
        End Function

        ''' <summary>
        ''' Standard登録・変更用（ワンタッチキー)
        ''' </summary>
        ''' <param name="device">デバイス(B22)</param>
        Public Shared Function CreateRegistProgramKeyList(ByVal [device] As CDevice) As Address.CProgramKeyCollection

            ' Same register rules again, for one-touch keys, compared slot by slot between the two
            ' snapshots.
            Dim oMFPB02AbbrCollection As Address.CProgramKeyCollection = [device].DeviceDataB02.Address.ProgramKeyCollection
            Dim oMFPAbbrCollection As Address.CProgramKeyCollection = [device].DeviceData.Address.ProgramKeyCollection
            Dim oListAbbrCollection As New Address.CProgramKeyCollection
            Dim oMFPB02Abbr As Address.CProgramKey
            Dim oMFPAbbr As Address.CProgramKey

            If oMFPB02AbbrCollection.Count <> oMFPAbbrCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oMFPB02AbbrCollection.Count - 1

                oMFPB02Abbr = oMFPB02AbbrCollection.Item(i)
                oMFPAbbr = oMFPAbbrCollection.Item(i)

                ' Flag handling matches the other register builders; for example, current Appended
                ' is added whatever the B02 flag is.
                Select Case oMFPAbbr.EditFlag
                    Case Common.CEnumDefine.EEditFlag.NotRegistered
                        '【Sequence Check】
                        Continue For

                    Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended
                        oListAbbrCollection.Add(oMFPAbbr.Copy)

                    Case Common.CEnumDefine.EEditFlag.Registered
                        If oMFPB02Abbr.EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered Then
                            oListAbbrCollection.Add(oMFPAbbr.Copy)
                        End If
                End Select
            Next
            Return oListAbbrCollection
        End Function

        ''' <summary>
        ''' Standard削除用（アドレス帳）
        ''' </summary>
        ''' <param name="device">デバイス(B22)</param>
        Public Shared Function CreateDeleteAbbrList(ByVal [device] As CDevice) As Address.CAbbrCollection

            ' Starts empty, so a device with no slots to delete yields an empty collection, while
            ' a count mismatch below still returns Nothing.
            Dim oRetVal As New Address.CAbbrCollection

            Dim oMFPB02AbbrCollection As Address.CAbbrCollection = [device].DeviceDataB02.Address.AbbrCollection
            Dim oMFPAbbrCollection As Address.CAbbrCollection = [device].DeviceData.Address.AbbrCollection
            Dim oMFPB02Abbr As Address.CAbbr
            Dim oMFPAbbr As Address.CAbbr

            If oMFPB02AbbrCollection.Count <> oMFPAbbrCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oMFPB02AbbrCollection.Count - 1

                oMFPB02Abbr = oMFPB02AbbrCollection.Item(i)
                oMFPAbbr = oMFPAbbrCollection.Item(i)

                ' Only slots that are now Deleted or NotRegistered go on to the B02 check; the
                ' empty Case body lets them fall through.
                Select Case oMFPAbbr.EditFlag
                    Case _
                      Common.CEnumDefine.EEditFlag.Deleted, _
                      Common.CEnumDefine.EEditFlag.NotRegistered

                    Case Else
                        Continue For
                End Select

                ' A slot is queued for deletion only when B02 still shows it Registered, meaning
                ' it held data before and no longer does. For example, B02 Registered with current
                ' Deleted is added, but B02 NotRegistered with current NotRegistered is not. The
                ' value added is the copy of the current entry, not the B02 one.
                If oMFPB02Abbr.EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    oRetVal.Add(oMFPAbbr.Copy)
                End If
            Next

            Return oRetVal

        End Function

        ''' <summary>
        ''' Standard削除用（アドレスグループ帳）
        ''' </summary>
        ''' <param name="device">デバイス(B22)</param>
        Public Shared Function CreateDeleteGroupAbbrList(ByVal [device] As CDevice) As Address.CGroupAbbrCollection

            ' Group delete list, built by the same rules as CreateDeleteAbbrList.
            Dim oRetVal As New Address.CGroupAbbrCollection

            Dim oMFPB02AbbrCollection As Address.CGroupAbbrCollection = [device].DeviceDataB02.Address.GroupAbbrCollection
            Dim oMFPAbbrCollection As Address.CGroupAbbrCollection = [device].DeviceData.Address.GroupAbbrCollection
            Dim oMFPB02Abbr As Address.CGroupAbbr
            Dim oMFPAbbr As Address.CGroupAbbr

            If oMFPB02AbbrCollection.Count <> oMFPAbbrCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oMFPB02AbbrCollection.Count - 1

                oMFPB02Abbr = oMFPB02AbbrCollection(i)
                oMFPAbbr = oMFPAbbrCollection(i)

                ' Deleted or NotRegistered in the current snapshot passes on; any other flag skips
                ' the slot.
                Select Case oMFPAbbr.EditFlag
                    Case _
                      Common.CEnumDefine.EEditFlag.Deleted, _
                      Common.CEnumDefine.EEditFlag.NotRegistered

                    Case Else
                        Continue For
                End Select

                ' Added only when the matching B02 group slot was Registered.
                If oMFPB02Abbr.EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    oRetVal.Add(oMFPAbbr.Copy)
                End If
            Next

            Return oRetVal

        End Function

        ''' <summary>
        ''' Standard削除用（ワンタッチキー)
        ''' </summary>
        ''' <param name="device">デバイス(B22)</param>
        Public Shared Function CreateDeleteProgramKeyList(ByVal [device] As CDevice) As Address.CProgramKeyCollection

            ' One-touch delete list, built by the same rules as the other delete builders.
            Dim oRetVal As New Address.CProgramKeyCollection

            Dim oMFPB02AbbrCollection As Address.CProgramKeyCollection = [device].DeviceDataB02.Address.ProgramKeyCollection
            Dim oMFPAbbrCollection As Address.CProgramKeyCollection = [device].DeviceData.Address.ProgramKeyCollection
            Dim oMFPB02Abbr As Address.CProgramKey
            Dim oMFPAbbr As Address.CProgramKey

            If oMFPB02AbbrCollection.Count <> oMFPAbbrCollection.Count Then
                Return Nothing
            End If

            For i As Integer = 0 To oMFPB02AbbrCollection.Count - 1

                oMFPB02Abbr = oMFPB02AbbrCollection.Item(i)
                oMFPAbbr = oMFPAbbrCollection.Item(i)

                ' Filters on the current flag first; the B02 flag is checked only for Deleted or
                ' NotRegistered slots.
                Select Case oMFPAbbr.EditFlag
                    Case _
                      Common.CEnumDefine.EEditFlag.Deleted, _
                      Common.CEnumDefine.EEditFlag.NotRegistered

                    Case Else
                        Continue For
                End Select

                ' Queued only when the B02 key slot was Registered.
                If oMFPB02Abbr.EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    oRetVal.Add(oMFPAbbr.Copy)
                End If
            Next

            Return oRetVal

        End Function

        ''' <summary>
        ''' Keeps only entries whose flag is exactly Registered; Modified and Appended entries are
        ''' left out even though they hold data, and an empty input gives an empty result.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As Address.CAbbrCollection) As Address.CAbbrCollection
            Dim oReturn As New Address.CAbbrCollection
            Dim i As Integer

            For i = 0 To _AbbrCollection.Count - 1
                Select Case _AbbrCollection.Item(i).EditFlag
                    Case Common.CEnumDefine.EEditFlag.Registered
                        oReturn.Add(_AbbrCollection.Item(i).Copy)
                End Select
            Next

            Return oReturn
        End Function

        ''' <summary>
        ''' Group overload that keeps only entries whose flag is Registered.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As Address.CGroupAbbrCollection) As Address.CGroupAbbrCollection
            Dim oReturn As New Address.CGroupAbbrCollection
            Dim i As Integer

            For i = 0 To _GroupAbbrCollection.Count - 1
                Select Case _GroupAbbrCollection.Item(i).EditFlag
                    Case Common.CEnumDefine.EEditFlag.Registered
                        oReturn.Add(_GroupAbbrCollection.Item(i).Copy)
                End Select
            Next

            Return oReturn
        End Function

        ''' <summary>
        ''' Program key overload that keeps only entries whose flag is Registered.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As Address.CProgramKeyCollection) As Address.CProgramKeyCollection
            Dim oReturn As New Address.CProgramKeyCollection
            Dim i As Integer

            For i = 0 To _ProgramKeyCollection.Count - 1
                Select Case _ProgramKeyCollection.Item(i).EditFlag
                    Case Common.CEnumDefine.EEditFlag.Registered
                        oReturn.Add(_ProgramKeyCollection.Item(i).Copy)
                End Select
            Next

            Return oReturn
        End Function

        ''' <summary>
        ''' Public User BoxのBOX名で、Addressのユーザボックス情報を書き換える
        ''' </summary>
        ''' <param name="oAbbrCollection">アドレス帳データ</param>
        ''' <param name="oUserBoxList">ユーザボックス一覧</param>
        ''' <remarks>アドレス帳をファイルから復旧する際、ユーザボックスとの連携をとる。</remarks>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As Address.CAbbrCollection, _
                                           ByVal oUserBoxList As Box.CUserBoxList)
            Dim tmpBoxID As String 'Linkデータ

            ' Any null or empty argument returns with the collection unchanged.
            If oAbbrCollection Is Nothing Then Return
            If oAbbrCollection.Count = 0 Then Return
            If oUserBoxList Is Nothing Then Return
            If oUserBoxList.Count = 0 Then Return

            ' 高速化の為Hashtable
            Dim tmpTable As New Hashtable
            ' Builds a BoxID-to-name lookup so that each entry needs one table probe instead of a
            ' scan of the box list; if two boxes share a BoxID, the later one's name wins.
            For i As Integer = 0 To oUserBoxList.Count - 1
                tmpTable(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next i

            For i As Integer = 0 To oAbbrCollection.Count - 1
                tmpBoxID = oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID

                If Not (tmpBoxID Is Nothing) Then
                    ' Only numeric IDs are looked up. Hashtable uses key equality, so a match
                    ' needs the stored box key to equal this string BoxID.
                    If IsNumeric(tmpBoxID) AndAlso tmpTable.Contains(tmpBoxID) Then
                        ' Writes into the caller's entries directly; entries with no matching box
                        ' keep their existing Name.
                        oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(tmpTable(tmpBoxID))
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Public User BoxのBOX名で、1Touchのユーザボックス情報を書き換える
        ''' </summary>
        ''' <param name="oProgramKeyCollection">1Touchデータ</param>
        ''' <param name="oUserBoxList">ユーザボックス一覧</param>
        ''' <remarks>1Touchをファイルから復旧する際、ユーザボックスとの連携をとる。</remarks>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As Address.CProgramKeyCollection, _
                                           ByVal oUserBoxList As Box.CUserBoxList)
            ' Same rewrite as the address book overload, applied to one-touch keys.
            Dim tmpBoxID As String 'Linkデータ

            If oProgramKeyCollection Is Nothing Then Return
            If oProgramKeyCollection.Count = 0 Then Return
            If oUserBoxList Is Nothing Then Return
            If oUserBoxList.Count = 0 Then Return

            ' 高速化の為Hashtable
            Dim tmpTable As New Hashtable
            ' Later boxes with a duplicate BoxID replace earlier names in the lookup.
            For i As Integer = 0 To oUserBoxList.Count - 1
                tmpTable(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next i

            For i As Integer = 0 To oProgramKeyCollection.Count - 1
                tmpBoxID = oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID

                If Not (tmpBoxID Is Nothing) Then
                    ' A missing, non-numeric or unmatched BoxID leaves that key's box name as it
                    ' was.
                    If IsNumeric(tmpBoxID) AndAlso tmpTable.Contains(tmpBoxID) Then
                        oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(tmpTable(tmpBoxID))
                    End If
                End If
            Next
        End Sub
    End Class
End Namespace
