' Defines a mode counter entry, a type name and a count kept as strings, and a typed
' CollectionBase list of those entries, both set up for XML serialization. The list's Copy calls
' each entry's Copy in order, and its Equals walks both lists index by index, calling the entry
' Equals on each pair.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    <Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter.Parameter")> _
      Public Class CModeCounterInfo

        ''' <summary>
        ''' The empty-string defaults keep Equals from calling String.Equals on Nothing unless a
        ''' setter is given Nothing.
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

        Public Function Copy() As CModeCounterInfo
            Dim objInfo As New CModeCounterInfo
            With objInfo
                .Type = Type
                .Count = Count
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Type is checked before Count, both ordinal and case-sensitive; objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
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

    <Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Counter.Parameter")> _
        Public Class CModeCounterInfoList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                ' Indexes outside 0 to Count - 1 throw ArgumentOutOfRangeException from
                ' CollectionBase.
                Return CType(List(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            ' CollectionBase refuses Nothing with ArgumentNullException; the return value is the
            ' index the entry was placed at.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            ' Matches by reference, since the entry's typed Equals does not override
            ' Object.Equals.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CModeCounterInfo)
            ' Matches by reference like IndexOf; an entry that is not in the list makes
            ' CollectionBase throw ArgumentException.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CModeCounterInfoList
            Dim objList As New CModeCounterInfoList
            Dim i As Integer
            For i = 0 To Count - 1
                objList.Add(Item(i).Copy)
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a Count mismatch; otherwise entries must match at the same
        ''' index, so order matters.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            Dim i As Integer
            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

End Namespace
