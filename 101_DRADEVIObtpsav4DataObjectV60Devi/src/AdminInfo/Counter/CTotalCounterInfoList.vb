' Keeps an ordered list of total counter entries and lets callers read one total by its kind. The
' typed CollectionBase wrappers handle the list. Copy clones element by element, and Equals
' compares two lists pairwise in index order. GetByType maps an ETotalCounterType2 member to its
' name and returns the first matching entry's count, or -1 when no Type matches.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
	<Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter")> _
	Public Class CTotalCounterInfoList
		Inherits CollectionBase


		''' <summary>集計機能のトータルカウントのタイプ定数</summary>
		Public Enum ETotalCounterType2
			''' <summary>総枚数</summary>
			Total

			''' <summary>両面カウント値</summary>
			DuplexTotal

			''' <summary>部数(本機能では使用しません)</summary>
			Document

			''' <summary>黒紙数</summary>
			Paper

			''' <summary>大枚数</summary>
			TotalLarge

			''' <summary>PrintPage数</summary>
			PrintPageTotal
		End Enum

		Public Sub New()
		End Sub

		''' <summary>
		''' The getter casts the stored Object back to CTotalCounterInfo. An index outside 0 to
		''' Count-1 throws ArgumentOutOfRangeException.
		''' </summary>
		Public Default Property Item(ByVal index As Integer) As CTotalCounterInfo
			Get
				Return CType(List(index), CTotalCounterInfo)
			End Get
			Set(ByVal Value As CTotalCounterInfo)
				List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As CTotalCounterInfo) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CTotalCounterInfo)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
			Return List.Contains(value)
		End Function

		Public Function Copy() As CTotalCounterInfoList
			Dim objCopy As New CTotalCounterInfoList

			For i As Integer = 0 To Me.Count - 1
				objCopy.Add(Me(i).Copy)
			Next

			Return objCopy
		End Function

		''' <summary>
		''' A Nothing argument or a different Count returns False at once. After that, any pair that
		''' differs at the same index makes the result False.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count = Me.Count Then
			Else
				Return False
			End If

			For i As Integer = 0 To Me.Count - 1
				If objInfo(i).Equals(Me(i)) Then
				Else
					Return False
				End If
			Next

			Return True

		End Function

		''' <summary>
		''' For example, ETotalCounterType2.PrintPageTotal is looked up as "PrintPageTotal" and
		''' DuplexTotal as "DuplexTotal". A Type spelled with different capitals does not match, and
		''' the first match wins.
		''' </summary>
		Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long

			Dim strType As String = _Type.ToString

			For i As Integer = 0 To Me.Count - 1
				If Me(i).Type.Equals(strType) Then
					Return Convert.ToInt64(Me(i).Count)
				End If
			Next

			Return -1

		End Function

	End Class
End Namespace
