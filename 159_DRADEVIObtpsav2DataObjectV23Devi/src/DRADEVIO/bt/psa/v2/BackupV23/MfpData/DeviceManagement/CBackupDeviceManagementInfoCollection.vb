' Keeps the list of managed device records, each identified by a KeyIndex that Add assigns as one
' more than the highest key present. Lookups and edits go by KeyIndex. ItemByKeyIndex hands out a
' copy, Update writes a changed copy back over the entry with the same key, and RemoveByKeyIndex
' drops an entry. CreateTestInstance loads the list from an XML file and remembers the path, and
' Save later writes back to that path.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports System
Imports System.Collections
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.Library.FileUtility


Namespace Global.DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
	Public Class CBackupDeviceManagementInfoCollection
		Inherits System.Collections.CollectionBase
		Protected deviceListFilePath As String

		Public Sub New()
		End Sub

		Default Public Property Item(ByVal index As Integer) As CBackupDeviceManagementInfo
			Get
				Return CType(List(index), CBackupDeviceManagementInfo)
			End Get
			Set(ByVal Value As CBackupDeviceManagementInfo)
				List(index) = Value
			End Set
		End Property

		''' <summary>
		''' Returns a copy of the first entry whose KeyIndex matches, or Nothing when none does.
		''' Edits to the result reach the list only through Update.
		''' </summary>
		Public ReadOnly Property ItemByKeyIndex(ByVal keyIndex As Integer) As CBackupDeviceManagementInfo
			Get
				Dim ret As CBackupDeviceManagementInfo = Nothing
				For i As Integer = 0 To Count - 1
					If Me(i).KeyIndex = keyIndex Then
						ret = Me(i).Copy
						Exit For
					End If
				Next
				Return ret
			End Get
		End Property

		''' <summary>
		''' Example: with keys 0, 3 and 1 present, the new entry gets 4; on an empty list the start
		''' value -1 gives 0. The passed object's own KeyIndex is overwritten before it is stored.
		''' </summary>
		Public Function Add(ByVal value As CBackupDeviceManagementInfo) As Integer
			Dim SELFMAXKEYINDEX As Integer = -1
			For i As Integer = 0 To Count - 1
				If Me(i).KeyIndex > SELFMAXKEYINDEX Then
					SELFMAXKEYINDEX = Me(i).KeyIndex
				End If
			Next
			Dim keyIndex As Integer = SELFMAXKEYINDEX + 1
			value.KeyIndex = keyIndex
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CBackupDeviceManagementInfo) As Integer
			Return List.IndexOf(value)
		End Function

		''' <summary>
		''' Unlike Add, Insert keeps whatever KeyIndex the value already has, so it can put a
		''' duplicate key into the list.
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

		Public Function Copy() As CBackupDeviceManagementInfoCollection
			Dim objInfo As New CBackupDeviceManagementInfoCollection
			For ii As Integer = 0 To Count - 1
				' Insert at the end is used instead of Add so each copy keeps its source's
				' KeyIndex; Add would renumber the copies from max+1.
				objInfo.Insert(objInfo.Count, Me(ii).Copy)
			Next
			Return objInfo
		End Function

		''' <summary>
		''' The comparison is order-sensitive: two lists holding the same entries in a different
		''' order compare unequal.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CBackupDeviceManagementInfoCollection) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count <> Count Then
				Return False
			End If
			For ii As Integer = 0 To Count - 1
				If Not objInfo(ii).Equals(Me(ii)) Then
					Return False
				End If
			Next

			Return True
		End Function
		Public Sub New(ByVal _path As String)
			deviceListFilePath = _path
		End Sub

		''' <summary>
		''' Matches on KeyIndex and replaces the whole entry with a copy of _target. When no key
		''' matches, it returns False and changes nothing.
		''' </summary>
		Public Function Update(ByVal _target As CBackupDeviceManagementInfo) As Boolean
			Dim ret As Boolean = False
			For i As Integer = 0 To Me.Count - 1
				If Me(i).KeyIndex = _target.KeyIndex Then
					Me(i) = _target.Copy
					ret = True
					Exit For
				End If
			Next
			Return ret
		End Function

		Public Shared Function CreateTestInstance(ByVal _filePath As String, Optional ByVal onlyManagementTarget As Boolean = False) As CBackupDeviceManagementInfoCollection
			Dim ret As New CBackupDeviceManagementInfoCollection

			' A Nothing result from the loader is replaced with an empty list, so callers always
			' get an instance.
			ret = CType(CXmlUtility.LoadFromFile(_filePath, ret), CBackupDeviceManagementInfoCollection)
			If ret Is Nothing Then
				ret = New CBackupDeviceManagementInfoCollection
			End If
			ret.deviceListFilePath = _filePath
            If onlyManagementTarget Then
                ' Walks backwards so that RemoveAt does not shift the next unvisited entry into
                ' the removed index and cause it to be skipped. A later Save on this instance
                ' writes only the kept entries back to _filePath.
                For i As Integer = ret.Count - 1 To 0 Step -1
                    If ret(i).ShowOnList = False Then
                        ret.RemoveAt(i)
                    End If
                Next
            End If

			Return ret
		End Function

		Public Function [Save]() As Boolean
			Try
				' Any exception from the XML write is caught and reported as False, so callers see
				' only success or failure.
				CXmlUtility.Save(deviceListFilePath, Me)
				Return True
			Catch ex As Exception
				Return False
            End Try
        End Function

        ''' <summary>
        ''' Counts the entries with IsSelected1 set; SelectecCount2 does the same for IsSelected2.
        ''' </summary>
        Public Function SelectecCount1() As Integer
            Dim cnt As Integer = 0
            For i As Integer = 0 To Count - 1
                If Me(i).IsSelected1 Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

        Public Function SelectecCount2() As Integer
            Dim cnt As Integer = 0
            For i As Integer = 0 To Count - 1
                If Me(i).IsSelected2 Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

		Public Sub RemoveByKeyIndex(ByVal value As CBackupDeviceManagementInfo)
            ' The loop bound is fixed on entry, so the Exit For right after RemoveAt limits
            ' removal to the first match and also stops the loop from reading past the shortened
            ' list. When nothing matches, the list is unchanged.
            For i As Integer = 0 To Count - 1
                If Me(i).KeyIndex = value.KeyIndex Then
                    Me.RemoveAt(i)
                    Exit For
                End If
            Next
		End Sub
	End Class

End Namespace
