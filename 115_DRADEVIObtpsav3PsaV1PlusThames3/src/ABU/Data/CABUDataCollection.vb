' Holds address-book entries of type CABUDataInfo in two collections built on CollectionBase.
' CABUDataCollection replaces entries in place by matching OneTouchNo, deep-copies them one by
' one, compares them in order, and renumbers the entries of a given collection. It numbers "TAN"
' entries and "PRO" entries each in their own run. CABUDataEditCollection adds two hashtables,
' both keyed by OneTouchNo padded with zeros to three digits. One maps a key to its entry and the
' other to its list index, and Add and the Item setter keep both tables in step with the list.
Namespace ABU.Data

#Region "Collection"
	Public Class CABUDataCollection
		Inherits System.Collections.CollectionBase

		Public Sub New()
		End Sub

		Public Sub Add(ByVal objABU As Info.CABUDataInfo)
			Me.List.Add(objABU)
		End Sub

		''' <summary>
		''' Compares OneTouchNo as plain strings, so "5" does not match "005". Only the first match
		''' is replaced, keeping its position, and False means no entry matched.
		''' </summary>
		Public Function Update(ByVal objABU As Info.CABUDataInfo) As Boolean
			Dim Updated As Boolean
			Dim k As Integer
			For k = 0 To (Me.List.Count - 1)
				Dim tmpABU As Info.CABUDataInfo = CType(Me.List(k), Info.CABUDataInfo)

				If tmpABU.Info.OneTouchNo = objABU.Info.OneTouchNo Then
					'Delete Model
					Me.List.RemoveAt(k)
					'Insert Mode
					Me.List.Insert(k, objABU)
					Updated = True
					Exit For
				End If
			Next

			Return Updated
		End Function

		''' <summary>
		''' Compares OneTouchNo after CInt, so "005" matches "5". CInt throws on an empty or
		''' non-numeric number in either entry.
		''' </summary>
		Public Function Update2(ByVal objABU As Info.CABUDataInfo) As Boolean
			Dim Updated As Boolean
			Dim k As Integer
			For k = 0 To (Me.List.Count - 1)
				Dim tmpABU As Info.CABUDataInfo = CType(Me.List(k), Info.CABUDataInfo)

				If CInt(tmpABU.Info.OneTouchNo) = CInt(objABU.Info.OneTouchNo) Then
					'Delete Model
					Me.List.RemoveAt(k)
					'Insert Mode
					Me.List.Insert(k, objABU)
					Updated = True
					Exit For
				End If
			Next

			Return Updated
		End Function

		''' <summary>
		''' Matches with the full field-by-field CABUDataInfo.Equals, not with the abbreviation
		''' alone.
		''' </summary>
		Public Function HasSameAbbr(ByVal _ABU As Info.CABUDataInfo) As Boolean
			Dim k As Integer
			For k = 0 To (Me.List.Count - 1)
				If _ABU.Equals(CType(Me.List(k), Info.CABUDataInfo)) Then
					Return True
				End If
			Next
			Return False
		End Function

		Default Public Property Item(ByVal intIndex As Integer) As Info.CABUDataInfo
			Get
				Return CType(Me.List(intIndex), Info.CABUDataInfo)
			End Get
			Set(ByVal value As Info.CABUDataInfo)
				Me.List(intIndex) = value
			End Set
		End Property

		''' <summary>
		''' Each element goes through CABUDataInfo.Copy, so editing the new collection leaves the
		''' entries of this one untouched.
		''' </summary>
		Public Function Copy() As CABUDataCollection
			Dim objTempABUDataCollection As New CABUDataCollection
			Dim k As Integer
			For k = 0 To (Me.Count - 1)
				objTempABUDataCollection.Add(Me(k).Copy)
			Next
			Return objTempABUDataCollection
		End Function

		''' <summary>
		''' Clears the target first unless fAdd is True, then appends a copy of every element. It
		''' returns the same target object it was given.
		''' </summary>
		Public Function CopyToOtherCollection(ByRef tmpCollection As CABUDataCollection, Optional ByVal fAdd As Boolean = False) As CABUDataCollection
			If fAdd = False Then
				tmpCollection.Clear()
			End If

			For i As Integer = 0 To Me.Count - 1
				tmpCollection.Add(Me(i).Copy)
			Next

			Return tmpCollection
		End Function

		''' <summary>
		''' Order-sensitive: the same entries in a different order compare unequal.
		''' </summary>
		Public Function Equals(ByVal objABUDataCollection As CABUDataCollection) As Boolean
			If Me.List.Count <> objABUDataCollection.Count Then
				Return False
			Else
				Dim k As Integer
				For k = 0 To (Me.List.Count - 1)
					If Not CType(Me.List(k), Info.CABUDataInfo).Equals(objABUDataCollection(k)) Then
						Return False
					End If
				Next
				Return True
			End If
		End Function

		''' <summary>
		''' Counts the entries whose Entry flag is set.
		''' </summary>
		ReadOnly Property EntryCount() As Integer
			Get
				Dim k As Integer
				EntryCount = 0
				For k = 0 To (Me.List.Count - 1)
					If (CType(Me.List(k), Info.CABUDataInfo).Entry) Then EntryCount = EntryCount + 1
				Next
			End Get
		End Property

		''' <summary>
		''' Renumbers the collection passed in, not Me. For example, the types TAN, PRO, TAN give
		''' AbbrNo "0", then ProgramNo "0", then AbbrNo "1". Each entry has its other number
		''' cleared, and entries of any other type are left unchanged.
		''' </summary>
		Public Sub ReNumber(ByVal objABUDataCollection As CABUDataCollection)
			Dim k As Integer
			Dim tmpTanDials As Integer = 0
			Dim tmpProDials As Integer = 0

			For k = 0 To (objABUDataCollection.Count - 1)
				Dim item As Info.CABUDataInfo = objABUDataCollection(k)

				Select Case item.Info.OneTouchType
					Case "TAN"
						item.Abbr.AbbrNo = tmpTanDials.ToString
						If Not item.SubAddress Is Nothing Then item.SubAddress.Abbr.AbbrNo = tmpTanDials.ToString
						tmpTanDials = tmpTanDials + 1
						item.Program.ProgramNo = ""

					Case "PRO"
						item.Program.ProgramNo = tmpProDials.ToString
						tmpProDials = tmpProDials + 1
						item.Abbr.AbbrNo = ""
						If Not item.SubAddress Is Nothing Then item.SubAddress.Abbr.AbbrNo = ""
				End Select
			Next
		End Sub

		''' <summary>
		''' Counts the "TAN" entries of the argument, which are the ones ReNumber gives abbreviation
		''' numbers.
		''' </summary>
		Public Function AbbrCount(ByVal objABUDataCollection As CABUDataCollection) As Integer
			Dim k As Integer
			AbbrCount = 0

			For k = 0 To (objABUDataCollection.Count - 1)
				Dim item As Info.CABUDataInfo = objABUDataCollection(k)

				Select Case item.Info.OneTouchType
					Case "TAN"
						AbbrCount = AbbrCount + 1
				End Select
			Next
		End Function

		''' <summary>
		''' Counts the "PRO" entries of the argument, which are the ones ReNumber gives program
		''' numbers.
		''' </summary>
		Public Function ProgramCount(ByVal objABUDataCollection As CABUDataCollection) As Integer
			Dim k As Integer
			ProgramCount = 0

			For k = 0 To (objABUDataCollection.Count - 1)
				Dim oItem As Info.CABUDataInfo = objABUDataCollection(k)

				Select Case oItem.Info.OneTouchType
					Case "PRO"
						ProgramCount = ProgramCount + 1
				End Select
			Next
		End Function

	End Class

	Public Class CABUDataEditCollection
		Inherits System.Collections.CollectionBase

		Private myDataTable As Hashtable = New Hashtable
		Private myIndexTable As Hashtable = New Hashtable
		Private myIndexNames() As String   'Index Name for TabControl

		''' <summary>
		''' Copies the names element by element, so later changes to the caller's array do not reach
		''' this collection.
		''' </summary>
		Public Sub New(ByVal _IndexNames() As String)
			ReDim myIndexNames(UBound(_IndexNames))
			Dim ix As Integer
			For ix = 0 To UBound(_IndexNames)
				myIndexNames(ix) = _IndexNames(ix)
			Next
		End Sub

		Public Sub Add(ByVal objABU As Info.CABUDataInfo)
			List.Add(objABU)

			' OneTouchNo "7" gives key "007" and "12" gives "012". A second entry with the same
			' key makes Hashtable.Add throw.
			Dim ABU_Key As String = CInt(objABU.Info.OneTouchNo).ToString.PadLeft(3, CChar("0"))
			myDataTable.Add(ABU_Key, objABU)
			myIndexTable.Add(ABU_Key, List.IndexOf(objABU))
		End Sub

		Default Public Property Item(ByVal intIndex As Integer) As Info.CABUDataInfo
			Get
				Return CType(List(intIndex), Info.CABUDataInfo)
			End Get
			Set(ByVal Value As Info.CABUDataInfo)
				' The old key is removed before the new one is stored, so changing an entry's
				' OneTouchNo moves it to its new key. The new key is written by index assignment,
				' which overwrites and does not throw.
				Dim Old_Key As String = CInt(CType(List(intIndex), Info.CABUDataInfo).Info.OneTouchNo).ToString.PadLeft(3, CChar("0"))
				myDataTable.Remove(Old_Key)
				myIndexTable.Remove(Old_Key)
				List(intIndex) = Value
				Dim ABU_Key As String = CInt(Value.Info.OneTouchNo).ToString.PadLeft(3, CChar("0"))
				myDataTable(ABU_Key) = Value
				myIndexTable(ABU_Key) = intIndex
			End Set
		End Property

		''' <summary>
		''' The key must be the padded form, such as "007". A key that is not present returns
		''' Nothing.
		''' </summary>
		Public ReadOnly Property ItemByKey(ByVal strKey As String) As Info.CABUDataInfo
			Get
				Return CType(myDataTable(strKey), Info.CABUDataInfo)
			End Get
		End Property

		''' <summary>
		''' A key that is not present gives CInt(Nothing), which is 0 and cannot be told apart from
		''' index 0.
		''' </summary>
		Public ReadOnly Property ItemIndex(ByVal strkey As String) As Integer
			Get
				Return CInt(myIndexTable(strkey))
			End Get
		End Property
	End Class

#End Region

End Namespace
