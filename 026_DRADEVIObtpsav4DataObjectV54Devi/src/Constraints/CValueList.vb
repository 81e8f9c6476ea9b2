' Keeps an ordered, typed list of CValueInf entries on CollectionBase, exposed through the indexer
' and Add that XmlSerializer uses. Copy duplicates each entry through CValueInf.Copy, and Equals
' pairs entries by position.
Imports System.Xml.Serialization

Namespace Constraints
	<XmlType(Namespace:="DataObjectV54.Device.Constraints")> _
	Public Class CValueList
		Inherits System.Collections.CollectionBase
		Public Sub New()
			MyBase.New()
		End Sub
		Default Public Property Item(ByVal index As Integer) As CValueInf
			Get
				Return CType(List(index), CValueInf)
			End Get
			Set(ByVal value As CValueInf)
				List(index) = value
			End Set
		End Property
		''' <summary>
		''' CollectionBase rejects Nothing with ArgumentNullException, so the Copy and Equals loops
		''' below never meet a Nothing entry; the return value is the new entry's index.
		''' </summary>
		Public Function Add(ByVal value As CValueInf) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CValueInf) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CValueInf)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CValueInf) As Boolean
			Return List.Contains(value)
		End Function
		''' <summary>
		''' Duplicate Instances
		''' </summary>
		''' <returns>A variable that holds the replica of CValueList </returns>
		Public Function Copy() As CValueList
			Dim Inf As New CValueList()
			For Indexer As Integer = 0 To Me.Count - 1
				Inf.Add(Me.Item(Indexer).Copy())
			Next
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CValueList) As Boolean
			If objInfo Is Nothing Then Return False
			If Not objInfo.Count = Me.Count Then Return False
			For Indexer As Integer = 0 To Me.Count - 1
				' Entries compare through CValueInf.Equals, which compares their TargetValue
				' strings, so lists of the same strings in another order are unequal.
				If Not objInfo.Item(Indexer).Equals(Me.Item(Indexer)) Then Return False
			Next
			Return True
		End Function
	End Class
End Namespace
