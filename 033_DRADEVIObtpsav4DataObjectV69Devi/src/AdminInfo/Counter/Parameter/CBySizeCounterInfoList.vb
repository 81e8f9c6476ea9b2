' A typed CollectionBase list of CBySizeCounterInfo entries, with EComSizeCode naming the size
' codes a caller can look up. Copy duplicates every entry through its Copy, Equals compares
' entries in order, and GetByType finds an entry by the size code's enumeration name and returns
' its count as a number.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization
Namespace AdminInfo.Counter.Parameter

	<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Counter.Parameter")> _
	Public Class CBySizeCounterInfoList
		Inherits System.Collections.CollectionBase

		''' <summary>
		''' ComSizeCode定義
		''' </summary>
		Public Enum EComSizeCode
			''' A3
			A3
			''' B4
			B4
			''' A4
			A4
			''' B5
			B5
			''' A5
			A5
			''' B6
			B6
			''' A6
			A6
			''' 8K
			Fls1
			''' 16K
			Fls2
			''' Semi Letter
			Fls3
			''' 8K
			Fls4
			''' 16K
			Fls5
			''' Semi Letter
			Fls6
			''' 11x17
			In11x17
			''' 8-1/2x14
			In8_1_2x14
			''' 8-1/2x11
			In8_1_2x11
			''' 7-1/4x10-1/2
			In7_1_4x10_1_2
			''' 5-1/2x8-1/2
			In5_1_2x8_1_2
			JapanesePostCard
			''' unknown
			Unknown
		End Enum

		Public Sub New()
		End Sub

		Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
			Get
				Return CType(List(index), CBySizeCounterInfo)
			End Get
			Set(ByVal Value As CBySizeCounterInfo)
				List(index) = Value
			End Set
		End Property
		Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
			' CollectionBase rejects Nothing with ArgumentNullException, so entries added through
			' these members are never Nothing and Copy and Equals can call into each one.
			Return List.Add(value)
		End Function
		Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
			Return List.IndexOf(value)
		End Function
		Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
			List.Insert(index, value)
		End Sub
		Public Sub Remove(ByVal value As CBySizeCounterInfo)
			List.Remove(value)
		End Sub
		Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
			Return List.Contains(value)
		End Function
		Public Function Copy() As CBySizeCounterInfoList
			Dim pCloneObj As CBySizeCounterInfoList = New CBySizeCounterInfoList
			Dim index As Integer
			For index = 0 To Count - 1 Step 1
				pCloneObj.Add(Me(index).Copy)
			Next

			Return pCloneObj
		End Function

		''' <summary>
		''' 同一性検証
		''' </summary>
		Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean


			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			Dim i As Integer

			For i = 0 To Count - 1

				If Not objInfo(i).Equals(Me(i)) Then
					Return False
				End If

			Next

			Return True 'すべてcompare OK
		End Function

		''' <summary>GetByType</summary>
		Public Function GetByType(ByVal _Type As EComSizeCode) As Long
			Dim strType As String

			' Lookup is by name: EComSizeCode.In8_1_2x11 becomes "In8_1_2x11" and matches only a
			' SizeCode with exactly that text and case; the first match is used.
			strType = _Type.ToString
			For i As Integer = 0 To Count - 1 Step 1
				If Me.Item(i).SizeCode.Equals(strType) Then
					' Count here is the entry's count text, not the list length; Convert.ToInt64
					' turns "250" into 250 and throws FormatException on text that is not a whole
					' number. -1 is returned when no entry matches.
					Return Convert.ToInt64(Me.Item(i).Count)
				End If
			Next
			Return -1
		End Function
	End Class
End Namespace
