' Keeps the backup's device-management entries in a CollectionBase list where each entry is found
' by its KeyIndex, not its position. Add hands out keys, and ItemByKeyIndex, Update and
' RemoveByKeyIndex find entries by key, so callers edit the result of a lookup and write it back
' through Update. CreateTestInstance fills a collection from an XML file and records that path in
' deviceListFilePath, which Save later writes to. A collection made with the parameterless
' constructor has no path until one is set. Copy and Equals walk the entries in list order and
' rely on each entry's own Copy and Equals.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v2.Library.FileUtility


Namespace Global.DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement

    Public Class CBackupDeviceManagementInfoCollection
        Inherits CollectionBase

        Public ReadOnly Property ItemByKeyIndex(ByVal keyIndex As Integer) As CBackupDeviceManagementInfo
            Get
                ' Linear scan where the first entry with a matching KeyIndex wins. The caller gets
                ' that entry's Copy result, not the stored reference, so changes to it reach the
                ' list only through Update. Nothing means no key matched, which is also the result
                ' on an empty collection.
                For i As Integer = 0 To Me.Count - 1
                    If Me.Item(i).KeyIndex = keyIndex Then
                        Return Me.Item(i).Copy
                    End If
                Next

                Return Nothing
            End Get
        End Property
        Public Function Add(ByVal value As CBackupDeviceManagementInfo) As Integer
            ' The new key is one more than the largest key present, whatever the entry positions:
            ' keys 0, 3 and 1 give 4, and an empty list gives 0. Any KeyIndex the caller already
            ' set on value is overwritten.
            Dim maxItemIndex As Integer = -1
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).KeyIndex > maxItemIndex Then
                    maxItemIndex = Me.Item(i).KeyIndex
                End If
            Next
            Dim newItemIndex As Integer = maxItemIndex + 1

            value.KeyIndex = newItemIndex
            Return List.Add(value)
        End Function

        Default Public Property Item(ByVal index As Integer) As CBackupDeviceManagementInfo
            Get
                Return CType(List(index), CBackupDeviceManagementInfo)
            End Get
            Set(ByVal Value As CBackupDeviceManagementInfo)
                List(index) = Value
            End Set
        End Property

        Public Function IndexOf(ByVal value As CBackupDeviceManagementInfo) As Integer
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' Unlike Add, Insert and the Item setter store the value with whatever KeyIndex it already
        ''' carries, so they can place duplicate keys.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBackupDeviceManagementInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CBackupDeviceManagementInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CBackupDeviceManagementInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Every entry is copied with its key, so this collection and its keys are left unchanged.
        ''' </summary>
        Public Function Copy() As CBackupDeviceManagementInfoCollection
            Dim _newCollection As New CBackupDeviceManagementInfoCollection

            For i As Integer = 0 To Me.Count - 1
                ' Insert at the end keeps each copy's key, where Add would renumber from the
                ' maximum: source keys 2 and 5 would become 0 and 1.
                _newCollection.Insert(_newCollection.Count, Me.Item(i).Copy)
            Next

            Return _newCollection
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBackupDeviceManagementInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Order matters: the same entries in a different order compare unequal.
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Target file for Save, set by the path constructor or by CreateTestInstance and otherwise
        ''' left Nothing.
        ''' </summary>
        Protected deviceListFilePath As String

        Public Sub New()

        End Sub

        Public Sub New(ByVal _path As String)
            Me.deviceListFilePath = _path
        End Sub

        '一致するエントリがあればtrue、なければfalse
        Public Function Update(ByVal _target As CBackupDeviceManagementInfo) As Boolean
            For i As Integer = 0 To Me.Count - 1
                ' Only the first entry with the same key is replaced, and it gets _target.Copy
                ' rather than _target itself.
                If Me.Item(i).KeyIndex = _target.KeyIndex Then
                    Me.Item(i) = _target.Copy
                    Return True
                End If
            Next

            Return False
        End Function

        Public Shared Function CreateTestInstance(ByVal _filePath As String, Optional ByVal onlyManagementTarget As Boolean = False) As CBackupDeviceManagementInfoCollection
            Dim listData As New CBackupDeviceManagementInfoCollection
            Dim testTime As New Date(0)
            Dim nowTime As Date = Date.Today
            ' A Nothing result from the loader falls back to an empty collection, so the caller
            ' still receives a collection bound to _filePath.
            Dim _result As CBackupDeviceManagementInfoCollection = CType(CXmlUtility.LoadFromFile(_filePath, listData), CBackupDeviceManagementInfoCollection)
            If _result IsNot Nothing Then
                listData = _result
            Else
                listData = New CBackupDeviceManagementInfoCollection()
            End If
            listData.deviceListFilePath = _filePath

            If onlyManagementTarget = True Then
                ' Walks backwards so that RemoveAt only shifts entries already checked. Going
                ' forwards, removing index 1 of 3 would move the old index 2 into slot 1 and skip
                ' it.
                For i As Integer = listData.Count - 1 To 0 Step -1
                    If Not listData.Item(i).ShowOnList Then
                        listData.RemoveAt(i)
                    End If
                Next
            End If

            Return listData
        End Function

        'True:成功、　False:失敗
        Public Function [Save]() As Boolean
            ' Any exception while writing is caught and reported only as False.
            Try
                CXmlUtility.Save(deviceListFilePath, Me)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Counts entries whose IsSelected1 is True; SelectecCount2 does the same for IsSelected2.
        ''' </summary>
        Public Function SelectecCount1() As Integer
            Dim answer As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsSelected1 = True Then
                    answer += 1
                End If
            Next
            Return answer
        End Function

        Public Function SelectecCount2() As Integer
            Dim answer As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsSelected2 = True Then
                    answer += 1
                End If
            Next
            Return answer
        End Function

        ''' <summary>
        ''' KeyIndexから削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub RemoveByKeyIndex(ByVal value As CBackupDeviceManagementInfo)
            ' Stops at the first match because the loop bound is fixed when the loop starts, so
            ' continuing after RemoveAt would read past the shortened list. Any further entries
            ' with the same key stay in place.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).KeyIndex = value.KeyIndex Then
                    Me.RemoveAt(i)
                    Exit For
                End If
            Next
        End Sub
    End Class
End Namespace
