' A typed CollectionBase list of CModeCounterInfo entries; Copy rebuilds it from each entry's
' Copy, and Equals compares two lists entry by entry in order.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

	<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Counter.Parameter")> _
	Public Class CModeCounterInfoList
		Inherits System.Collections.CollectionBase

		Public Sub New()
		End Sub

		Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
			Get
				Return CType(List(index), CModeCounterInfo)
			End Get
			Set(ByVal Value As CModeCounterInfo)
				List(index) = Value
			End Set
		End Property
		Public Function Add(ByVal value As CModeCounterInfo) As Integer
			' CollectionBase throws ArgumentNullException for Nothing, so Copy and Equals can call
			' each entry without checks; duplicates are kept.
			Return List.Add(value)
		End Function
		Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
			' IndexOf, Remove and Contains use Object.Equals, which CModeCounterInfo does not
			' override, so they find only the same instance, not an equal copy.
			Return List.IndexOf(value)
		End Function
		Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
			List.Insert(index, value)
		End Sub
		Public Sub Remove(ByVal value As CModeCounterInfo)
			List.Remove(value)
		End Sub
		Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
			Return List.Contains(value)
		End Function


		Public Function Copy() As CModeCounterInfoList
			Dim pCloneObj As CModeCounterInfoList = New CModeCounterInfoList
			Dim i As Integer

			For i = 0 To Count - 1 Step 1

				pCloneObj.Add(Me(i).Copy)

			Next

			'Ver.1.323 コレクションの場合カウント0の場合もインスタンスを返したほうがコードがすっきりする

			Return pCloneObj

		End Function

		''核
		Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean


			If objInfo Is Nothing Then
				Return False
			End If
			' Different lengths mean unequal; otherwise the first mismatching position ends the
			' loop with False.
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			Dim i As Integer

			For i = 0 To Count - 1

				If Not objInfo(i).Equals(Me(i)) Then
					Return False
				End If

			Next

			Return True



		End Function
	End Class

End Namespace
