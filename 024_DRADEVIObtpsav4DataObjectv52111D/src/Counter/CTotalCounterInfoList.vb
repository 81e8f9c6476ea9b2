' A typed, ordered collection of total counter entries on CollectionBase, with a deep Copy, a
' position-by-position Equals and a lookup of a counter by type name. GetByType turns the enum
' member into its name, returns the Count of the first entry whose Type equals that name as a
' 64-bit number, and returns -1 when nothing matches.
Imports System.Xml.Serialization
Namespace Counter

    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' Reads and writes through CollectionBase.List; an index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) _
                As Parameter.CTotalCounterInfo
            Get
                Return List(index)
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                List(index) = Value
            End Set
        End Property

        Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove use Object.Equals, so only the very same instance is found.
        ''' </summary>
        Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' GetByType uses the member names as the search strings, so for example Total matches only
        ''' a Type of exactly "Total", not "TotalLarge".
        ''' </summary>
        Public Enum ETotalCounterType2
            Total
            DuplexTotal
            Document
            Paper
            TotalLarge
            PrintPageTotal
        End Enum

        Public Function Copy() As CTotalCounterInfoList
            Dim wObj As New CTotalCounterInfoList

            Dim i As Integer
            For i = 0 To Count - 1
                wObj.Add(Item(i).Copy)
            Next

            Return wObj
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different Count, then compares entries at the same
        ''' positions; an empty list equals another empty list.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean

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
        ''' Example: an entry (PrintPageTotal, "3000") makes GetByType(PrintPageTotal) return 3000.
        ''' The result is -1 when no entry matches, and a Count that is not a number throws
        ''' FormatException.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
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
