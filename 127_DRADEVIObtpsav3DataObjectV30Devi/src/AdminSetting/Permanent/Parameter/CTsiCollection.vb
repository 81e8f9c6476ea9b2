' Keeps an ordered list of CTsiSetting items on CollectionBase, with typed indexing, add, insert,
' remove and lookup members. Copy fills a new collection with each item's own Copy. Equals
' requires equal counts and a match at every position.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
	<XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CTsiCollection
		Inherits System.Collections.CollectionBase
		Public Sub New()
			MyBase.New()
		End Sub

		Default Public Property Item(ByVal index As Integer) As CTsiSetting
			Get
				Return CType(List.Item(index), CTsiSetting)
			End Get
			Set(ByVal value As CTsiSetting)
				List.Item(index) = value
			End Set
		End Property


		''' <summary>
		''' Adding Nothing raises ArgumentNullException from CollectionBase validation.
		''' </summary>
		Public Function Add(ByVal value As CTsiSetting) As Integer
			Return (List.Add(value))
		End Function


		Public Function IndexOf(ByVal value As CTsiSetting) As Integer
			Return (List.IndexOf(value))
		End Function


		Public Sub Insert(ByVal index As Integer, ByVal value As CTsiSetting)
			List.Insert(index, value)
		End Sub


		''' <summary>
		''' Raises ArgumentException when no item matches under Object.Equals(Object).
		''' </summary>
		Public Sub Remove(ByVal value As CTsiSetting)
			List.Remove(value)
		End Sub


		Public Function Contains(ByVal value As CTsiSetting) As Boolean
			Return (List.Contains(value))
		End Function

#Region "複写処理"

		Public Function Copy() As CTsiCollection
			Dim objNew As New CTsiCollection
			For i As Integer = 0 To Count - 1
				' Order is kept because the copies are added in index order.
				objNew.Add(Me.Item(i).Copy())
			Next
			Return (objNew)
		End Function


		Public Function Equals(ByVal objInfo As CTsiCollection) As Boolean
			'引数がNULLなら、不一致として返します
			If (objInfo Is Nothing) Then Return (False)

			'要素数が異なっていたら、不一致として返します
			If (objInfo.Count <> Me.Count) Then Return (False)

			'全要素を比較し、異なっていたら不一致として返します
			For i As Integer = 0 To Me.Count - 1
				' Comparison stops at the first position whose items differ.
				If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
					Return (False)
				End If
			Next

			Return (True)
		End Function
#End Region

	End Class
End Namespace
