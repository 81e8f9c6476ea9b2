' Keeps an ordered list of CBackupDeviceManagementInfo entries that can be loaded from and saved
' to one XML file at deviceListFilePath. Add gives each new entry a KeyIndex one higher than the
' current maximum. Lookups, updates and removals then go by that KeyIndex. ItemByKeyIndex hands
' out copies, so changes are written back through Update and kept by calling Save.
' CreateTestInstance builds the collection from the file and can drop entries whose ShowOnList is
' False.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Namespace Global.DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement
'''MFP機器リスト管理
Public Class CBackupDeviceManagementInfoCollection
    Inherits CollectionBase
    ''' <summary>
    ''' Target of Save. It is set by the path constructor or by CreateTestInstance, and the
    ''' parameterless constructor leaves it unset.
    ''' </summary>
    Protected deviceListFilePath As String
#Region "基本機能"
    Default Property Item(ByVal index As Integer) As CBackupDeviceManagementInfo
        Get
            Return DirectCast(List(index), CBackupDeviceManagementInfo)
        End Get
        Set(ByVal value As CBackupDeviceManagementInfo)
            List(index) = value
        End Set
    End Property

    'キーインデックスから探し出す
    Public ReadOnly Property ItemByKeyIndex(ByVal keyIndex As Integer) As CBackupDeviceManagementInfo
        Get
            ' Scans from the front and returns the first entry whose KeyIndex matches.
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).KeyIndex = keyIndex) Then
                    ' The caller gets the element's Copy result rather than the stored entry, so
                    ' editing it changes nothing in the list until it is passed to Update.
                    Return Me.Item(i).Copy
                End If
            Next
            ' Nothing is returned when no entry has this KeyIndex, including when the list is
            ' empty.
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' 開発途中で、device.xml が空だった場合は 一意的な ID = カウンタを自動生成する必要がある。
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CBackupDeviceManagementInfo) As Integer
        ' Starting below zero makes the first entry of an empty list get key 0. With existing keys
        ' 0, 3 and 5 the loop leaves tx at 5 and the new entry gets 6, so gaps left by removals
        ' are never reused.
        Dim tx As Integer = -1
        For i As Integer = 0 To Me.Count - 1
            If (Me.Item(i).KeyIndex > tx) Then
                tx = Me.Item(i).KeyIndex
            End If
        Next

        Dim tmp As Integer = tx + 1
        ' Any KeyIndex the caller had set on value is overwritten. Insert and the Item setter do
        ' not assign keys at all.
        value.KeyIndex = tmp

        ' The returned value is the list position, not the new KeyIndex, which is read back from
        ' value.KeyIndex.
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CBackupDeviceManagementInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CBackupDeviceManagementInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CBackupDeviceManagementInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CBackupDeviceManagementInfo) As Boolean
        Return List.Contains(value)
    End Function
    Public Function Copy() As CBackupDeviceManagementInfoCollection
        Dim target As New CBackupDeviceManagementInfoCollection
        For i As Integer = 0 To Me.Count - 1
            ' Insert at the end is used instead of Add so each copy keeps its original KeyIndex.
            ' Add would renumber the copies 0, 1, 2 and so on. deviceListFilePath is not carried
            ' into the new collection.
            target.Insert(target.Count, Me(i).Copy)
        Next
        Return target
    End Function
    ''' <summary>
    ''' Two lists are equal only when they have the same count and each position matches by the
    ''' element's Equals, so the same entries in another order compare unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBackupDeviceManagementInfoCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        Else
            If (objInfo.Count <> Me.Count) Then
                Return False
            Else
                For i As Integer = 0 To Me.Count - 1
                    If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                        Return False
                    End If
                Next
                Return True
            End If
        End If
    End Function

#End Region
    Public Sub New()

    End Sub
    Public Sub New(ByVal _path As String)
        deviceListFilePath = _path
    End Sub
    ''' <summary>
    ''' KeyIndex をキーにして、データを更新する
    ''' </summary>
    ''' <param name="_target"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Update(ByVal _target As CBackupDeviceManagementInfo) As Boolean
        ' The match is by KeyIndex alone. Only the first matching entry is replaced, with a copy
        ' of _target, so the caller's object is not shared with the list afterwards.
        For i As Integer = 0 To Me.Count - 1
            If (Me(i).KeyIndex = _target.KeyIndex) Then
                Me(i) = _target.Copy
                Return True
            End If
        Next
        ' False means no entry carries that KeyIndex. Nothing is added in that case.
        Return False
    End Function


    Public Shared Function CreateTestInstance(ByVal _filePath As String, Optional ByVal onlyManagementTarget As Boolean = False) As CBackupDeviceManagementInfoCollection
        Dim memoryInfoColl As New CBackupDeviceManagementInfoCollection
        Dim DefaultTime As New Date(0)
        Dim nowTime As Date = Date.Today
        ' LoadFromFile receives the empty collection and returns the loaded one. A Nothing result
        ' is replaced with a new empty collection, so callers always get an instance.
        memoryInfoColl = DRADEVIO.bt.psa.v2.Library.FileUtility.CXmlUtility.LoadFromFile(_filePath, memoryInfoColl)
        If (memoryInfoColl Is Nothing) Then
            memoryInfoColl = New CBackupDeviceManagementInfoCollection
        End If
        ' The path is set after loading so that a later Save writes back to the same file.
        memoryInfoColl.deviceListFilePath = _filePath
        If onlyManagementTarget Then
            ' Walking from the end means each RemoveAt only shifts entries that have already been
            ' checked. For example, with ShowOnList False at positions 1 and 2, removing 2 and
            ' then 1 skips nothing.
            For columnNo As Integer = memoryInfoColl.Count - 1 To 0 Step -1
                If memoryInfoColl.Item(columnNo).ShowOnList = False Then '選択済みかどうか
                    memoryInfoColl.RemoveAt(columnNo)
                End If
            Next
        End If
        Return memoryInfoColl
    End Function


    Public Function Save() As Boolean
        Try
            ' Any exception from the serializer, such as an unset or unwritable path, is turned
            ' into a False return instead of being thrown.
            DRADEVIO.bt.psa.v2.Library.FileUtility.CXmlUtility.Save(deviceListFilePath, Me)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' IsSelected1=true にしているデバイスをカウントする関数
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectecCount1() As Integer
        ' Counts the entries with IsSelected1 set. SelectecCount2 does the same for IsSelected2.
        ' Both return 0 for an empty list.
        Dim cnt As Integer = 0
        For i As Integer = 0 To Me.Count - 1
            If (Me(i).IsSelected1) Then
                cnt = cnt + 1
            End If
        Next

        Return cnt

    End Function

    ''' <summary>
    ''' IsSelected2=true にしているデバイスをカウントする関数
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectecCount2() As Integer
        Dim cnt As Integer = 0
        For i As Integer = 0 To Me.Count - 1
            If (Me(i).IsSelected2) Then
                cnt = cnt + 1
            End If
        Next

        Return cnt

    End Function

    Public Sub RemoveByKeyIndex(ByVal value As CBackupDeviceManagementInfo)
        ' The loop bound is fixed before the first removal. Exit For stops the loop right after
        ' RemoveAt, so it never reads past the shortened list. Only the first entry with the
        ' matching KeyIndex is removed.
        For intLoop As Integer = 0 To Me.Count - 1
            If (Me(intLoop).KeyIndex = value.KeyIndex) Then
                Me.RemoveAt(intLoop)
                Exit For
            End If
        Next
    End Sub


End Class
End Namespace
