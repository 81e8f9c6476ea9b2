' Holds one mode counter reading as a type string and a count string, serialized by XmlSerializer
' through its public properties. CModeCounterInfoList copies and compares lists of these entries
' item by item through Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
	<XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter.Parameter")> Public Class CModeCounterInfo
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
        ''' Returns a new instance holding the same type and count strings as this one.
        ''' </summary>
        Public Function Copy() As CModeCounterInfo
			Dim obj As New CModeCounterInfo
			With obj
				.myType = myType
				.myCount = myCount
			End With
			Return obj
		End Function

        ''' <summary>
        ''' Returns False at the first field that differs; the argument must not be Nothing, because
        ''' its fields are read directly.
        ''' </summary>
        Public Function Equals(objInfo As CModeCounterInfo) As Boolean
            Dim _This As CModeCounterInfo = objInfo
            With _This
                If Not myType.Equals(.myType) Then Return False
                If Not myCount.Equals(.myCount) Then Return False
            End With
            Return True
        End Function

	End Class
End Namespace
