' Builds the address-book change sets for the device by comparing the backup device data
' (DeviceDataB02) with the edited data (DeviceData), entry by entry, for abbreviations, group
' abbreviations and program keys. Each register or delete builder walks both collections by the
' same index, so they must hold the same slots in the same order. When the counts differ, these
' builders return Nothing rather than an empty list. Further helpers find Box-mode entries without
' a BoxID, build the boxes to create for them along with a Hashtable from new box index to entry
' number, and copy box names back onto entries by BoxID.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613

Namespace SdkLibV613.Converter
  Public Class CAddressDataUtility
    ''' <summary>
    ''' Deviceから、新規追加したAbbrリストを作成する
    ''' </summary>
    ''' <param name="device">処理対象</param>
    ''' <returns>新規追加したAbbrリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistAbbrList(ByVal device As CDevice) As CAbbrCollection

      ' Index idx in the backup collection is taken to be the same slot as index idx in the edited
      ' collection; nothing here matches entries by AbbrNo.
      Dim obeforeAbbrColl As CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
      Dim newAbbrColl As CAbbrCollection = device.DeviceData.Address.AbbrCollection
      Dim retColl As New CAbbrCollection()
      Dim curAbbr As CAbbr
      Dim beforeAbbr As CAbbr

      ' Out-of-step lists give Nothing, not an empty collection, so callers must test for Nothing
      ' before reading Count.
      If obeforeAbbrColl.Count <> newAbbrColl.Count Then
        Return Nothing
      End If

      For idx As Integer = 0 To obeforeAbbrColl.Count - 1
        beforeAbbr = obeforeAbbrColl.Item(idx)
        curAbbr = newAbbrColl.Item(idx)

        ' Example: a slot that was NotRegistered in the backup and is Registered now is returned
        ' as new. Registered both times is skipped. Appended or Modified is returned whatever its
        ' earlier flag. Deleted matches no case and is skipped.
        Select Case curAbbr.EditFlag
          Case CEnumDefine.EEditFlag.NotRegistered
            Continue For

          Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
            ' 追加はそのまま追加する
            retColl.Add(curAbbr.Copy)

          ' A Registered slot counts as new only when the backup had nothing there; otherwise it
          ' is unchanged and left out.
          Case CEnumDefine.EEditFlag.Registered
            ' 新規追加の場合は追加する
            If beforeAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
              retColl.Add(curAbbr.Copy)
            End If
        End Select
      Next

      Return retColl
    End Function
    ''' <summary>
    ''' Dataから、BOXの新規作成が必要な要素があるかを確認する
    ''' </summary>
    ''' <param name="list">処理対象</param>
    ''' <returns>BOXの新規作成が必要な要素がある場合True</returns>
    ''' <remarks></remarks>
    Public Shared Function CheckPublicBoxListForDeviceLock(ByVal list As CAbbrCollection) As Boolean
      ' Nothing and an empty list both give False, so the loop never runs on Nothing.
      If list Is Nothing OrElse list.Count = 0 Then
        Return False
      End If
      Dim curAbbr As CAbbr
      For i As Integer = 0 To list.Count - 1
        curAbbr = list.Item(i)
        Select Case curAbbr.EditFlag
          Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
            ' SendMode must be set on every Appended or Modified entry, since Equals is called on
            ' it directly. The match is the exact, case-sensitive text "Box".
            If curAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
              If (curAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                  curAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then
                ' The method returns on the first edited Box entry without a BoxID. Registered
                ' entries are never examined, so only edited entries can require a new box.
                Return True
              End If
            End If
        End Select
      Next
      Return False
    End Function
    ''' <summary>
    ''' Dataから、BOXの新規作成が必要な要素があるかを確認する
    ''' </summary>
    ''' <param name="list">処理対象</param>
    ''' <returns>BOXの新規作成が必要な要素がある場合True</returns>
    ''' <remarks></remarks>
    Public Shared Function CheckPublicBoxListForDeviceLock(ByVal list As CProgramKeyCollection) As Boolean
      ' This is the same test as the CAbbrCollection overload, applied to program keys. Nothing or
      ' empty input gives False.
      If list Is Nothing OrElse list.Count = 0 Then
        Return False
      End If
      Dim curKey As CProgramKey
      For i As Integer = 0 To list.Count - 1
        curKey = list.Item(i)
        Select Case curKey.EditFlag
          Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
            ' Only Appended or Modified program keys in Box mode with no BoxID make the result
            ' True.
            If curKey.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
              If (curKey.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                  curKey.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then
                Return True
              End If
            End If
        End Select
      Next
      Return False
    End Function
    ''' <summary>
    ''' Dataから、設定のあるBOX情報を取得する
    ''' </summary>
    ''' <param name="list">処理対象</param>
    ''' <param name="linkList">処理結果集計用</param>
    ''' <returns>新規追加したBOX情報リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCreatePublicBoxList(ByVal list As CAbbrCollection, ByVal linkList As Hashtable) As CUserBoxList
      ' Unlike the register and delete builders, this returns an empty list, not Nothing, when
      ' there is no input.
      Dim oNewBoxList As CUserBoxList = New CUserBoxList()
      If list Is Nothing OrElse list.Count = 0 Then
        Return oNewBoxList
      End If

      Dim curAbbr As CAbbr
      Dim newBoxInfo As CBoxInfo
      Dim newIndex As Integer
      For i As Integer = 0 To list.Count - 1
        curAbbr = list.Item(i)
        Select Case curAbbr.EditFlag
          Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
            If curAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
              If _
                (curAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                 curAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then
                ' Only the name and the conversion flag are taken from the entry; BoxID stays
                ' unset because the entry has none yet.
                newBoxInfo = New CBoxInfo
                newBoxInfo.ComInf.BoxName = curAbbr.SendConfiguration.AddressInfo.BoxMode.Name
                newBoxInfo.IsGenFormatAutoCnv = curAbbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                ' The value returned by Add is used as the key in linkList, with the entry's
                ' AbbrNo as the value. The caller can then tell which abbreviation each new box
                ' was made for. linkList must not be Nothing.
                newIndex = oNewBoxList.Add(newBoxInfo)
                ' Indexer assignment overwrites an existing key, so a Hashtable reused across
                ' calls keeps only the latest AbbrNo for each key.
                linkList(newIndex) = curAbbr.AbbrNo
              End If
            End If
        End Select
      Next
      Return oNewBoxList
    End Function
    ''' <summary>
    ''' Dataから、設定のあるBOX情報を取得する
    ''' </summary>
    ''' <param name="list">処理対象</param>
    ''' <param name="linkList">処理結果集計用</param>
    ''' <returns>新規追加したBOX情報リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCreatePublicBoxList(ByVal list As CProgramKeyCollection, ByVal linkList As Hashtable) As CUserBoxList
      ' This is the program-key version of the box builder above. linkList receives KeyNo instead
      ' of AbbrNo.
      Dim oNewBoxList As CUserBoxList = New CUserBoxList()
      If list Is Nothing OrElse list.Count = 0 Then
        Return oNewBoxList
      End If

      Dim curKey As CProgramKey
      Dim newBoxInfo As CBoxInfo
      Dim newIndex As Integer
      For i As Integer = 0 To list.Count - 1
        curKey = list.Item(i)
        Select Case curKey.EditFlag
          Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
            If curKey.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
              If (curKey.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                  curKey.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then
                newBoxInfo = New CBoxInfo
                newBoxInfo.ComInf.BoxName = curKey.SendConfiguration.AddressInfo.BoxMode.Name
                newBoxInfo.IsGenFormatAutoCnv = curKey.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                newIndex = oNewBoxList.Add(newBoxInfo)
                ' Indexer assignment replaces any earlier value stored under the same key.
                linkList(newIndex) = curKey.KeyNo
              End If
            End If
        End Select
      Next
      Return oNewBoxList
    End Function

    ''' <summary>
    ''' Deviceから、新規追加したGroupAbbrリストを作成する
    ''' </summary>
    ''' <param name="device">処理対象</param>
    ''' <returns>新規追加したGroupAbbrリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistGroupAbbrList(ByVal device As CDevice) As CGroupAbbrCollection
      ' This applies the same before-and-after slot comparison as CreateRegistAbbrList to group
      ' abbreviations. Out-of-step counts give Nothing.
      Dim obeforeGroupAbbrColl As CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
      Dim newGroupAbbrColl As CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
      Dim retColl As New CGroupAbbrCollection()
      Dim curGroupAbbr As CGroupAbbr
      Dim beforeGroupAbbr As CGroupAbbr

      If obeforeGroupAbbrColl.Count <> newGroupAbbrColl.Count Then
        Return Nothing
      End If

      For idx As Integer = 0 To obeforeGroupAbbrColl.Count - 1
        beforeGroupAbbr = obeforeGroupAbbrColl.Item(idx)
        curGroupAbbr = newGroupAbbrColl.Item(idx)

        Select Case curGroupAbbr.EditFlag
          Case CEnumDefine.EEditFlag.NotRegistered
            Continue For

          Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
            ' 追加はそのまま追加する
            retColl.Add(curGroupAbbr.Copy)

          ' Registered now and NotRegistered in the backup marks a group filled since the backup;
          ' Registered both times is skipped.
          Case CEnumDefine.EEditFlag.Registered
            ' Groupの新規追加の場合は追加する
            If beforeGroupAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
              retColl.Add(curGroupAbbr.Copy)
            End If
        End Select
      Next

      Return retColl
    End Function
    ''' <summary>
    ''' Deviceから、新規追加したProgramKeyリストを作成する
    ''' </summary>
    ''' <param name="device">処理対象</param>
    ''' <returns>新規追加したProgramKeyリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistProgramKeyList(ByVal device As CDevice) As CProgramKeyCollection
      ' This applies the same slot comparison to program keys, with the same Nothing result when
      ' the counts differ.
      Dim obeforeProgramKeyColl As CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
      Dim newProgramKeyColl As CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
      Dim retColl As New CProgramKeyCollection()
      Dim curProgramKey As CProgramKey
      Dim beforeProgramKey As CProgramKey

      If obeforeProgramKeyColl.Count <> newProgramKeyColl.Count Then
        Return Nothing
      End If

      For idx As Integer = 0 To obeforeProgramKeyColl.Count - 1
        beforeProgramKey = obeforeProgramKeyColl.Item(idx)
        curProgramKey = newProgramKeyColl.Item(idx)

        Select Case curProgramKey.EditFlag
          Case CEnumDefine.EEditFlag.NotRegistered
            Continue For

          Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
            ' 追加はそのまま追加する
            retColl.Add(curProgramKey.Copy)

          Case CEnumDefine.EEditFlag.Registered
            ' 新規追加の場合は追加する
            If beforeProgramKey.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
              retColl.Add(curProgramKey.Copy)
            End If
        End Select
      Next

      Return retColl
    End Function

    ''' <summary>
    ''' Deviceから、削除したAbbrリストを作成する
    ''' </summary>
    ''' <param name="device">処理対象</param>
    ''' <returns>削除したAbbrリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDeleteAbbrList(ByVal device As CDevice) As CAbbrCollection
      ' Returns the slots that were Registered in the backup and are now Deleted or NotRegistered.
      ' Example: Registered then Deleted is returned. Appended then Deleted is skipped because
      ' nothing was stored on the device. Registered then Modified falls to Case Else.
      Dim obeforeAbbrColl As CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
      Dim newAbbrColl As CAbbrCollection = device.DeviceData.Address.AbbrCollection
      Dim retColl As New CAbbrCollection()
      Dim curAbbr As CAbbr
      Dim beforeAbbr As CAbbr

      If obeforeAbbrColl.Count <> newAbbrColl.Count Then
        Return Nothing
      End If

      For idx As Integer = 0 To obeforeAbbrColl.Count - 1
        beforeAbbr = obeforeAbbrColl.Item(idx)
        curAbbr = newAbbrColl.Item(idx)

        Select Case curAbbr.EditFlag
          ' NotRegistered is treated like Deleted, so a slot emptied by clearing its entry is also
          ' removed from the device.
          Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
            ' 削除の場合は既存データある？
            If beforeAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
              ' 既存データあり
              retColl.Add(curAbbr.Copy)
            End If
          Case Else
            Continue For
        End Select
      Next

      Return retColl
    End Function

    ''' <summary>
    ''' Deviceから、削除したGroupAbbrリストを作成する
    ''' </summary>
    ''' <param name="device">処理対象</param>
    ''' <returns>削除したGroupAbbrリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDeleteGroupAbbrList(ByVal device As CDevice) As CGroupAbbrCollection
      ' This is the group-abbreviation version of CreateDeleteAbbrList, with the same index
      ' pairing and the same Nothing on mismatched counts.
      Dim obeforeGroupAbbrColl As CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
      Dim newGroupAbbrColl As CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
      Dim retColl As New CGroupAbbrCollection()
      Dim curGroupAbbr As CGroupAbbr
      Dim beforeGroupAbbr As CGroupAbbr

      If obeforeGroupAbbrColl.Count <> newGroupAbbrColl.Count Then
        Return Nothing
      End If

      For idx As Integer = 0 To obeforeGroupAbbrColl.Count - 1
        beforeGroupAbbr = obeforeGroupAbbrColl.Item(idx)
        curGroupAbbr = newGroupAbbrColl.Item(idx)

        Select Case curGroupAbbr.EditFlag
          Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
            ' 削除の場合は既存データある？
            If beforeGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
              ' 既存データあり
              retColl.Add(curGroupAbbr.Copy)
            End If
          Case Else
            Continue For
        End Select
      Next

      Return retColl
    End Function
    ''' <summary>
    ''' Deviceから、削除したProgramKeyリストを作成する
    ''' </summary>
    ''' <param name="device">処理対象</param>
    ''' <returns>削除したProgramKeyリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDeleteProgramKeyList(ByVal device As CDevice) As CProgramKeyCollection
      ' This is the program-key version of CreateDeleteAbbrList; only slots that were Registered
      ' in the backup are returned.
      Dim obeforeProgramKeyColl As CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
      Dim newProgramKeyColl As CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
      Dim retColl As New CProgramKeyCollection()
      Dim curProgramKey As CProgramKey
      Dim beforeProgramKey As CProgramKey

      If obeforeProgramKeyColl.Count <> newProgramKeyColl.Count Then
        Return Nothing
      End If

      For idx As Integer = 0 To obeforeProgramKeyColl.Count - 1
        beforeProgramKey = obeforeProgramKeyColl.Item(idx)
        curProgramKey = newProgramKeyColl.Item(idx)

        Select Case curProgramKey.EditFlag
          Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
            ' 削除の場合は既存データある？
            If beforeProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered Then
              ' 既存データあり
              retColl.Add(curProgramKey.Copy)
            End If
          Case Else
            Continue For
        End Select
      Next

      Return retColl
    End Function

    ''' <summary>
    ''' AbbrCollectionから現在の登録データが収まったコレクションを返す。
    ''' </summary>
    ''' <param name="_AbbrCollection">変換後のAbbrCollection</param>
    ''' <returns>現在登録されているデータが収まったAbbrCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function GetRegisteredData(ByVal _AbbrCollection As CAbbrCollection) As CAbbrCollection
      ' Nothing in gives Nothing out. Otherwise the result is a new collection of copies of only
      ' the Registered entries, so Appended, Modified, Deleted and NotRegistered entries are all
      ' left out.
      If _AbbrCollection Is Nothing Then
        Return Nothing
      End If
      Dim abbrCollection As New CAbbrCollection

      For i As Integer = 0 To _AbbrCollection.Count - 1
        If _AbbrCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
          abbrCollection.Add(_AbbrCollection.Item(i).Copy)
        End If
      Next

      Return abbrCollection
    End Function

    ''' <summary>
    ''' GroupAbbrCollectionから現在の登録データが収まったコレクションを返す。
    ''' </summary>
    ''' <param name="_GroupAbbrCollection">変換後のGroupAbbrCollection</param>
    ''' <returns>現在登録されているデータが収まったGroupAbbrCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As CGroupAbbrCollection) As CGroupAbbrCollection
      ' This gives the same Registered-only filter for group abbreviations; entries are read
      ' through the default indexer.
      If _GroupAbbrCollection Is Nothing Then
        Return Nothing
      End If
      Dim groupAbbrCollection As New CGroupAbbrCollection

      For i As Integer = 0 To _GroupAbbrCollection.Count - 1
        If _GroupAbbrCollection(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
          groupAbbrCollection.Add(_GroupAbbrCollection(i).Copy)
        End If
      Next

      Return groupAbbrCollection
    End Function
    ''' <summary>
    ''' ProgramKeyCollectionから現在の登録データが収まったコレクションを返す。
    ''' </summary>
    ''' <param name="_ProgramKeyCollection">変換後の_ProgramKeyCollection</param>
    ''' <returns>現在登録されているデータが収まったProgramKeyCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As CProgramKeyCollection) As CProgramKeyCollection
      ' This gives the same Registered-only filter for program keys; an empty input gives an empty
      ' collection.
      If _ProgramKeyCollection Is Nothing Then
        Return Nothing
      End If
      Dim obProgramKeyCollection As New CProgramKeyCollection

      For i As Integer = 0 To _ProgramKeyCollection.Count - 1
        If _ProgramKeyCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
          obProgramKeyCollection.Add(_ProgramKeyCollection.Item(i).Copy)
        End If
      Next

      Return obProgramKeyCollection
    End Function
    ''' <summary>
    ''' BOXリストのBOX名で、BOXを設定したAbbrコレクションの要素を更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As CAbbrCollection, ByVal oUserBoxList As CUserBoxList)
      ' With no entries or no boxes there is nothing to rename, so the method returns without
      ' touching anything.
      If oAbbrCollection Is Nothing OrElse oAbbrCollection.Count = 0 Then
        Return
      End If
      If oUserBoxList Is Nothing OrElse oUserBoxList.Count = 0 Then
        Return
      End If
      ' This builds a BoxID-to-name table. Hashtable.Add throws ArgumentException if two boxes
      ' share a BoxID and cannot take a Nothing key, so every box in the list needs a distinct
      ' BoxID.
      Dim hash As New Hashtable()
      For index As Integer = 0 To oUserBoxList.Count - 1
        hash.Add(oUserBoxList(index).BoxID, oUserBoxList(index).ComInf.BoxName)
      Next
      Dim userBoxId As String
      For index As Integer = 0 To oAbbrCollection.Count - 1
        userBoxId = oAbbrCollection(index).SendConfiguration.AddressInfo.BoxMode.BoxID
        ' Only entries whose BoxID is numeric and equal to a key in the table are updated; every
        ' other entry keeps its current Name.
        If Not userBoxId Is Nothing AndAlso IsNumeric(userBoxId) AndAlso hash.Contains(userBoxId) Then
          ' Convert.ToString turns a Nothing box name into an empty string.
          oAbbrCollection(index).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(hash.Item(userBoxId))
        End If
      Next
    End Sub
    ''' <summary>
    ''' BOXリストのBOX名で、BOXを設定したProgramKeyコレクションの要素を更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As CProgramKeyCollection, ByVal oUserBoxList As CUserBoxList)
      ' This is the program-key overload; it returns early on empty input in the same way.
      If oProgramKeyCollection Is Nothing OrElse oProgramKeyCollection.Count = 0 Then
        Return
      End If
      If oUserBoxList Is Nothing OrElse oUserBoxList.Count = 0 Then
        Return
      End If
      Dim hash As New Hashtable()
      For index As Integer = 0 To oUserBoxList.Count - 1
        ' Every box needs a distinct, non-Nothing BoxID for Hashtable.Add to succeed.
        hash.Add(oUserBoxList(index).BoxID, oUserBoxList(index).ComInf.BoxName)
      Next
      Dim userBoxId As String
      For index As Integer = 0 To oProgramKeyCollection.Count - 1
        userBoxId = oProgramKeyCollection.Item(index).SendConfiguration.AddressInfo.BoxMode.BoxID
        ' A BoxID that is Nothing, non-numeric or absent from the box list leaves the key's Name
        ' unchanged.
        If Not userBoxId Is Nothing AndAlso IsNumeric(userBoxId) AndAlso hash.Contains(userBoxId) Then
          oProgramKeyCollection.Item(index).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(hash.Item(userBoxId))
        End If
      Next
    End Sub
  End Class
End Namespace
