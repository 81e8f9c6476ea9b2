' A typed list of CConsumable built on CollectionBase, with a parameterless constructor so that
' XML serialization can create it. Copy and Equals go element by element and use each element's
' own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Comsumable

Imports System.Xml.Serialization

Namespace AdminInfo

	<XmlType(Namespace:="DataObjectV69.Device.AdminInfo")> _
	Public Class CConsumableList
        Inherits System.Collections.CollectionBase

        'XMLシリアライズのもとになるため追加
		Public Sub New()

		End Sub

		Default Public Property Item(index As Integer) As CConsumable
			Get
				Return DirectCast(List(index), CConsumable)
			End Get
			Set
				List(index) = Value
			End Set
		End Property

		Public Function Add(value As CConsumable) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(value As CConsumable) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(index As Integer, value As CConsumable)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(value As CConsumable)
			List.Remove(value)
		End Sub

		Public Function Contains(value As CConsumable) As Boolean
			Return List.Contains(value)
		End Function

        ''' <summary>
        ''' Builds a new list from each element's own Copy, so the result holds no element objects
        ''' shared with this list.
        ''' </summary>
        Public Function Copy() As CConsumableList
            Dim objCopy As New CConsumableList
            For idx As Integer = 0 To (Me.Count - 1)
                objCopy.Add(Me.Item(idx).Copy())
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' Equal only when the counts match and each pair at the same index is equal, so order
        ''' matters: [A, B] and [B, A] differ. Two empty lists are equal, and a null argument
        ''' returns False.
        ''' </summary>
        Public Function Equals(objInfo As CConsumableList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            For idx As Integer = 0 To (Me.Count - 1)
                If (objInfo.Item(idx).Equals(Me.Item(idx)) = False) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
