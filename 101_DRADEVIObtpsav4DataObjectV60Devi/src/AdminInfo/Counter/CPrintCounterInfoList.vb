' Keeps an ordered list of print counter entries and lets callers read one total by its kind. The
' typed CollectionBase wrappers cover add, find, insert and remove. Copy clones each element, and
' Equals compares both lists index by index. GetByType looks up the first entry whose Type equals
' the name of an ETotalPrintCounterType member and returns its count, or -1 when none matches.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
	<Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter")> _
	Public Class CPrintCounterInfoList
		Inherits CollectionBase


		''' <summary>集計機能のプリントカウントのタイプ定数</summary>
		Public Enum ETotalPrintCounterType
			''' <summary>白黒プリント(小サイズ)</summary>
			BwTotal

			''' <summary>フルカラープリント(小サイズ)</summary>
			FullColorTotal

			''' <summary>2色プリント(小サイズ)</summary>
			BiColorTotal

			''' <summary>白黒プリント(大サイズ)</summary>
			BwLarge

			''' <summary>フルカラープリント(大サイズ)</summary>
			FullColorLarge

			''' <summary>2色プリント(大サイズ)</summary>
			BiColorLarge
		End Enum

		Public Sub New()
		End Sub

		''' <summary>
		''' The getter casts the stored Object back to CPrintCounterInfo. An index outside 0 to
		''' Count-1 throws ArgumentOutOfRangeException.
		''' </summary>
		Public Default Property Item(ByVal index As Integer) As CPrintCounterInfo
			Get
				Return CType(List(index), CPrintCounterInfo)
			End Get
			Set(ByVal Value As CPrintCounterInfo)
				List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As CPrintCounterInfo) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CPrintCounterInfo)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean
			Return List.Contains(value)
		End Function

		Public Function Copy() As CPrintCounterInfoList
			Dim objCopy As New CPrintCounterInfoList

			For i As Integer = 0 To Me.Count - 1
				objCopy.Add(Me(i).Copy)
			Next

			Return objCopy
		End Function

		''' <summary>
		''' A Nothing argument or a different Count returns False before any element is checked. The
		''' order of the elements matters.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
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
		''' The enum member's name is the key: ETotalPrintCounterType.BiColorLarge is looked up as
		''' "BiColorLarge". An entry whose Type is not one of the six member names, such as
		''' "MonoColorTotal", cannot be reached here and has to be read by index.
		''' </summary>
		Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long

			Dim strType As String = _Type.ToString

			For i As Integer = 0 To Me.Count - 1
				If Me(i).Type.Equals(strType) Then
					' Returns the first matching entry only. Text in Count that is not an integer
					' within Long range makes Convert.ToInt64 throw.
					Return Convert.ToInt64(Me(i).Count)
				End If
			Next

			Return -1

		End Function

	End Class
End Namespace
