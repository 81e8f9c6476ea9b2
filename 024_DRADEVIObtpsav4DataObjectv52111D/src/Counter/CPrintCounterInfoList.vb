' A typed, ordered collection of print counter entries on CollectionBase, with a deep Copy, a
' position-by-position Equals and a lookup of a counter by type name. GetByType converts an enum
' member to its name, finds the first entry whose Type equals it exactly and returns that entry's
' Count parsed as a 64-bit number, or -1 when none matches.
Imports System.Xml.Serialization

Namespace Counter

    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' The index must be within 0 to Count - 1, or CollectionBase raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) _
                As Parameter.CPrintCounterInfo
            Get
                Return List(index)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                List(index) = Value
            End Set
        End Property

        Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove rely on Object.Equals, so they match the same instance
        ''' only, not a field-equal entry.
        ''' </summary>
        Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' GetByType looks up these member names, so entries whose Type is outside this set can
        ''' only be reached through Item.
        ''' </summary>
        Public Enum ETotalPrintCounterType
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum

        Public Function Copy() As CPrintCounterInfoList
            Dim wObj As New CPrintCounterInfoList

            Dim i As Integer
            For i = 0 To Count - 1
                wObj.Add(Item(i).Copy)
            Next

            Return wObj
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different Count. Otherwise entries are compared pairwise
        ''' by position, so order matters.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If Not objInfo.Count = Count Then
                Return False
            End If


            Dim i As Integer
            For i = 0 To Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next i

            Return True
        End Function

        ''' <summary>
        ''' Example: with an entry of Type "BwLarge" and Count "7", GetByType(BwLarge) returns 7,
        ''' and a list with no such entry returns -1. A non-numeric Count throws FormatException.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            Dim targetType As String = _Type.ToString
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me.Item(i).Type.Equals(targetType) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function

    End Class

End Namespace
