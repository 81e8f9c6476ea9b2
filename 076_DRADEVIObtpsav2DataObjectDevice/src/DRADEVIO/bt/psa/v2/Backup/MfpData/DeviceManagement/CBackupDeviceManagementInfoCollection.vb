' Holds the backup device management entries as a list whose elements are identified by a KeyIndex
' that Add assigns, so entries can be found, updated and removed by key rather than by position.
' CreateTestInstance loads the list from an XML file through CXmlUtility and remembers that path,
' and Save writes the whole list back to the same path. ItemByKeyIndex hands out copies, and
' Update writes an edited object back over the stored entry with the same KeyIndex. Two counters
' report how many entries have each selection flag set.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.Library.FileUtility


Namespace Global.DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement

#Region "Collection"

    Public Class CBackupDeviceManagementInfoCollection
        Inherits CollectionBase

#Region "変数・定数"

        ''' <summary>
        ''' File the list is saved to by Save; set by the path constructor or by CreateTestInstance,
        ''' and left Nothing by the parameterless constructor.
        ''' </summary>
        Protected deviceListFilePath As String

#End Region

#Region "コンストラクタ"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "標準メソッド"

        Default Public Property Item(ByVal index As Integer) As CBackupDeviceManagementInfo
            Get
                Dim obj As CBackupDeviceManagementInfo = CType(List(index), CBackupDeviceManagementInfo)
                Return obj
            End Get
            Set(ByVal value As CBackupDeviceManagementInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the Copy of the first entry whose KeyIndex matches, or Nothing if none does;
        ''' edits to the result reach the list only by passing it to Update, which matches on the
        ''' same KeyIndex.
        ''' </summary>
        Public ReadOnly Property ItemByKeyIndex(ByVal keyIndex As Integer) As CBackupDeviceManagementInfo
            Get
                For i As Integer = 0 To Count - 1
                    If Item(i).KeyIndex = keyIndex Then
                        Return Item(i).Copy
                    End If
                Next

                Return Nothing
            End Get

        End Property

        'リストに項目を追加する
        Public Function Add(ByVal value As CBackupDeviceManagementInfo) As Integer
            ' Starting at -1 makes an empty list give key 0; otherwise the new key is the largest
            ' existing KeyIndex plus one, e.g. keys 0, 3 and 1 give 4, so keys stay unique even
            ' after removals leave gaps. The passed object itself is stamped with the key.
            Dim key As Integer = -1
            For i As Integer = 0 To Count - 1
                If Item(i).KeyIndex > key Then
                    key = Item(i).KeyIndex
                End If
            Next
            key = key + 1
            value.KeyIndex = key

            Dim ret As Integer = List.Add(value)
            Return ret
        End Function

        'リストの項目を検索する
        Public Function IndexOf(ByVal value As CBackupDeviceManagementInfo) As Integer
            Dim ret As Integer = List.IndexOf(value)
            Return ret
        End Function

        ' リストに項目を挿入する
        Public Sub Insert(ByVal index As Integer, ByVal value As CBackupDeviceManagementInfo)
            ' Unlike Add, Insert keeps the element's existing KeyIndex, so an inserted entry can
            ' share a key with one already in the list.
            List.Insert(index, value)
        End Sub

        ' リストの項目を削除する
        Public Sub Remove(ByVal value As CBackupDeviceManagementInfo)
            List.Remove(value)
        End Sub

        ' リストの項目を、リストに含まれているか調べる
        Public Function Contains(ByVal value As CBackupDeviceManagementInfo) As Boolean
            Dim ret As Boolean = List.Contains(value)
            Return ret
        End Function

        Public Function Copy() As CBackupDeviceManagementInfoCollection
            Dim objCollection As CBackupDeviceManagementInfoCollection = New CBackupDeviceManagementInfoCollection()
            For i As Integer = 0 To Count - 1
                ' Insert at the end is used instead of Add so each copy keeps its original
                ' KeyIndex instead of being renumbered.
                objCollection.Insert(objCollection.Count, Item(i).Copy)
            Next

            Return objCollection
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBackupDeviceManagementInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Entries are compared position by position, so the same entries in a different order
            ' are unequal.
            If objInfo.Count <> Count Then
                Return False
            End If
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

#Region "Language(名称)を指定して生成"

        Public Sub New(ByVal _path As String)
            deviceListFilePath = _path
        End Sub

        Public Function Update(ByVal _target As CBackupDeviceManagementInfo) As Boolean
            For i As Integer = 0 To Count - 1
                ' Matches on KeyIndex, not position, and stores the target's Copy rather than the
                ' caller's instance; only the first match is replaced.
                If Item(i).KeyIndex = _target.KeyIndex Then
                    Item(i) = _target.Copy
                    Return True
                End If
            Next
            '変更対象となる要素は存在しない
            Return False
        End Function

        Public Shared Function CreateTestInstance(ByVal _filePath As String, Optional ByVal onlyManagementTarget As Boolean = False) As CBackupDeviceManagementInfoCollection

            Dim _deviceCollection As CBackupDeviceManagementInfoCollection = New CBackupDeviceManagementInfoCollection()
            Dim lastAccess As Date = New Date(0)
            Dim today As Date = Date.Today

            ' The empty collection passed in tells the loader which type to read; the result
            ' replaces it, and a Nothing result is turned into an empty list below.
            _deviceCollection = CType(CXmlUtility.LoadFromFile(_filePath, _deviceCollection), CBackupDeviceManagementInfoCollection)

            If _deviceCollection Is Nothing Then
                _deviceCollection = New CBackupDeviceManagementInfoCollection()
            End If

            _deviceCollection.deviceListFilePath = _filePath

            If onlyManagementTarget Then
                '管理対象外のデバイスを外す
                For i As Integer = _deviceCollection.Count - 1 To 0 Step -1
                    If Not _deviceCollection.Item(i).ShowOnList Then
                        _deviceCollection.RemoveAt(i)
                    End If
                Next
            End If



            Return _deviceCollection

        End Function

        ''' <summary>
        ''' Any exception while writing is swallowed and reported as False.
        ''' </summary>
        Public Function Save() As Boolean
            Try
                CXmlUtility.Save(deviceListFilePath, Me)
                Return True
            Catch ex As Exception

            End Try
            Return False
        End Function

#End Region

        ''' <summary>
        ''' Counts entries whose IsSelected1 flag is set; SelectecCount2 does the same for
        ''' IsSelected2, and both give 0 on an empty list.
        ''' </summary>
        Public Function SelectecCount1() As Integer
            Dim i As Integer = 0
            For idx As Integer = 0 To Me.Count - 1
                If Me(idx).IsSelected1 Then
                    i += 1
                End If
            Next
            Return i
        End Function

        Public Function SelectecCount2() As Integer
            Dim i As Integer = 0
            For idx As Integer = 0 To Me.Count - 1
                If Me(idx).IsSelected2 Then
                    i += 1
                End If
            Next
            Return i
        End Function

        ''' <summary>
        ''' Removes only the first entry whose KeyIndex equals the given one; Exit Sub matters
        ''' because the loop bound was fixed at the old Count, so going on after RemoveAt would read
        ''' past the end.
        ''' </summary>
        Public Sub RemoveByKeyIndex(ByVal value As CBackupDeviceManagementInfo)
            For i As Integer = 0 To Count - 1
                If Me(i).KeyIndex = value.KeyIndex Then
                    Me.RemoveAt(i)
                    Exit Sub
                End If
            Next
        End Sub

    End Class

#End Region


End Namespace
