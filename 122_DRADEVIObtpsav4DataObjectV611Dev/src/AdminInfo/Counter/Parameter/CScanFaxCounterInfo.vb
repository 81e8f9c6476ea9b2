' Holds one scan or fax counter as a type name and a count, both strings, for XML serialization;
' Copy gives a new instance with the same two values and Equals compares them.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    <Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter.Parameter")> _
      Public Class CScanFaxCounterInfo

        ''' <summary>
        ''' Empty-string defaults let Equals call String.Equals without a null check unless a setter
        ''' stores Nothing.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CScanFaxCounterInfo
            Dim objInfo As New CScanFaxCounterInfo
            With objInfo
                .Type = Type
                .Count = Count
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive match of Type and then Count; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            With objInfo
                If Not Type.Equals(.Type) Then
                    Return False
                End If
                If Not Count.Equals(.Count) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
