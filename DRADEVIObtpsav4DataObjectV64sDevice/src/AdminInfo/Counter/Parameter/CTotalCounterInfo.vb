' Holds the total counter reading as a type and a count, both strings that start empty, exposed
' for XmlSerializer through read-write properties.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
	<XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter.Parameter")> Public Class CTotalCounterInfo
        Private myType As String = ""
        Public Property Type() As String
            Set(value As String)
                myType = value
            End Set
            Get
                Return myType
            End Get
        End Property
        Private myCount As String = ""
        Public Property Count() As String
            Set(value As String)
                myCount = value
            End Set
            Get
                Return myCount
            End Get
        End Property
		''' <summary>
		''' Returns a field-by-field copy of this reading.
		''' </summary>
		Public Function Copy() As CTotalCounterInfo
			Dim obj As New CTotalCounterInfo
			With obj
				.myType = myType
				.myCount = myCount
			End With
			Return obj
		End Function

        ''' <summary>
        ''' Compares type first, then count; the argument must not be Nothing, because its fields
        ''' are read directly.
        ''' </summary>
        Public Function Equals(objInfo As CTotalCounterInfo) As Boolean
            Dim _This As CTotalCounterInfo = objInfo
            With _This
                If Not myType.Equals(.myType) Then Return False
                If Not myCount.Equals(.myCount) Then Return False
            End With
            Return True
        End Function

	End Class
End Namespace
