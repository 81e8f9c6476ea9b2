' Provides a typed, XML-serializable list of copy counter entries, with copying, order-sensitive
' comparison and lookup of a counter by type name. GetByType turns an enum member into its name.
' It then returns the Count of the first entry whose Type text equals that name, or -1 when no
' entry matches.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.ComponentModel.DefaultValueAttribute

Namespace AdminInfo.Counter
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter")> Public Class CCopyCounterInfoList
		Inherits CollectionBase

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Each member name must match an entry's Type text exactly, because GetByType compares by
		''' the name string; renaming a member changes what it finds.
		''' </summary>
		Public Enum ETotalCopyCounterType
			BwTotal
			FullColorTotal
			MonoColorTotal
			BiColorTotal
			BwLarge
			FullColorLarge
			MonoColorLarge
			BiColorLarge
		End Enum


		Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
			Get
				Return CType(Me.List(index), DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
				Me.List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Integer
			Return Me.List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Integer
			Return Me.List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
			Me.List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
			Me.List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Boolean
			Return Me.List.Contains(value)
		End Function

		''' <summary>
		''' Builds a new list in the same order from each item's Copy result.
		''' </summary>
		Public Function Copy() As CCopyCounterInfoList
			Dim ret As New CCopyCounterInfoList

			For i As Integer = 0 To Me.Count - 1
				ret.Add(Me.Item(i).Copy)
			Next

			Return ret
		End Function

		''' <summary>
		''' Nothing or a different Count returns False. Otherwise item i of each list is compared
		''' only with item i of the other, so order matters.
		''' </summary>
		Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Me.Count Then Return False

			For i As Integer = 0 To Me.Count - 1
				If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
			Next
			Return True
		End Function

		''' <summary>
		''' For example, ETotalCopyCounterType.BwLarge gives "BwLarge". With entries typed "BwTotal"
		''' and then "BwLarge", the second entry's Count goes through Convert.ToInt64 and is
		''' returned. The match is ordinal and case-sensitive, and when two entries share a Type
		''' only the first is used.
		''' </summary>
		Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Int64
			Dim str As String = _Type.ToString
			Dim t As Int64
			For i As Integer = 0 To Me.Count - 1
				If Me.Item(i).Type.Equals(str) Then
					t = Convert.ToInt64(Me.Item(i).Count)
					Return t
				End If
			Next
			Return -1
		End Function

	End Class
End Namespace
