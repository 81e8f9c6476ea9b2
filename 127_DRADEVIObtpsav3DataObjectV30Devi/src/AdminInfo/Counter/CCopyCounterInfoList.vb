' A typed list of CCopyCounterInfo items built on CollectionBase and serialized to XML, with
' item-by-item Copy and position-by-position Equals. GetByType finds one counter by the name of an
' ETotalCopyCounterType member and returns its count as a Long, or -1 when no item matches.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
	''' <summary>
	''' CCopyCounterInfoList
	''' </summary>
	<XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter")> _
	Public Class CCopyCounterInfoList
		Inherits System.Collections.CollectionBase

#Region "Property"

		' indexer
		Default Public Property Item(ByVal index As Integer) As CCopyCounterInfo
			Get
				Return CType(Me.List.Item(index), CCopyCounterInfo)
			End Get
			Set(ByVal value As CCopyCounterInfo)
				Me.List.Item(index) = value
			End Set

		End Property

#End Region


#Region " Function "

		Public Function Add(ByVal value As CCopyCounterInfo) As Integer
			Dim newIndex As Integer = Me.List.Add(value)
			Return newIndex
		End Function

		Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
			' IndexOf and Contains go through the items' Object-level Equals, not the typed Equals
			' overload that this class's own Equals calls.
			Dim index As Integer = Me.List.IndexOf(value)
			Return index
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
			Me.List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CCopyCounterInfo)
			' CollectionBase throws ArgumentException when the value is not in the list.
			Me.List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean
			Dim isContained As Boolean = Me.List.Contains(value)
			Return isContained
		End Function

		'Copy
		Public Function Copy() As CCopyCounterInfoList
			Dim newCounterInfoList As New CCopyCounterInfoList
			Dim loopCnt As Integer
			' Duplicates each item through its own Copy and adds it in the same order; an empty
			' list yields an empty list.
			For loopCnt = 0 To Me.Count - 1 Step 1
				newCounterInfoList.Add(Me.Item(loopCnt).Copy())
			Next
			Return newCounterInfoList
		End Function

		Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

			If (objInfo Is Nothing) Then Return False
			' Order matters: two lists holding the same items in different positions are unequal.
			If (objInfo.Count <> Me.Count) Then Return False
			Dim loopCnt As Integer

			For loopCnt = 0 To Me.Count - 1 Step 1
				If (Not objInfo.Item(loopCnt).Equals(Me.Item(loopCnt))) Then
					Return False
				End If
			Next

			Return True

		End Function

		'Get copy counter (increase mode)
		Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long

			' ToString gives the member name, so BwLarge becomes "BwLarge", which must match an
			' item's Type exactly (case-sensitively). The first matching item wins. A cast number
			' outside 0 to 8 turns into its digits and matches nothing, so the method returns -1.
			Dim strType As String = _Type.ToString()
			Dim loopCnt As Integer
			For loopCnt = 0 To Me.Count - 1 Step 1
				If (Me.Item(loopCnt).Type.Equals(strType)) Then
					Return Convert.ToInt64(Me.Item(loopCnt).Count)
				End If
			Next
			Return -1

		End Function

		''' <summary>
		''' GetByType uses only the member names; the numeric values play no part in it.
		''' </summary>
		Public Enum ETotalCopyCounterType
			BwTotal = 0
			FullColorTotal = 1
			MonoColorTotal = 2
			BiColorTotal = 3
			Total = 4
			BwLarge = 5
			FullColorLarge = 6
			MonoColorLarge = 7
			BiColorLarge = 8
		End Enum
#End Region

	End Class
End Namespace
