' Builds register and delete lists for abbreviations, group abbreviations and program keys by
' pairing a CDevice's DeviceData collections with its DeviceDataB02 collections index by index.
' The DeviceData item's EditFlag picks the case, and the DeviceDataB02 item's EditFlag is then
' checked. For new or changed entries that send to "Box" but carry no BoxID, it builds a
' CUserBoxList of boxes and records in a caller's Hashtable which entry each box belongs to. Other
' helpers keep only Registered items or write box names back onto entries by BoxID.
Imports Symbol = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports Common = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common

Namespace SdkLibV65.Converter
    ''' <summary>
    ''' Has only Shared methods and no fields, so calls keep no state between them. The filtered
    ''' lists are new collections filled with what each item's Copy returns, not with the items
    ''' themselves.
    ''' </summary>
    Public Class CAddressDataUtility

#Region "Regist"
        ''' <summary>
        ''' Regist Abbr info that would be register or re-entry
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistAbbrList(ByVal device As CDevice) As CAbbrCollection
            Dim newAbbr As CAbbr
            ' Item i of DeviceDataB02 is paired only with item i of DeviceData, so both
            ' collections must hold the same entries in the same order.
            Dim newAbbrCollection As CAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            Dim modAbbrCollection As CAbbrCollection = device.DeviceData.Address.AbbrCollection
            Dim retAbbrCollection As New CAbbrCollection
            Dim newAbbrPtr As CAbbr
            ' Unequal lengths return Nothing rather than an empty collection, so callers must test
            ' for Nothing before using the result.
            If newAbbrCollection.Count <> modAbbrCollection.Count Then
                Return Nothing
            End If
            For index As Integer = 0 To newAbbrCollection.Count - 1
                newAbbrPtr = newAbbrCollection.Item(index)
                newAbbr = modAbbrCollection.Item(index)
                ' The DeviceData flag decides. Appended or Modified is always added. Registered is
                ' added only when its DeviceDataB02 twin is NotRegistered. Any other flag adds
                ' nothing. Example with (DeviceData, DeviceDataB02) pairs (Modified, Registered),
                ' (Registered, NotRegistered) and (Registered, Registered): the result holds
                ' copies of items 0 and 1.
                Select Case newAbbr.EditFlag
                    ' An empty Case leaves the Select without adding anything, which has the same
                    ' effect as the Continue For branches below.
                    Case Symbol.NotRegistered
                    Case Symbol.Appended, Symbol.Modified
                        '有効
                        retAbbrCollection.Add(newAbbr.Copy)
                    Case Symbol.Registered
                        If newAbbrPtr.EditFlag = Symbol.NotRegistered Then
                            retAbbrCollection.Add(newAbbr.Copy)
                        End If
                    Case Symbol.Deleted
                        Continue For
                    Case Else
                        Continue For
                End Select
            Next
            Return retAbbrCollection
        End Function
        ''' <summary>
        ''' Create public box name for auto create public box
        ''' </summary>
        ''' <param name="list">List of abbr add </param>
        ''' <param name="linkList">Output boxId link with abbrNo</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As CAbbrCollection, _
                                                         ByVal linkList As Hashtable) As CUserBoxList
            Dim boxInfo As CBoxInfo
            Dim boxid As Integer
            Dim newUserBoxList As New CUserBoxList
            Dim current As CAbbr
            ' A Nothing or empty list returns an empty CUserBoxList. linkList is written only when
            ' an entry qualifies, so it is not touched on this path.
            If list Is Nothing OrElse list.Count = 0 Then
                Return newUserBoxList
            End If
            For idx As Integer = 0 To list.Count - 1
                current = list.Item(idx)
                ' The empty Appended and Modified cases fall out of the Select to the box check.
                ' Every other flag, Registered included, skips the entry.
                Select Case current.EditFlag
                    Case Symbol.Appended
                    Case Symbol.Modified
                    Case Else
                        Continue For
                End Select
                ' SendMode must be set, because Equals is called on it. The comparison is ordinal
                ' and case-sensitive, so only the exact text "Box" qualifies.
                If current.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    ' Only entries with a Nothing or empty BoxID get a new box. Entries that
                    ' already carry a BoxID are left out.
                    If current.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                      current.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        ' Only the name and IsGenFormatAutoCnv are taken from BoxMode. The other
                        ' settings of the new CBoxInfo stay as its constructor leaves them.
                        boxInfo = New CBoxInfo
                        boxInfo.ComInf.BoxName = current.SendConfiguration.AddressInfo.BoxMode.Name
                        boxInfo.IsGenFormatAutoCnv = current.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        ' The Integer returned by CUserBoxList.Add becomes the Hashtable key and
                        ' AbbrNo becomes the value. The indexer overwrites an existing key instead
                        ' of throwing, so a repeated key keeps only the last AbbrNo.
                        boxid = newUserBoxList.Add(boxInfo)
                        linkList(boxid) = current.AbbrNo
                    End If
                End If
            Next
            Return newUserBoxList
        End Function
        ''' <summary>
        ''' Create public box name for auto create public box
        ''' </summary>
        ''' <param name="list">List of programkey add </param>
        ''' <param name="linkList">Output boxId link with abbrNo</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCreatePublicBoxList(ByVal list As CProgramKeyCollection, _
                                                        ByVal linkList As Hashtable) As CUserBoxList
            ' Applies the same flag, SendMode and BoxID rules as the CAbbrCollection overload, but
            ' stores KeyNo in linkList instead of AbbrNo.
            Dim boxInfo As CBoxInfo
            Dim boxid As Integer
            Dim newUserBoxList As New CUserBoxList
            Dim current As CProgramKey
            If list Is Nothing OrElse list.Count = 0 Then
                Return newUserBoxList
            End If
            For idx As Integer = 0 To list.Count - 1
                current = list.Item(idx)
                Select Case current.EditFlag
                    Case Symbol.Appended
                    Case Symbol.Modified
                    Case Else
                        Continue For
                End Select
                If current.SendConfiguration.AddressInfo.SendMode.Equals("Box") Then
                    If current.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                      current.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                        boxInfo = New CBoxInfo
                        boxInfo.ComInf.BoxName = current.SendConfiguration.AddressInfo.BoxMode.Name
                        boxInfo.IsGenFormatAutoCnv = current.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        boxid = newUserBoxList.Add(boxInfo)
                        linkList(boxid) = current.KeyNo
                    End If
                End If
            Next
            Return newUserBoxList
        End Function
        ''' <summary>
        ''' Regist GroupAbbr info that would be register or re-entry
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistGroupAbbrList(ByVal device As CDevice) As CGroupAbbrCollection
            Dim newGroupAbbr As CGroupAbbr
            ' Group abbreviations follow the same index pairing as CreateRegistAbbrList and also
            ' return Nothing when the lengths differ.
            Dim newGroupAbbrCollection As CGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            Dim modGroupAbbrCollection As CGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            Dim retGroupAbbrCollection As New CGroupAbbrCollection
            Dim newGroupAbbrPtr As CGroupAbbr
            If newGroupAbbrCollection.Count <> modGroupAbbrCollection.Count Then
                Return Nothing
            End If
            For index As Integer = 0 To newGroupAbbrCollection.Count - 1
                newGroupAbbrPtr = newGroupAbbrCollection(index)
                newGroupAbbr = modGroupAbbrCollection(index)
                ' This Select has no NotRegistered case. That flag reaches Case Else and is
                ' skipped, so the outcome matches the other two register builders.
                Select Case newGroupAbbr.EditFlag
                    Case Symbol.Appended, Symbol.Modified
                        '有効
                        retGroupAbbrCollection.Add(newGroupAbbr.Copy)
                    Case Symbol.Registered
                        If newGroupAbbrPtr.EditFlag = Symbol.NotRegistered Then
                            retGroupAbbrCollection.Add(newGroupAbbr.Copy)
                        End If
                    Case Symbol.Deleted
                        Continue For
                    Case Else
                        Continue For
                End Select
            Next
            Return retGroupAbbrCollection
        End Function

        ''' <summary>
        ''' Regist ProgramKey info that would be register or re-entry
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistProgramKeyList(ByVal device As CDevice) As CProgramKeyCollection
            Dim newProgramKey As CProgramKey
            ' Mirrors CreateRegistAbbrList for program keys, including the Nothing result when the
            ' two collections differ in length.
            Dim newProgramKeyCollection As CProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            Dim modProgramKeyCollection As CProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            Dim retProgramKeyCollection As New CProgramKeyCollection
            Dim newProgramKeyPtr As CProgramKey
            If newProgramKeyCollection.Count <> modProgramKeyCollection.Count Then
                Return Nothing
            End If
            For index As Integer = 0 To newProgramKeyCollection.Count - 1
                newProgramKeyPtr = newProgramKeyCollection.Item(index)
                newProgramKey = modProgramKeyCollection.Item(index)
                Select Case newProgramKey.EditFlag
                    Case Symbol.NotRegistered
                    Case Symbol.Appended, Symbol.Modified
                        '有効
                        retProgramKeyCollection.Add(newProgramKey.Copy)
                    Case Symbol.Registered
                        If newProgramKeyPtr.EditFlag = Symbol.NotRegistered Then
                            retProgramKeyCollection.Add(newProgramKey.Copy)
                        End If
                    Case Symbol.Deleted
                        Continue For
                    Case Else
                        Continue For
                End Select
            Next
            Return retProgramKeyCollection
        End Function

#End Region
#Region "DELETE"
        ''' <summary>
        ''' Delete abbr list
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteAbbrList(ByVal device As CDevice) As CAbbrCollection
            Dim delAbbr As CAbbr
            Dim retAbbrCollection As CAbbrCollection
            Dim newAbbrCollection As CAbbrCollection
            Dim modAbbrCollection As CAbbrCollection
            Dim newAbbrPtr As CAbbr
            newAbbrCollection = device.DeviceDataB02.Address.AbbrCollection
            modAbbrCollection = device.DeviceData.Address.AbbrCollection
            retAbbrCollection = New CAbbrCollection
            ' As in the register builders, unequal lengths return Nothing and items are paired by
            ' index.
            If newAbbrCollection.Count <> modAbbrCollection.Count Then
                Return Nothing
            End If
            For index As Integer = 0 To newAbbrCollection.Count - 1
                newAbbrPtr = newAbbrCollection.Item(index)
                delAbbr = modAbbrCollection.Item(index)
                ' Only a DeviceData flag of Deleted or NotRegistered reaches the check below.
                ' These flags never overlap the ones the register builders accept, so one index
                ' cannot appear in both a register list and a delete list.
                Select Case delAbbr.EditFlag
                    Case Symbol.Deleted
                    Case Symbol.NotRegistered
                    Case Else
                        Continue For
                End Select
                ' Deletion also needs the DeviceDataB02 twin to be Registered. Example: (Deleted,
                ' Registered) is added, while (Deleted, NotRegistered) and (NotRegistered,
                ' NotRegistered) are not.
                If newAbbrPtr.EditFlag = Symbol.Registered Then
                    retAbbrCollection.Add(delAbbr.Copy)
                End If
            Next
            Return retAbbrCollection
        End Function
        ''' <summary>
        ''' Delete GroupAbbr list
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteGroupAbbrList(ByVal device As CDevice) As CGroupAbbrCollection
            Dim delGroupAbbr As CGroupAbbr
            Dim retGroupAbbrCollection As CGroupAbbrCollection
            Dim newGroupAbbrCollection As CGroupAbbrCollection
            Dim modGroupAbbrCollection As CGroupAbbrCollection
            Dim newGroupAbbrPtr As CGroupAbbr
            newGroupAbbrCollection = device.DeviceDataB02.Address.GroupAbbrCollection
            modGroupAbbrCollection = device.DeviceData.Address.GroupAbbrCollection
            retGroupAbbrCollection = New CGroupAbbrCollection
            ' Group abbreviations follow the same pairing, flag filter and Registered check as
            ' CreateDeleteAbbrList.
            If newGroupAbbrCollection.Count <> modGroupAbbrCollection.Count Then
                Return Nothing
            End If
            For index As Integer = 0 To newGroupAbbrCollection.Count - 1
                newGroupAbbrPtr = newGroupAbbrCollection(index)
                delGroupAbbr = modGroupAbbrCollection(index)
                Select Case delGroupAbbr.EditFlag
                    Case Symbol.Deleted
                    Case Symbol.NotRegistered
                    Case Else
                        Continue For
                End Select
                If newGroupAbbrPtr.EditFlag = Symbol.Registered Then
                    retGroupAbbrCollection.Add(delGroupAbbr.Copy)
                End If
            Next
            Return retGroupAbbrCollection
        End Function

        ''' <summary>
        ''' Delete ProgramKey list
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteProgramKeyList(ByVal device As CDevice) As CProgramKeyCollection
            Dim delProgramKey As CProgramKey
            Dim retProgramKeyCollection As CProgramKeyCollection
            Dim newProgramKeyCollection As CProgramKeyCollection
            Dim modProgramKeyCollection As CProgramKeyCollection
            Dim newProgramKeyPtr As CProgramKey
            newProgramKeyCollection = device.DeviceDataB02.Address.ProgramKeyCollection
            modProgramKeyCollection = device.DeviceData.Address.ProgramKeyCollection
            retProgramKeyCollection = New CProgramKeyCollection
            ' Program keys follow the same length check, flag filter and Registered check as
            ' CreateDeleteAbbrList.
            If newProgramKeyCollection.Count <> modProgramKeyCollection.Count Then
                Return Nothing
            End If
            For index As Integer = 0 To newProgramKeyCollection.Count - 1
                newProgramKeyPtr = newProgramKeyCollection.Item(index)
                delProgramKey = modProgramKeyCollection.Item(index)
                Select Case delProgramKey.EditFlag
                    Case Symbol.Deleted
                    Case Symbol.NotRegistered
                    Case Else
                        Continue For
                End Select
                If newProgramKeyPtr.EditFlag = Symbol.Registered Then
                    retProgramKeyCollection.Add(delProgramKey.Copy)
                End If
            Next
            Return retProgramKeyCollection
        End Function
#End Region
#Region "COMMON"
        ''' <summary>
        ''' Get Registed Data
        ''' </summary>
        ''' <param name="_AbbrCollection">Regist Data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetRegisteredData(ByVal _AbbrCollection As CAbbrCollection) As CAbbrCollection
            ' Keeps only items whose own flag is Registered, with no pairing against another
            ' collection. A Nothing argument throws on Count, while an empty one gives an empty
            ' collection.
            Dim newAbbrCollection As CAbbrCollection = New CAbbrCollection
            For index As Integer = 0 To _AbbrCollection.Count - 1
                ' Common.CEnumDefine.EEditFlag is the same enum that the Symbol alias names, so
                ' this test matches the Registered checks above.
                If (_AbbrCollection.Item(index).EditFlag = Common.CEnumDefine.EEditFlag.Registered) Then
                    newAbbrCollection.Add(_AbbrCollection.Item(index).Copy())
                End If
            Next
            Return newAbbrCollection
        End Function
        ''' <summary>
        ''' GetRegisteredData
        ''' </summary>
        ''' <param name="_GroupAbbrCollection">Regist Data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As CGroupAbbrCollection) As CGroupAbbrCollection
            ' Applies the same Registered-only filter to group abbreviations.
            Dim newAbbrCollection As CGroupAbbrCollection = New CGroupAbbrCollection
            For index As Integer = 0 To _GroupAbbrCollection.Count - 1
                If (_GroupAbbrCollection.Item(index).EditFlag = Common.CEnumDefine.EEditFlag.Registered) Then
                    newAbbrCollection.Add(_GroupAbbrCollection.Item(index).Copy())
                End If
            Next
            Return newAbbrCollection
        End Function
        ''' <summary>
        ''' GetRegisteredData
        ''' </summary>
        ''' <param name="_ProgramKeyCollection">Regist Data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As CProgramKeyCollection) As CProgramKeyCollection
            ' Applies the same Registered-only filter to program keys.
            Dim newProgramKeyCollection As CProgramKeyCollection = New CProgramKeyCollection
            For index As Integer = 0 To _ProgramKeyCollection.Count - 1
                If (_ProgramKeyCollection.Item(index).EditFlag = Common.CEnumDefine.EEditFlag.Registered) Then
                    newProgramKeyCollection.Add(_ProgramKeyCollection.Item(index).Copy())
                End If
            Next
            Return newProgramKeyCollection
        End Function
#End Region

#Region "UTIL"
        ''' <summary>
        ''' Update BoxName | IOT-C0003-7656 | [F-OP《IOT TMS》]宛先登録時,宛先の使用先がボックスの場合、ボックス登録を行う
        ''' </summary>
        ''' <param name="oAbbrCollection"></param>
        ''' <param name="oUserBoxList"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As CAbbrCollection, ByVal oUserBoxList As CUserBoxList)
            ' Nothing or empty inputs return at once and leave every entry unchanged.
            If oAbbrCollection Is Nothing Then
                Return
            End If
            If oAbbrCollection.Count = 0 Then
                Return
            End If
            If oUserBoxList Is Nothing Then
                Return
            End If
            If oUserBoxList.Count = 0 Then
                Return
            End If
            ' Maps each box's BoxID to its ComInf.BoxName. A repeated BoxID keeps the last name.
            ' Hashtable rejects a Nothing key, so every box in the list must have a BoxID.
            Dim htBoxIdList As New Hashtable
            For i As Integer = 0 To oUserBoxList.Count - 1
                htBoxIdList(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next
            Dim strBoxId As String
            For i As Integer = 0 To oAbbrCollection.Count - 1
                strBoxId = oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                ' An entry is left unchanged if its BoxID is missing, non-numeric (such as "A1")
                ' or not among the boxes. Only a match rewrites BoxMode.Name.
                If strBoxId Is Nothing Then
                    Continue For
                End If
                If Not IsNumeric(strBoxId) Then
                    Continue For
                End If
                ' The lookup key is the String read from BoxMode, so it matches only a stored
                ' BoxID key that Hashtable's Equals comparison treats as equal to that string.
                If Not htBoxIdList.Contains(strBoxId) Then
                    Continue For
                End If
                ' Example: if the box list holds BoxID "12" named "Sales", an entry whose BoxID is
                ' "12" gets BoxMode.Name "Sales". Convert.ToString turns the stored Object back
                ' into a String.
                oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(htBoxIdList(strBoxId))
            Next
        End Sub
        ''' <summary>
        ''' Update BoxName | IOT-C0003-7656 | [F-OP《IOT TMS》]宛先登録時,宛先の使用先がボックスの場合、ボックス登録を行う
        ''' </summary>
        ''' <param name="oProgramKeyCollection"></param>
        ''' <param name="oUserBoxList"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As CProgramKeyCollection, ByVal oUserBoxList As CUserBoxList)
            ' The program-key overload uses the same guards, BoxID map and matching rules as the
            ' CAbbrCollection version.
            If oProgramKeyCollection Is Nothing Then
                Return
            End If
            If oProgramKeyCollection.Count = 0 Then
                Return
            End If
            If oUserBoxList Is Nothing Then
                Return
            End If
            If oUserBoxList.Count = 0 Then
                Return
            End If
            Dim htBoxIdList As New Hashtable
            For i As Integer = 0 To oUserBoxList.Count - 1
                htBoxIdList(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next
            Dim strBoxId As String
            For i As Integer = 0 To oProgramKeyCollection.Count - 1
                strBoxId = oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                If strBoxId Is Nothing Then
                    Continue For
                End If
                If Not IsNumeric(strBoxId) Then
                    Continue For
                End If
                If Not htBoxIdList.Contains(strBoxId) Then
                    Continue For
                End If
                oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(htBoxIdList(strBoxId))
            Next
        End Sub
#End Region
    End Class
End Namespace
