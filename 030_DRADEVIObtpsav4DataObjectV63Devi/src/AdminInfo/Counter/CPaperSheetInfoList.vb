' Provides a typed, XML-serializable list of paper sheet counter entries, with copying,
' order-sensitive comparison and lookup by sheet type. GetByType matches the enum name against
' each entry's Type text. It also accepts the text "Long" for PaperSizeLong, and it returns the
' first matching entry's Count, or -1 when no entry matches.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.ComponentModel.DefaultValueAttribute

Namespace AdminInfo.Counter

	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter")> Public Class CPaperSheetInfoList
		Inherits CollectionBase

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Bracketed names are escaped identifiers, and ToString still gives the plain name; for
		''' example, [Letter] yields "Letter", which is the text GetByType looks for.
		''' </summary>
		Public Enum EPaperSheetType
			PrintPageTotal
			A3
			A4
			B4
			B5
			[Statement]
			[Letter]
			[Legal]
			[Ledger]
			PaperSizeLong
			Other
		End Enum


		Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo
			Get
				Return CType(Me.List(index), DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo)
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo)
				Me.List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo) As Integer
			Return Me.List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo) As Integer
			Return Me.List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo)
			Me.List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo)
			Me.List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo) As Boolean
			Return Me.List.Contains(value)
		End Function

		''' <summary>
		''' Builds a new list in the same order from each item's Copy result.
		''' </summary>
		Public Function Copy() As CPaperSheetInfoList
			Dim ret As New CPaperSheetInfoList

			For i As Integer = 0 To Me.Count - 1
				ret.Add(Me.Item(i).Copy)
			Next

			Return ret
		End Function

		''' <summary>
		''' Nothing or a different Count returns False. Otherwise item i is compared only with item
		''' i, so the same entries in another order compare unequal.
		''' </summary>
		Public Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean
			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Me.Count Then Return False

			For i As Integer = 0 To Me.Count - 1
				If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
			Next
			Return True
		End Function

		''' <summary>
		''' For example, PaperSizeLong gives "PaperSizeLong". An entry typed "PaperSizeLong" passes
		''' the first test and an entry typed "Long" passes the second, and whichever comes first in
		''' the list wins. And does not short-circuit, so the "Long" test is evaluated for every
		''' entry that misses the first test.
		''' </summary>
		Public Function GetByType(ByVal _Type As EPaperSheetType) As Int64
			Dim str As String = _Type.ToString
			Dim t As Int64
			For i As Integer = 0 To Me.Count - 1
				If Me.Item(i).Type.Equals(str) Then
					t = Convert.ToInt64(Me.Item(i).Count)
					Return t
				ElseIf str = "PaperSizeLong" And Me.Item(i).Type.Equals("Long") Then
					t = Convert.ToInt64(Me.Item(i).Count)
					Return t
				End If
			Next
			Return -1
		End Function

	End Class
End Namespace
