' Holds a single copy counter reading as two strings, a type and a count. Both are exposed through
' read-write properties, so XmlSerializer can write and read the reading under the stated XML
' namespace. Copy and Equals work directly on the private fields rather than through the
' properties.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
	<XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter.Parameter")> Public Class CCopyCounterInfo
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
        ''' <summary>
        ''' カウンター値を保持するプロパティ
        ''' </summary>
        Public Property Count() As String
            Set(value As String)
                myCount = value
            End Set
            Get
                Return myCount
            End Get
        End Property
		''' <summary>
		''' Copies both fields into a fresh instance; strings are immutable, so the copy can be
		''' changed independently of this one.
		''' </summary>
		Public Function Copy() As CCopyCounterInfo
			Dim obj As New CCopyCounterInfo
			With obj
				.myType = myType
				.myCount = myCount
			End With
			Return obj
		End Function

        ''' <summary>
        ''' Compares type, then count, using case-sensitive ordinal string equality, and returns
        ''' False at the first field that differs.
        ''' </summary>
        Public Function Equals(objInfo As CCopyCounterInfo) As Boolean
            Dim _This As CCopyCounterInfo = objInfo
            With _This
                If Not myType.Equals(.myType) Then Return False
                If Not myCount.Equals(.myCount) Then Return False
            End With
            Return True
        End Function

	End Class
End Namespace
