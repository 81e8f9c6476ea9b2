' Builds the register and delete lists for abbreviated addresses, group addresses and program
' keys. Each entry of the before state in DeviceDataB02 is paired with the entry at the same index
' in the edited DeviceData, and the two edit flags decide where it goes. The list-building
' functions add Copy() results, so the compared collections are not changed.
' CreateCreatePublicBoxList prepares new shared boxes for Box-mode destinations that have no BoxID
' yet and records in a hashtable which address each box belongs to. UpdateBoxNameForAddress then
' writes box names from a user box list onto destinations, matching them by BoxID.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box

Namespace SdkLibV41.Converter

  ''' <summary>
  ''' All members are Shared and keep no state between calls; each one works only on its arguments
  ''' or on the device passed in.
  ''' </summary>
  Public Class CAddressDataUtility

    ''' <summary>
    ''' CreateRegistAbbrList
    ''' </summary>
    ''' <param name="device">CDevice</param>
    ''' <returns>CAbbrCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistAbbrList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.Address.CAbbrCollection

      Dim wbeforeAbbrList As DataObjectV41.Device.Address.CAbbrCollection
      Dim bafterAbbrList As DataObjectV41.Device.Address.CAbbrCollection
      Dim wregistAbbrList As DataObjectV41.Device.Address.CAbbrCollection
      Dim bcurrentAbbr As DataObjectV41.Device.Address.CAbbr
      Dim wcurrentAbbr As DataObjectV41.Device.Address.CAbbr

      ' DeviceDataB02 is read as the state before editing and DeviceData as the state after.
      ' Entries are paired only by position, not by AbbrNo, so both collections must list the same
      ' addresses in the same order.
      wbeforeAbbrList = device.DeviceDataB02.Address.AbbrCollection
      bafterAbbrList = device.DeviceData.Address.AbbrCollection

      'チェック処理
      wregistAbbrList = New DataObjectV41.Device.Address.CAbbrCollection()

      '前と後でアドレス数が異なる場合追加処理を行わない。
      If wbeforeAbbrList.Count <> bafterAbbrList.Count Then

        ' Returning Nothing is different from returning an empty list. Nothing means the two sides
        ' could not be paired, while an empty list means nothing needs registering, so callers
        ' must check for Nothing.
        Return Nothing

      End If

      ' One pass over the pairs. Each pair either adds the edited entry once or is skipped, so the
      ' result never holds the same entry twice.
      For k As Integer = 0 To wbeforeAbbrList.Count - 1

        wcurrentAbbr = wbeforeAbbrList.Item(k)
        bcurrentAbbr = bafterAbbrList.Item(k)

        ' The flag of the edited entry picks the case. Modified and Appended are registered at
        ' once, Registered needs the check below, and NotRegistered and every other flag, Deleted
        ' included, are skipped.
        Select Case bcurrentAbbr.EditFlag
          Case CEnumDefine.EEditFlag.NotRegistered
            '削除時も削除データの一覧はB02処理時来ないので、でスキップ
            Continue For
          Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
            wregistAbbrList.Add(bcurrentAbbr.Copy())
            Continue For
          ' Registered leaves the Select with an empty case and falls through to the comparison
          ' with the before entry. Case Else catches all remaining flags and skips them.
          Case CEnumDefine.EEditFlag.Registered
          Case Else
            Continue For
        End Select

        ' A Registered entry is sent only when the same position was NotRegistered before.
        ' Example: before NotRegistered and after Registered gives one added entry, while
        ' Registered on both sides is treated as unchanged and skipped.
        If wcurrentAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
          wregistAbbrList.Add(bcurrentAbbr.Copy())
        End If

      Next k

      ' The result holds edited-side copies in index order, with their after flags unchanged.
      Return wregistAbbrList

    End Function

    'MeapMigration2022で追加------------------------------------>
    ''' <summary>
    ''' 共有ボックス作成用のボックスリストを作成
    ''' </summary>
    ''' <param name="list">アドレス帳リスト</param>
    ''' <param name="linkList">ボックスとアドレス帳の対応を格納するハッシュテーブル</param>
    ''' <returns>作成する共有ボックスのリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV41.Device.Address.CAbbrCollection, ByVal linkList As Hashtable) As DataObjectV41.Device.Box.CUserBoxList


      Dim wAbbr As DataObjectV41.Device.Address.CAbbr
      Dim refBoxList As CUserBoxList = New CUserBoxList()
      Dim refBox As CBoxInfo

      ' A Nothing or empty list gives an empty box list, never Nothing, and linkList gets no
      ' entries.
      If list Is Nothing OrElse list.Count = 0 Then
        Return refBoxList
      End If

      For i As Integer = 0 To list.Count - 1
        wAbbr = list.Item(i)

        ' Only Modified and Appended addresses can need a new shared box. Registered,
        ' NotRegistered and Deleted addresses are skipped before SendMode is read.
        Select Case wAbbr.EditFlag
          Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
          Case Else
            Continue For
        End Select

        '送信種別が共有ボックスの場合
        If wAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then

          '編集時はリストに含まれないから・・・の判断を追加!
          If wAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse wAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then

            ' A Box-mode destination whose BoxID is Nothing or "" has no box on the device yet. It
            ' gets a new CBoxInfo that carries only the destination's box name, and destinations
            ' that already name a BoxID are left alone.
            refBox = New CBoxInfo()
            refBox.ComInf.BoxName = wAbbr.SendConfiguration.AddressInfo.BoxMode.Name
            ' The key returned by refBoxList.Add links the new box back to its address. linkList
            ' maps that key to AbbrNo, and a key already in the hashtable is overwritten.
            Dim wNewKey As Integer = refBoxList.Add(refBox)
            linkList(wNewKey) = wAbbr.AbbrNo

          End If

        End If
      Next

      ' The boxes appear in the order of the qualifying addresses, so their keys follow the order
      ' of the input list.
      Return refBoxList

    End Function

    ''' <summary>
    ''' 共有ボックス作成用のボックスリストを作成
    ''' </summary>
    ''' <param name="list">プログラムキーリスト</param>
    ''' <param name="linkList">ボックスとプログラムキーの対応を格納するハッシュテーブル</param>
    ''' <returns>作成する共有ボックスのリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV41.Device.Address.CProgramKeyCollection, ByVal linkList As Hashtable) As DataObjectV41.Device.Box.CUserBoxList


      ' This overload applies the same selection as the address overload to program keys.
      Dim wAbbr As DataObjectV41.Device.Address.CProgramKey
      Dim refBoxList As CUserBoxList = New CUserBoxList()
      Dim refBox As CBoxInfo

      If list Is Nothing OrElse list.Count = 0 Then
        Return refBoxList
      End If

      For i As Integer = 0 To list.Count - 1
        wAbbr = list.Item(i)

        ' As in the address overload, only Modified and Appended program keys are candidates.
        Select Case wAbbr.EditFlag
          Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
          Case Else
            Continue For
        End Select

        '送信種別が共有ボックスの場合
        If wAbbr.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then

          '編集時はリストに含まれないから・・・の判断を追加!
          If wAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse wAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then

            refBox = New CBoxInfo()
            refBox.ComInf.BoxName = wAbbr.SendConfiguration.AddressInfo.BoxMode.Name
            Dim wNewKey As Integer = refBoxList.Add(refBox)
            ' In this overload linkList maps the new box key to the program key's KeyNo, not to an
            ' AbbrNo.
            linkList(wNewKey) = wAbbr.KeyNo

          End If

        End If
      Next

      Return refBoxList

    End Function

    'MeapMigration2022で追加------------------------------------<



    ''' <summary>
    ''' CreateRegistGroupAbbrList
    ''' </summary>
    ''' <param name="device">CDevice</param>
    ''' <returns>CGroupAbbrCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistGroupAbbrList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.Address.CGroupAbbrCollection

      Dim aCurrentGroupAbbr As DataObjectV41.Device.Address.CGroupAbbr

      Dim wbeforeAbbrList As DataObjectV41.Device.Address.CGroupAbbrCollection
      Dim bafterAbbrList As DataObjectV41.Device.Address.CGroupAbbrCollection
      Dim wregistAbbrList As DataObjectV41.Device.Address.CGroupAbbrCollection
      Dim bcurrentAbbr As DataObjectV41.Device.Address.CGroupAbbr

      ' Group addresses use the same pairing as CreateRegistAbbrList: the same index on the before
      ' and after sides, with a count mismatch returning Nothing.
      wbeforeAbbrList = device.DeviceDataB02.Address.GroupAbbrCollection
      bafterAbbrList = device.DeviceData.Address.GroupAbbrCollection

      'チェック処理
      wregistAbbrList = New DataObjectV41.Device.Address.CGroupAbbrCollection()

      '前と後でアドレス数が異なる場合追加処理を行わない。
      If wbeforeAbbrList.Count <> bafterAbbrList.Count Then
        Return Nothing
      End If

      For k As Integer = 0 To wbeforeAbbrList.Count - 1

        aCurrentGroupAbbr = wbeforeAbbrList.Item(k)
        bcurrentAbbr = bafterAbbrList.Item(k)

        ' The flag rules match the address version. Modified and Appended are always added,
        ' Registered is added only if the before entry was NotRegistered, and every other flag is
        ' skipped.
        Select Case bcurrentAbbr.EditFlag
          Case CEnumDefine.EEditFlag.NotRegistered
            '削除時も削除データの一覧はB02処理時来ないのでスキップ
            Continue For
          Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
            wregistAbbrList.Add(bcurrentAbbr.Copy())
            Continue For
          Case CEnumDefine.EEditFlag.Registered
          Case Else
            Continue For
        End Select

        ' This is a Registered group that was NotRegistered before, so it counts as new on the
        ' device.
        If aCurrentGroupAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then

          wregistAbbrList.Add(bcurrentAbbr.Copy())

        End If

      Next k

      Return wregistAbbrList

    End Function

    ''' <summary>
    ''' CreateRegistProgramKeyList
    ''' </summary>
    ''' <param name="device">CDevice</param>
    ''' <returns>CProgramKeyCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistProgramKeyList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.Address.CProgramKeyCollection

      Dim wbeforeAbbrList As DataObjectV41.Device.Address.CProgramKeyCollection
      Dim bafterAbbrList As DataObjectV41.Device.Address.CProgramKeyCollection
      Dim wregistAbbrList As DataObjectV41.Device.Address.CProgramKeyCollection
      Dim bcurrentAbbr As DataObjectV41.Device.Address.CProgramKey
      Dim wcurrentAbbr As DataObjectV41.Device.Address.CProgramKey

      ' Program keys follow the same before/after pairing and flag rules as abbreviated addresses.
      wbeforeAbbrList = device.DeviceDataB02.Address.ProgramKeyCollection
      bafterAbbrList = device.DeviceData.Address.ProgramKeyCollection

      'チェック処理
      wregistAbbrList = New DataObjectV41.Device.Address.CProgramKeyCollection()

      '前と後でアドレス数が異なる場合追加処理を行わない。
      If wbeforeAbbrList.Count <> bafterAbbrList.Count Then

        ' Nothing again marks collections of different length, which is distinct from an empty
        ' result.
        Return Nothing

      End If

      For k As Integer = 0 To wbeforeAbbrList.Count - 1

        wcurrentAbbr = wbeforeAbbrList.Item(k)
        bcurrentAbbr = bafterAbbrList.Item(k)

        Select Case bcurrentAbbr.EditFlag
          Case CEnumDefine.EEditFlag.NotRegistered
            '削除時も削除データの一覧はB02処理時来ないので、でスキップ
            Continue For
          Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
            wregistAbbrList.Add(bcurrentAbbr.Copy())
            Continue For
          Case CEnumDefine.EEditFlag.Registered
          Case Else
            Continue For
        End Select

        If wcurrentAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
          wregistAbbrList.Add(bcurrentAbbr.Copy())
        End If

      Next k

      Return wregistAbbrList

    End Function

    ''' <summary>
    ''' CreateDeleteAbbrList
    ''' </summary>
    ''' <param name="device">CDevice</param>
    ''' <returns>CAbbrCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDeleteAbbrList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.Address.CAbbrCollection

      Dim wbeforeAbbrList As DataObjectV41.Device.Address.CAbbrCollection
      Dim bafterAbbrList As DataObjectV41.Device.Address.CAbbrCollection
      Dim wdeleteAbbrList As DataObjectV41.Device.Address.CAbbrCollection
      Dim bcurrentAbbr As DataObjectV41.Device.Address.CAbbr
      Dim wcurrentAbbr As DataObjectV41.Device.Address.CAbbr

      ' The delete lists pair entries the same way as the register lists and return Nothing when
      ' the counts differ.
      wbeforeAbbrList = device.DeviceDataB02.Address.AbbrCollection
      bafterAbbrList = device.DeviceData.Address.AbbrCollection

      'チェック処理
      wdeleteAbbrList = New DataObjectV41.Device.Address.CAbbrCollection()

      '前と後でアドレス数が異なる場合追加処理を行わない。
      If wbeforeAbbrList.Count <> bafterAbbrList.Count Then

        Return Nothing

      End If

      For k As Integer = 0 To wbeforeAbbrList.Count - 1

        wcurrentAbbr = wbeforeAbbrList.Item(k)
        bcurrentAbbr = bafterAbbrList.Item(k)

        ' Only entries that are Deleted or NotRegistered after editing can be deletions.
        ' Registered, Modified and Appended entries are never deleted here.
        Select Case bcurrentAbbr.EditFlag
          Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
          Case Else
            Continue For
        End Select

        ' The entry is deleted only if the device had it Registered before. Example: before
        ' Registered and after Deleted gives one delete, while before NotRegistered and after
        ' Deleted is skipped because there is nothing on the device to remove.
        If wcurrentAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
          wdeleteAbbrList.Add(bcurrentAbbr.Copy())
        End If

      Next k

      ' The copies in the result are taken from the after side, so they carry the Deleted or
      ' NotRegistered flag.
      Return wdeleteAbbrList

    End Function

    ''' <summary>
    ''' CreateDeleteGroupAbbrList
    ''' </summary>
    ''' <param name="device">CDevice</param>
    ''' <returns>CGroupAbbrCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDeleteGroupAbbrList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.Address.CGroupAbbrCollection

      Dim wbeforeAbbrList As DataObjectV41.Device.Address.CGroupAbbrCollection
      Dim bafterAbbrList As DataObjectV41.Device.Address.CGroupAbbrCollection
      Dim wdeleteAbbrList As DataObjectV41.Device.Address.CGroupAbbrCollection
      Dim bcurrentAbbr As DataObjectV41.Device.Address.CGroupAbbr
      Dim wcurrentAbbr As DataObjectV41.Device.Address.CGroupAbbr

      ' Group addresses use the same delete rule: Deleted or NotRegistered now, and Registered
      ' before.
      wbeforeAbbrList = device.DeviceDataB02.Address.GroupAbbrCollection
      bafterAbbrList = device.DeviceData.Address.GroupAbbrCollection

      'チェック処理
      wdeleteAbbrList = New DataObjectV41.Device.Address.CGroupAbbrCollection()

      '前と後でアドレス数が異なる場合追加処理を行わない。
      If wbeforeAbbrList.Count <> bafterAbbrList.Count Then

        Return Nothing

      End If

      For k As Integer = 0 To wbeforeAbbrList.Count - 1

        wcurrentAbbr = wbeforeAbbrList.Item(k)
        bcurrentAbbr = bafterAbbrList.Item(k)

        Select Case bcurrentAbbr.EditFlag
          Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
          Case Else
            Continue For
        End Select

        If wcurrentAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
          wdeleteAbbrList.Add(bcurrentAbbr.Copy())
        End If

      Next k

      Return wdeleteAbbrList

    End Function

    ''' <summary>
    ''' CreateDeleteProgramKeyList
    ''' </summary>
    ''' <param name="device">CDevice</param>
    ''' <returns>CProgramKeyCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDeleteProgramKeyList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.Address.CProgramKeyCollection

      Dim wbeforeAbbrList As DataObjectV41.Device.Address.CProgramKeyCollection
      Dim bafterAbbrList As DataObjectV41.Device.Address.CProgramKeyCollection
      Dim wdeleteAbbrList As DataObjectV41.Device.Address.CProgramKeyCollection
      Dim bcurrentAbbr As DataObjectV41.Device.Address.CProgramKey
      Dim wcurrentAbbr As DataObjectV41.Device.Address.CProgramKey

      ' Program keys use the same delete rule as abbreviated addresses.
      wbeforeAbbrList = device.DeviceDataB02.Address.ProgramKeyCollection
      bafterAbbrList = device.DeviceData.Address.ProgramKeyCollection

      'チェック処理
      wdeleteAbbrList = New DataObjectV41.Device.Address.CProgramKeyCollection()

      '前と後でアドレス数が異なる場合追加処理を行わない。
      If wbeforeAbbrList.Count <> bafterAbbrList.Count Then

        Return Nothing

      End If

      For k As Integer = 0 To wbeforeAbbrList.Count - 1

        wcurrentAbbr = wbeforeAbbrList.Item(k)
        bcurrentAbbr = bafterAbbrList.Item(k)

        Select Case bcurrentAbbr.EditFlag
          Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
          Case Else
            Continue For
        End Select

        If wcurrentAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
          wdeleteAbbrList.Add(bcurrentAbbr.Copy())
        End If

      Next k

      Return wdeleteAbbrList

    End Function

    ''' <summary>
    ''' GetRegisteredData
    ''' </summary>
    ''' <param name="_AbbrCollection">CAbbrCollection</param>
    ''' <returns>CAbbrCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function GetRegisteredData(ByVal _AbbrCollection As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection
      ' Only entries flagged Registered are kept, each as a Copy(). Modified and Appended entries
      ' are left out even though they exist in the collection, and an empty input gives an empty
      ' collection.
      Dim tempCollection As New DataObjectV41.Device.Address.CAbbrCollection()
      For i As Integer = 0 To _AbbrCollection.Count - 1
        If _AbbrCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
          tempCollection.Add(_AbbrCollection.Item(i).Copy())
        End If
      Next i
      Return tempCollection
    End Function

    ''' <summary>
    ''' GetRegisteredData
    ''' </summary>
    ''' <param name="_GroupAbbrCollection">CGroupAbbrCollection</param>
    ''' <returns>CGroupAbbrCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As DataObjectV41.Device.Address.CGroupAbbrCollection) As DataObjectV41.Device.Address.CGroupAbbrCollection
      ' This overload applies the Registered-only filter to group addresses.
      Dim tempCollection As New DataObjectV41.Device.Address.CGroupAbbrCollection()
      For i As Integer = 0 To _GroupAbbrCollection.Count - 1
        If _GroupAbbrCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
          tempCollection.Add(_GroupAbbrCollection.Item(i).Copy())
        End If
      Next i
      Return tempCollection
    End Function

    ''' <summary>
    ''' GetRegisteredData
    ''' </summary>
    ''' <param name="_ProgramKeyCollection">CProgramKeyCollection</param>
    ''' <returns>CProgramKeyCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV41.Device.Address.CProgramKeyCollection
      ' This overload applies the Registered-only filter to program keys.
      Dim tempCollection As New DataObjectV41.Device.Address.CProgramKeyCollection()
      For i As Integer = 0 To _ProgramKeyCollection.Count - 1
        If _ProgramKeyCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
          tempCollection.Add(_ProgramKeyCollection.Item(i).Copy())
        End If
      Next i
      Return tempCollection
    End Function


    ''' <summary>
    ''' 送信先のボックス名をユーザーボックスから取得
    ''' </summary>
    ''' <param name="oAbbrCollection"></param>
    ''' <param name="oUserBoxList"></param>
    ''' <remarks></remarks>
    Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As DataObjectV41.Device.Address.CAbbrCollection, ByVal oUserBoxList As DataObjectV41.Device.Box.CUserBoxList)
      ' The method returns without changes when either collection is Nothing or empty, so an empty
      ' box list leaves every destination name as it was.
      If (oAbbrCollection Is Nothing = True) Then
        Exit Sub
      End If
      If (oAbbrCollection.Count = 0) Then
        Exit Sub
      End If

      If (oUserBoxList Is Nothing = True) Then
        Exit Sub
      End If
      If (oUserBoxList.Count = 0) Then
        Exit Sub
      End If

      ' Builds a lookup from BoxID to box name. If two user boxes share a BoxID, the later one's
      ' name is kept.
      Dim oUserBoxHash As New Hashtable()
      For i As Integer = 0 To oUserBoxList.Count - 1
        oUserBoxHash(oUserBoxList.Item(i).BoxID) = oUserBoxList.Item(i).ComInf.BoxName
      Next
      Dim sID As String
      For i As Integer = 0 To oAbbrCollection.Count - 1
        sID = oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
        ' A destination is renamed only when its BoxID is set, numeric, and found among the user
        ' boxes. Example: BoxID "12" with a user box 12 takes that box's name, while BoxID "", a
        ' non-numeric ID or an unknown ID keeps its current Name.
        If (sID Is Nothing = False AndAlso IsNumeric(sID) = True AndAlso oUserBoxHash.Contains(sID) = True) Then
          oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oUserBoxHash(sID))
        End If
      Next

    End Sub


    ''' <summary>
    ''' 送信先のボックス名をユーザーボックスから取得
    ''' </summary>
    ''' <param name="oProgramKeyCollection"></param>
    ''' <param name="oUserBoxList"></param>
    ''' <remarks></remarks>
    Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As DataObjectV41.Device.Address.CProgramKeyCollection, ByVal oUserBoxList As DataObjectV41.Device.Box.CUserBoxList)
      ' This overload handles program keys with the same checks as the address overload and
      ' returns early on Nothing or empty input.
      If (oProgramKeyCollection Is Nothing = True) Then
        Exit Sub
      End If
      If (oProgramKeyCollection.Count = 0) Then
        Exit Sub
      End If

      If (oUserBoxList Is Nothing = True) Then
        Exit Sub
      End If
      If (oUserBoxList.Count = 0) Then
        Exit Sub
      End If

      ' Same BoxID-to-name lookup as in the address overload; a later duplicate BoxID replaces an
      ' earlier one.
      Dim oUserBoxHash As New Hashtable()
      For i As Integer = 0 To oUserBoxList.Count - 1
        oUserBoxHash(oUserBoxList.Item(i).BoxID) = oUserBoxList.Item(i).ComInf.BoxName
      Next
      Dim sID As String
      For i As Integer = 0 To oProgramKeyCollection.Count - 1
        sID = oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
        ' As in the address overload, only a numeric BoxID that exists in the lookup changes
        ' BoxMode.Name.
        If (sID Is Nothing = False AndAlso IsNumeric(sID) = True AndAlso oUserBoxHash.Contains(sID) = True) Then
          oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oUserBoxHash(sID))
        End If
      Next

    End Sub


  End Class

End Namespace
