' Defines two entry types with the same shape, each holding a type name and a count as strings,
' used as elements of the copy counter and mode counter lists. Each has a Copy that duplicates
' both strings and an Equals that compares Type and then Count ordinally, returning False at the
' first mismatch.
Imports System.Xml.Serialization
Namespace Counter.Parameter

    ''' <summary>
    ''' This class is the element type of Counter.CCopyCounterInfoList, whose GetByType reads Type
    ''' and Count.
    ''' </summary>
    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo


        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property


        ''' <summary>
        ''' Count is kept as text and parsed only by the list's GetByType, so digits are expected
        ''' there.
        ''' </summary>
        Private myCount As String = ""
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        Public Function Copy() As CCopyCounterInfo
            Dim wObj As New CCopyCounterInfo
            With wObj
                .Type = Type
                .Count = Count
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. This overload does not override Object.Equals, so
        ''' collection lookups still compare references.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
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

    ''' <summary>
    ''' Same layout as CCopyCounterInfo but a separate type, so entries of one cannot be stored in a
    ''' list typed for the other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo


        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property


        Private myCount As String = ""
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        Public Function Copy() As CModeCounterInfo
            Dim wObj As New CModeCounterInfo
            With wObj
                .Type = Type
                .Count = Count
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' Ordinal comparison of Type and then Count; for example, Counts of "5" and "05" are
        ''' unequal. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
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
