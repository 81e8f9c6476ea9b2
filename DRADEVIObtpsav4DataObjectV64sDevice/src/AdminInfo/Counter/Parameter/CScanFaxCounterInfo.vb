' Holds one scan and fax counter reading as a type string and a count string, serialized through
' its public properties. The count is text, so no numeric range is enforced.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
	<XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter.Parameter")> Public Class CScanFaxCounterInfo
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
		''' Copies the private fields straight into a new instance.
		''' </summary>
		Public Function Copy() As CScanFaxCounterInfo
			Dim obj As New CScanFaxCounterInfo
			With obj
				.myType = myType
				.myCount = myCount
			End With
			Return obj
		End Function

        ''' <summary>
        ''' Returns True only when both strings match under ordinal, case-sensitive comparison, so
        ''' "10" and "010" count as different.
        ''' </summary>
        Public Function Equals(objInfo As CScanFaxCounterInfo) As Boolean
            Dim _This As CScanFaxCounterInfo = objInfo
            With _This
                If Not myType.Equals(.myType) Then Return False
                If Not myCount.Equals(.myCount) Then Return False
            End With
            Return True
        End Function

	End Class
End Namespace
