' Keeps an ordered, typed list of CExternalCertificateInfo entries on top of CollectionBase, so
' callers can add, find, insert and remove entries, and can clone or compare the whole list. Copy
' builds a new list from each element's own Copy, so the two lists do not share elements. Equals
' walks both lists in step, index by index.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminInfo.ExternalCertificateInfo

Namespace AdminInfo
	<Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo")> _
	Public Class CExternalCertificateInfoList
		Inherits CollectionBase

		Public Sub New()
			MyBase.New()
		End Sub

        ''' <summary>
        ''' The getter casts the stored Object back to CExternalCertificateInfo. An index outside 0
        ''' to Count-1 throws ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CExternalCertificateInfo
            Get
                Return CType(List(index), CExternalCertificateInfo)
            End Get
            Set(ByVal Value As CExternalCertificateInfo)
                List(index) = Value
            End Set
        End Property

		Public Function Add(ByVal value As CExternalCertificateInfo) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CExternalCertificateInfo) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CExternalCertificateInfo)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CExternalCertificateInfo)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CExternalCertificateInfo) As Boolean
			Return List.Contains(value)
		End Function

		Public Function Copy() As CExternalCertificateInfoList
			Dim objCopy As New CExternalCertificateInfoList

			For i As Integer = 0 To Me.Count - 1
				objCopy.Add(Me(i).Copy)
			Next

			Return objCopy
		End Function

		''' <summary>
		''' Order matters, so two lists holding the same elements in a different order compare
		''' unequal. A Nothing argument or a different Count returns False before any element is
		''' looked at.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count = Me.Count Then
			Else
				Return False
			End If

			For i As Integer = 0 To Me.Count - 1
				' Each element of the argument list is asked whether it equals this list's element
				' at the same index.
				If objInfo(i).Equals(Me(i)) Then
				Else
					Return False
				End If
			Next

			Return True

		End Function

	End Class

End Namespace
