' Keeps an ordered list of copy counter entries and lets callers read one total by its kind.
' Besides the typed CollectionBase wrappers and the element-wise Copy and Equals, GetByType turns
' an ETotalCopyCounterType member into its name. It then returns the count of the first entry
' whose Type text equals that name, or -1 when no entry matches.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
	<Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter")> _
	Public Class CCopyCounterInfoList
		Inherits CollectionBase

		''' <summary>集計機能のコピーカウントのタイプ定数</summary>
		Public Enum ETotalCopyCounterType
			''' <summary>白黒コピー(小サイズ)</summary>
			BwTotal

			''' <summary>フルカラーコピー(小サイズ)</summary>
			FullColorTotal

			''' <summary>単色コピー(小サイズ)</summary>
			MonoColorTotal

			''' <summary>2色コピー(小サイズ)</summary>
			BiColorTotal

			''' <summary>白黒コピー(大サイズ)</summary>
			BwLarge

			''' <summary>フルカラーコピー(大サイズ)</summary>
			FullColorLarge

			''' <summary>単色コピー(大サイズ)</summary>
			MonoColorLarge

			''' <summary>2色コピー(大サイズ)</summary>
			BiColorLarge
		End Enum

		Public Sub New()
		End Sub

		Public Default Property Item(ByVal index As Integer) As CCopyCounterInfo
			Get
				Return CType(List(index), CCopyCounterInfo)
			End Get
			Set(ByVal Value As CCopyCounterInfo)
				List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As CCopyCounterInfo) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CCopyCounterInfo)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean
			Return List.Contains(value)
		End Function

		Public Function Copy() As CCopyCounterInfoList
			Dim objCopy As New CCopyCounterInfoList

			For i As Integer = 0 To Me.Count - 1
				objCopy.Add(Me(i).Copy)
			Next

			Return objCopy
		End Function

		''' <summary>
		''' A Nothing argument or a different Count returns False at once. After that, the elements
		''' are compared pairwise in index order, so the same entries in a different order are
		''' unequal.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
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
		''' Matching uses the enum member's name, not its numeric value. For example,
		''' ETotalCopyCounterType.MonoColorLarge becomes "MonoColorLarge" and is compared ordinally
		''' with each Type, so renaming a member changes which entries match. Only the first match
		''' counts, and -1 cannot be told apart from a stored count of -1.
		''' </summary>
		Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long

			Dim strType As String = _Type.ToString

			For i As Integer = 0 To Me.Count - 1
				If Me(i).Type.Equals(strType) Then
					' When Count holds text, that text must parse as an integer within Long range,
					' or Convert.ToInt64 throws.
					Return Convert.ToInt64(Me(i).Count)
				End If
			Next

			Return -1

		End Function

	End Class
End Namespace
